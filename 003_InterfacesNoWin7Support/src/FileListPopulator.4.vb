' Fills a ListView with the machine's startup commands, read through WMI's Win32_StartupCommand
' class. For each entry it resolves the command to a file path, then picks a location label, file
' date and icon for it. FillStatusColumn then runs a recursive where.exe search to derive the text
' of column 7. ApplyRule is separate: it issues a pair of WmiHelpers adapter actions for a
' service, and which pair depends on whether Path equals a localized string.
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class FileListPopulator
    ''' <summary>
    ''' Late-bound WMI service for the local root\cimv2 namespace, bound when the instance is
    ''' constructed. PopulateListView2 calls ExecQuery on it.
    ''' </summary>
    Private ReadOnly _hostObject As Object = GetObject("winmgmts:\\.\root\cimv2")

    Public Sub ApplyRule(Service As String, Path As String)
        ' Exceptions from either call are logged and swallowed, so the caller never sees a failure
        ' and the first action may have run without the second.
        Try
            If Path = Localizator.SG.Tr("Explorer", 1779, New Object() {}) Then
                WmiHelpers.InvokeWmiAction(StringDecryptor.DecodeString("", 0), Service, WmiHelpers.AdapterAction.Renew, WmiHelpers.AdapterArgument.NoArgument)
                WmiHelpers.InvokeWmiAction(StringDecryptor.DecodeString("", 6), Service, WmiHelpers.AdapterAction.Enable, WmiHelpers.AdapterArgument.DnsServer)
            Else
                WmiHelpers.InvokeWmiAction(StringDecryptor.DecodeString("", 6), Service, WmiHelpers.AdapterAction.Renew, WmiHelpers.AdapterArgument.Subnet)
                WmiHelpers.InvokeWmiAction(StringDecryptor.DecodeString("", 4), Service, WmiHelpers.AdapterAction.Disable, WmiHelpers.AdapterArgument.DnsServer)
            End If
        Catch ex As Exception
            ErrorLogger.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs where.exe /R C: "app" with quotes stripped from app, so "foo.exe" becomes /R C:
    ''' "foo.exe". Returns the first output line whose lowercase form contains the DecodeString
    ''' result.
    ''' </summary>
    Public Shared Function RunProcessFirstLine(app As String) As String
        Try
            Dim processInfo As New Process()
            processInfo.StartInfo.UseShellExecute = False
            processInfo.StartInfo.RedirectStandardOutput = True
            processInfo.StartInfo.CreateNoWindow = True
            processInfo.StartInfo.FileName = "where.exe"
            processInfo.StartInfo.Arguments = "/R C: """ + app.Replace("""", "") + """"

            processInfo.Start()

            Dim strmRdr As System.IO.StreamReader
            strmRdr = processInfo.StandardOutput
            Dim strLine As String = ""
            While Not strmRdr.EndOfStream
                strLine = strmRdr.ReadLine()

                If strLine.ToLower().Contains(StringDecryptor.DecodeString("", 3)) Then
                    Return strLine
                End If

            End While

            strmRdr.Close()
            processInfo.Close()
        Catch ex As Exception
            ErrorLogger.LogError(ex)
        End Try
        ' Reached when no output line matched or the search threw. The fallback depends only on
        ' the app name.
        If app.ToLower().Contains(".exe") OrElse app.ToLower().Contains("rundll32") Then
            Return "Internal system process"
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Writes column 7 and sets the item colour. An empty _path makes it search with the text of
    ''' SubItems(3) instead.
    ''' </summary>
    Public Shared Sub FillStatusColumn(_item As ListViewItem, _path As String)
        _item.ForeColor = System.Drawing.Color.Navy

        Dim publisher As String
        If _path = "" Then
            publisher = RunProcessFirstLine(_item.SubItems(3).Text)
        Else
            publisher = RunProcessFirstLine(_path)

        End If
        ' The fallback "Internal system process" contains neither token. It reaches the Mid branch
        ' below, where Mid returns "" for a 23-character string, so the column ends up "unknown".
        If publisher.ToLower().Contains(".exe") OrElse publisher.ToLower().Contains("rundll32") Then
            _item.SubItems(7).Text = "unknown"
        Else
            If publisher = "" Then
                _item.SubItems(7).Text = Localizator.SG.Tr("File not found", 1732, New Object() {})
                _item.ForeColor = System.Drawing.Color.Maroon
            Else

                ' Mid is 1-based, so this skips the first 40 characters. The loop copies
                ' characters up to the first backslash and uppercases only the first one. For
                ' example, a remainder of "abcdefgh\x" yields "Abcdefgh". With no backslash the
                ' whole remainder is kept.
                Dim path As String = Mid(publisher, 41)
                publisher = ""
                For i = 0 To path.Length - 1
                    If path(i) = "\"c Then
                        path = publisher
                        Exit For
                    Else
                        publisher = publisher + path(i)
                        If i = 0 Then
                            publisher = publisher.ToUpper()
                        End If
                    End If
                Next
                ' Fewer than six characters, including an empty result, shows as "unknown".
                If publisher.Length < 6 Then
                    _item.SubItems(7).Text = "unknown"
                Else
                    _item.SubItems(7).Text = publisher
                End If
                _item.ForeColor = System.Drawing.Color.Navy
            End If
        End If
        ' Lets the UI repaint between items, since each item waits on a full drive search.
        Application.DoEvents()
    End Sub

    Public Sub PopulateListView2(lv As ListView, ll As ImageList)
        lv.SmallImageList = ll
        lv.BeginUpdate()
        ' Slots 0 to 8 become the item's columns. The array is reused across entries, so any slot
        ' not reassigned keeps the previous entry's value. For example, strs(5) keeps the old date
        ' when GetFileDate throws.
        Dim strs(8) As String

        lv.Items.Clear()
        _fileEntries = _hostObject.ExecQuery("SELECT * FROM Win32_StartupCommand" + WmiHelpers._defaultQuerySuffix)
        For Each _currentEntry In _fileEntries
            Try
                strs(0) = _currentEntry.Caption.ToString()
                strs(1) = _currentEntry.Command.ToString()
                strs(2) = _currentEntry.Location.ToString()
                strs(3) = _currentEntry.UserSID.ToString()

                If InStr(strs(3).ToLower(), "usersid") > 0 AndAlso InStr(strs(3).ToLower(), "well-known") = 0 Then
                    strs(3) = strs(3).Replace("usersid", "Well-Known")
                End If

                ' Column 4 has three cases. A resolved path that exists gets "System Volume", a
                ' resolved but missing path gets "Current User", and an unresolved command gets
                ' "All users".
                strs(7) = PathResolver2.ResolvePath(strs(1))
                If strs(7) <> "" Then
                    If PathResolver2.PathExists(strs(7)) Then
                        strs(4) = Localizator.SG.Tr(Localizator.SG.Tr("System Volume", 1034, New Object() {}), 1034, New Object() {})
                    Else
                        strs(4) = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Current User", 1237, New Object() {}), 1237, New Object() {}), 1237, New Object() {}), 1237, New Object() {}), 1237, New Object() {}), 1237, New Object() {})
                    End If
                Else
                    strs(4) = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("All users", 1237, New Object() {}), 1237, New Object() {}), 1237, New Object() {}), 1237, New Object() {}), 1237, New Object() {}), 1237, New Object() {})
                End If

                Try
                    strs(5) = GetFileDate(strs(7))
                Catch ex As Exception
                    ErrorLogger.LogError(ex)
                End Try
                strs(8) = _currentEntry.Caption.ToString()
                Dim item As New ListViewItem(strs)
                FillStatusColumn(item, strs(7))
                If strs(4) = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Disabled", 1237, New Object() {}), 1237, New Object() {}), 1237, New Object() {}), 1237, New Object() {}), 1237, New Object() {}), 1237, New Object() {}) Then
                    item.ForeColor = Color.Maroon
                End If
                ' Each found icon is appended, and ImageIndex points at the last image, which is
                ' the one just added. Items without an icon keep the default index.
                Dim icon As Icon = IconExtractor.GetIcon(strs(7), IconExtractor.IconSize.Small, "")
                If icon IsNot Nothing Then
                    If ll.Images IsNot Nothing Then
                        Call ll.Images.Add(icon)
                    End If
                    item.ImageIndex = ll.Images.Count - 1
                End If
                Call lv.Items.Add(item)
                Application.DoEvents()
            Catch
            End Try
        Next
        ' Pairs with BeginUpdate above. It is not reached if ExecQuery or the enumeration itself
        ' throws, since those sit outside the per-entry Try.
        lv.EndUpdate()
    End Sub

End Class
