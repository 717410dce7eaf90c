' Lists the programs set to start automatically, taken from registry value lists under the local
' machine and current user hives and from shortcut folders, and lets the caller move, delete or
' re-create those entries. Scan fills the parallel Items and Icons lists by calling
' LoadRunningProcesses first and then each scan method, all of which funnel into AddRegistryEntry
' or AddFileEntries through one shared itemColumns buffer. GetLocation maps an item's column 3
' text plus a Boolean flag to a registry key or a folder path, and DeleteEntry, MoveEntry and
' WriteEntry act on that location. SaveEntries writes a one-value-per-line snapshot, which
' StoredEntries reads back when the next instance is built so that MarkIfNew can highlight entries
' absent from it.
Imports System.IO
Imports Microsoft.Win32
Imports Localizator
Imports Base
Imports Utils
Imports INT
''' <summary>
''' Holds the scan results and the state they depend on; a new instance reloads the saved snapshot,
''' so an entry only counts as new relative to the file on disk when the object was created.
''' </summary>
Public Class StartupScanner

    ''' <summary>
    ''' Parallel to Items: every path that adds an item adds exactly one icon slot just before it,
    ''' possibly Nothing, so Icons(i) belongs to Items(i).
    ''' </summary>
    Public Icons As New List(Of Icon)
    ''' <summary>
    ''' Each item carries seven columns: 0 name, 1 raw command or shortcut target, 2 path-exists
    ''' status, 3 location label that GetLocation understands, 4 running status, 5 resolved path, 6
    ''' type marker or file extension.
    ''' </summary>
    Public Items As New List(Of ListViewItem)
    ''' <summary>
    ''' Scratch row reused for every entry; a ListViewItem is built from its current values, and
    ''' MarkIfNew reads column 1 from here, so it must run before the next entry overwrites the
    ''' buffer.
    ''' </summary>
    Dim itemColumns(6) As String
    ''' <summary>
    ''' Filled by LoadRunningProcesses and read by IsRunningOrSystem; stays Nothing until the first
    ''' load.
    ''' </summary>
    Dim runningProcesses() As String
    Dim appPath As String = Application.StartupPath
    ''' <summary>
    ''' Raised only by MarkIfNew when skipCount is False; nothing in this class resets it.
    ''' </summary>
    Dim newEntryCount As Int16 = 0
    ''' <summary>
    ''' Field initializers run in declaration order, so appPath is already set when StoredEntries
    ''' builds its file path here; moving this line above appPath would break the lookup.
    ''' </summary>
    Dim knownEntries As String() = StoredEntries
    ''' <summary>
    ''' Names that IsRunningOrSystem treats as matches whenever the file name occurs inside one of
    ''' them.
    ''' </summary>
    Dim systemNames() As String = New String(1) {StringDecryptor.DecodeString("", 2), StringDecryptor.DecodeString("", 6)}
    ''' <summary>
    ''' Shared by WriteEntry, AddFileEntries and SaveEntries; each use assigns a fresh instance
    ''' before reading it.
    ''' </summary>
    Dim shortcut As ShortcutFile

    ''' <summary>
    ''' Reads the snapshot file into an array, one element per line; returns Nothing when the
    ''' existence check fails or the file has no lines, and keeps the lines read so far if a read
    ''' error occurs.
    ''' </summary>
    Private ReadOnly Property StoredEntries() As String()
        Get
            If Not File.Exists(appPath & StringDecryptor.DecodeString("", 6)) Then Return Nothing
            Dim reader As New IO.StreamReader(appPath & StringDecryptor.DecodeString("", 1))
            Dim listStr() As String = Nothing
            Dim line As Int16 = 0
            Try
                While reader.Peek >= 0
                    ' Grows the array by one slot per line, so a file of three lines ends as
                    ' indexes 0 to 2.
                    ReDim Preserve listStr(line)
                    listStr(line) = reader.ReadLine
                    line += 1
                End While
            Catch ex As Exception
                ErrorLogger.a(ex)
            Finally
                reader.Close()
            End Try
            ' Nothing here makes MarkIfNew skip highlighting entirely, rather than mark every
            ' entry.
            Return listStr
        End Get
    End Property
    ''' <summary>
    ''' Count of new enabled entries found by scan calls made with skipCount False.
    ''' </summary>
    Public ReadOnly Property HighlightCount() As Int16
        Get
            Return newEntryCount
        End Get
    End Property
    ''' <summary>
    ''' Rebuilds Items and Icons from scratch on each call; entries appear in the order the scan
    ''' calls are made.
    ''' </summary>
    Public Sub Scan()
        Items.Clear()
        Icons.Clear()
        ' Lets the UI process pending messages between the steps of a long scan on the calling
        ' thread.
        Application.DoEvents()
        ' Must come before the scans, because every entry's running status is checked against the
        ' process list taken here.
        LoadRunningProcesses()
        Application.DoEvents()
        ' Every call passes True, so Scan highlights new entries but never changes HighlightCount.
        ScanStartupFolders(True)
        Application.DoEvents()
        ScanStartMenuFolders(True)
        Application.DoEvents()
        ScanMachineRun(True)
        Application.DoEvents()
        ScanMachineRunOnce(True)
        Application.DoEvents()
        ScanMachineRunServices(True)
        Application.DoEvents()
        ScanMachineRunServicesOnce(True)
        Application.DoEvents()
        ScanMachineOther(True)
        Application.DoEvents()
        ScanUserRun(True)
        Application.DoEvents()
        ScanUserRunOnce(True)
        Application.DoEvents()
        ScanUserOther(True)
    End Sub

    ''' <summary>
    ''' Stores name and value at a location from GetLocation: first as a late-bound method call on
    ''' it, and if that throws, by treating location as a folder and writing a shortcut named after
    ''' the entry that points at value.
    ''' </summary>
    Public Sub WriteEntry(ByVal location As Object, ByVal name As String, ByVal value As String)
        Try
            ' Works when location is an object exposing the named method with two arguments, such
            ' as the RegistryKey values GetLocation returns.
            CallByName(location, StringDecryptor.DecodeString("", 1), CallType.Method, name, value)
        Catch ex As Exception
            ' A location that is a folder path string ends up here; the folder is created when
            ' missing so the shortcut save has somewhere to write.
            If Not Directory.Exists(CStr(location)) Then Directory.CreateDirectory(CStr(location))
            shortcut = New ShortcutFile(CStr(location & Path.DirectorySeparatorChar & name & StringDecryptor.DecodeString("", 6)))
            shortcut.TargetPath = value
            shortcut.Save2()
            ErrorLogger.a(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Maps a location label (column 3 of an item) and a flag to where that entry lives: an opened
    ''' or created registry key, a folder path string, or a registry value read by
    ''' Registry.GetValue; returns an empty string when no label matches.
    ''' </summary>
    Public Function GetLocation(ByVal name As String, ByVal disabled As Boolean) As Object
        ' The two branches give each label a different location, which is how MoveEntry and
        ' DeleteEntry swap between the pair by flipping the flag.
        If disabled Then
            Select Case name
                Case StringDecryptor.DecodeString("", 6)
                    Return Registry.LocalMachine.CreateSubKey(StringDecryptor.DecodeString("", 0))
                Case StringDecryptor.DecodeString("", 0)
                    Return Registry.CurrentUser.CreateSubKey(StringDecryptor.DecodeString("", 7))
                Case StringDecryptor.DecodeString("", 2)
                    Return Registry.LocalMachine.CreateSubKey(StringDecryptor.DecodeString("", 7))
                Case StringDecryptor.DecodeString("", 4)
                    Return Registry.CurrentUser.CreateSubKey(StringDecryptor.DecodeString("", 4))
                Case StringDecryptor.DecodeString("", 2)
                    Return Registry.LocalMachine.CreateSubKey(StringDecryptor.DecodeString("", 7))
                Case StringDecryptor.DecodeString("", 6)
                    Return Registry.CurrentUser.CreateSubKey(StringDecryptor.DecodeString("", 7))
                Case StringDecryptor.DecodeString("", 1)
                    Return Registry.LocalMachine.CreateSubKey(StringDecryptor.DecodeString("", 8))
                Case StringDecryptor.DecodeString("", 3)
                    Return Registry.CurrentUser.CreateSubKey(StringDecryptor.DecodeString("", 5))
                Case StringDecryptor.DecodeString("", 4)
                    Return Registry.LocalMachine.CreateSubKey(StringDecryptor.DecodeString("", 1))
                Case StringDecryptor.DecodeString("", 8)
                    Return Registry.CurrentUser.CreateSubKey(StringDecryptor.DecodeString("", 4))
                Case StringDecryptor.DecodeString("", 6)
                    Return Registry.LocalMachine.CreateSubKey(StringDecryptor.DecodeString("", 5))
                Case StringDecryptor.DecodeString("", 1)
                    Return Registry.CurrentUser.CreateSubKey(StringDecryptor.DecodeString("", 4))
                Case StringDecryptor.DecodeString("", 1)
                    ' Registry.GetValue returns the data read, or the Nothing default when the
                    ' value is missing.
                    Return Registry.GetValue(StringDecryptor.DecodeString("", 8), StringDecryptor.DecodeString("", 6), Nothing)
                Case StringDecryptor.DecodeString("", 5)
                    Return Environment.GetFolderPath(Environment.SpecialFolder.Startup)
                Case StringDecryptor.DecodeString("", 4)
                    Return Registry.LocalMachine.CreateSubKey(StringDecryptor.DecodeString("", 7))
                Case StringDecryptor.DecodeString("", 6)
                    Return Registry.LocalMachine.CreateSubKey(StringDecryptor.DecodeString("", 2))
            End Select
        Else
            Select Case name
                Case StringDecryptor.DecodeString("", 4)
                    Return Registry.LocalMachine.CreateSubKey(StringDecryptor.DecodeString("", 7))
                Case StringDecryptor.DecodeString("", 7)
                    Return Registry.CurrentUser.CreateSubKey(StringDecryptor.DecodeString("", 3))
                Case StringDecryptor.DecodeString("", 6)
                    Return Registry.LocalMachine.CreateSubKey(StringDecryptor.DecodeString("", 2))
                Case StringDecryptor.DecodeString("", 4)
                    Return Registry.CurrentUser.CreateSubKey(StringDecryptor.DecodeString("", 6))
                Case StringDecryptor.DecodeString("", 1)
                    Return Registry.LocalMachine.CreateSubKey(StringDecryptor.DecodeString("", 8))
                Case StringDecryptor.DecodeString("", 6)
                    Return Registry.CurrentUser.CreateSubKey(StringDecryptor.DecodeString("", 0))
                Case StringDecryptor.DecodeString("", 0)
                    Return Registry.LocalMachine.CreateSubKey(StringDecryptor.DecodeString("", 6))
                Case StringDecryptor.DecodeString("", 2)
                    Return Registry.CurrentUser.CreateSubKey(StringDecryptor.DecodeString("", 7))
                Case StringDecryptor.DecodeString("", 6)
                    Return Registry.LocalMachine.CreateSubKey(StringDecryptor.DecodeString("", 5))
                Case StringDecryptor.DecodeString("", 1)
                    Return Registry.CurrentUser.CreateSubKey(StringDecryptor.DecodeString("", 5))
                Case StringDecryptor.DecodeString("", 1)
                    Return Registry.LocalMachine.CreateSubKey(StringDecryptor.DecodeString("", 5))
                Case StringDecryptor.DecodeString("", 0)
                    Return Registry.CurrentUser.CreateSubKey(StringDecryptor.DecodeString("", 0))
                Case StringDecryptor.DecodeString("", 8)
                    ' Builds a folder path by appending a fixed suffix to a value read from the
                    ' registry.
                    Return Registry.GetValue(StringDecryptor.DecodeString("", 5), StringDecryptor.DecodeString("", 5), Nothing) & StringDecryptor.DecodeString("", 3)
                Case StringDecryptor.DecodeString("", 1)
                    Return Environment.GetFolderPath(Environment.SpecialFolder.Programs) & StringDecryptor.DecodeString("", 8)
                Case StringDecryptor.DecodeString("", 0)
                    Return Registry.LocalMachine.CreateSubKey(StringDecryptor.DecodeString("", 4))
                Case StringDecryptor.DecodeString("", 1)

            End Select
        End If
        ' An empty result reaches callers that expect a key or path; the late-bound calls in
        ' DeleteEntry then throw and are caught there.
        Return ""
    End Function

    ''' <summary>
    ''' Removes one listed entry; registry entries go through a late-bound call on their key, file
    ''' entries are deleted from the folder that GetLocation gives for the item's label and checked
    ''' state.
    ''' </summary>
    Public Sub DeleteEntry(ByVal item As ListViewItem)
        Try
            ' Column 6 holds the marker that AddRegistryEntry writes for registry entries; file
            ' entries hold their extension there instead.
            If item.SubItems(6).Text = StringDecryptor.DecodeString("", 4) Then
                CallByName(GetLocation(item.SubItems(3).Text, item.Checked), StringDecryptor.DecodeString("", 3), CallType.Method, item.SubItems(0).Text, False)
            Else
                ' Rebuilds the file name from the item text (the same as column 0) plus a
                ' separator string and the extension from column 6, e.g. name "tool" and extension
                ' "lnk" give folder, directory separator, "tool", separator string, "lnk".
                File.Delete(CStr(GetLocation(item.SubItems(3).Text, item.Checked) & Path.DirectorySeparatorChar & item.Text & StringDecryptor.DecodeString("", 2) & item.SubItems(6).Text))
            End If
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Moves an entry from the location chosen by the flag to the location chosen by its opposite,
    ''' by copying then removing for registry entries and by File.Move for files.
    ''' </summary>
    Public Sub MoveEntry(ByVal item As ListViewItem, ByVal disabled As Boolean)
        Try
            ' Same registry-or-file split as DeleteEntry, keyed on column 6.
            If item.SubItems(6).Text = StringDecryptor.DecodeString("", 1) Then
                WriteEntry(GetLocation(item.SubItems(3).Text, Not disabled), item.SubItems(0).Text, item.SubItems(1).Text)
                ' Runs after WriteEntry so the entry exists at the target before it is removed
                ' from the source; if the write throws, the removal is skipped by the outer catch.
                CallByName(GetLocation(item.SubItems(3).Text, disabled), StringDecryptor.DecodeString("", 8), CallType.Method, item.SubItems(0).Text, False)
            Else
                ' Source file path: the folder for the current flag, the entry name, a separator
                ' string and the extension from column 6.
                Dim sourcePath As String = CStr(GetLocation(item.SubItems(3).Text, disabled) & Path.DirectorySeparatorChar & item.SubItems(0).Text & StringDecryptor.DecodeString("", 7) & item.SubItems(6).Text)
                Dim targetFolder As String = CStr(GetLocation(item.SubItems(3).Text, Not disabled))

                ' File.Move needs the target folder to exist.
                If Directory.Exists(targetFolder) = False Then Directory.CreateDirectory(targetFolder)

                Try
                    Dim targetPath As String = targetFolder & Path.DirectorySeparatorChar & item.SubItems(0).Text & StringDecryptor.DecodeString("", 2) & item.SubItems(6).Text
                    File.Move(sourcePath, targetPath)
                    ' Keeps the item's resolved-path column in step with the file's new place; the
                    ' item is not re-scanned.
                    item.SubItems(5).Text = targetPath
                Catch ex As Exception
                    ErrorLogger.a(ex)
                End Try
            End If
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the files in the two startup folders from GetLocation, using flag True for the first
    ''' and False for the second, and adds them with matching enabled states.
    ''' </summary>
    Public Sub ScanStartupFolders(ByVal skipCount As Boolean)
        Try
            Dim folder As String = CStr(GetLocation(StringDecryptor.DecodeString("", 5), True))
            ' A missing folder leaves this block quietly without adding anything; the second
            ' folder is still scanned.
            If Not Directory.Exists(folder) Then Exit Try
            Dim files As String() = Directory.GetFiles(folder, StringDecryptor.DecodeString("", 2))
            AddFileEntries(files, True, StringDecryptor.DecodeString("", 3), skipCount)
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try

        ' Runs in its own Try so a failure in the first folder does not stop this one.
        Try
            Dim folder As String = CStr(GetLocation(StringDecryptor.DecodeString("", 6), False))
            If Not Directory.Exists(folder) Then Exit Try
            Dim files As String() = Directory.GetFiles(folder, StringDecryptor.DecodeString("", 8))
            AddFileEntries(files, False, StringDecryptor.DecodeString("", 1), skipCount)
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same two-folder pattern as ScanStartupFolders, with the start-menu location labels and
    ''' source names.
    ''' </summary>
    Public Sub ScanStartMenuFolders(ByVal skipCount As Boolean)
        Try
            Dim folder As String = CStr(GetLocation(StringDecryptor.DecodeString("", 3), True))
            If Not Directory.Exists(folder) Then Exit Try
            Dim files As String() = Directory.GetFiles(folder, StringDecryptor.DecodeString("", 3))
            AddFileEntries(files, True, StringDecryptor.DecodeString("", 5), skipCount)
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try

        Try
            Dim folder As String = CStr(GetLocation(StringDecryptor.DecodeString("", 7), False))
            If Not Directory.Exists(folder) Then Exit Try
            Dim files As String() = Directory.GetFiles(folder, StringDecryptor.DecodeString("", 7))
            AddFileEntries(files, False, StringDecryptor.DecodeString("", 7), skipCount)
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces runningProcesses with one name per process, preferring the main module's file name,
    ''' which may carry an extension, over the process name.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Sub LoadRunningProcesses()
        Dim count As Integer = 0
        Try
            Dim processes As Process() = Process.GetProcesses()
            Application.DoEvents()
            For Each proc As Process In processes
                Try
                    Application.DoEvents()
                    ' The slot is added before the name is read, so every process gets an entry
                    ' even when reading its module fails.
                    ReDim Preserve runningProcesses(count)
                    Try
                        ' These two processes always use ProcessName and never touch MainModule.
                        If proc.ProcessName = StringDecryptor.DecodeString("", 6) OrElse proc.ProcessName = StringDecryptor.DecodeString("", 1) Then
                            runningProcesses(count) = proc.ProcessName
                        Else
                            runningProcesses(count) = proc.MainModule.ModuleName
                        End If
                    Catch ex As Exception
                        ' Reading MainModule can throw for processes the caller may not inspect,
                        ' so the process name stands in.
                        runningProcesses(count) = proc.ProcessName
                        ErrorLogger.a(ex)
                    End Try
                    count += 1
                Catch ex As Exception
                    ErrorLogger.a(ex)
                End Try
            Next
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each registry scan pairs one key read as enabled with another read as disabled, each tagged
    ''' with its own source name for column 3.
    ''' </summary>
    Public Sub ScanMachineRun(ByVal skipCount As Boolean)
        AddRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 0), True, StringDecryptor.DecodeString("", 7), skipCount)
        AddRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 7), False, StringDecryptor.DecodeString("", 6), skipCount)
    End Sub
    Public Sub ScanMachineRunOnce(ByVal skipCount As Boolean)
        AddRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 4), True, StringDecryptor.DecodeString("", 1), skipCount)
        AddRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 5), False, StringDecryptor.DecodeString("", 1), skipCount)
    End Sub
    Public Sub ScanMachineRunServices(ByVal skipCount As Boolean)
        AddRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 5), True, StringDecryptor.DecodeString("", 2), skipCount)
        AddRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 7), False, StringDecryptor.DecodeString("", 1), skipCount)
    End Sub
    Public Sub ScanMachineRunServicesOnce(ByVal skipCount As Boolean)
        AddRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 7), True, StringDecryptor.DecodeString("", 5), skipCount)
        AddRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 3), False, StringDecryptor.DecodeString("", 0), skipCount)
    End Sub
    ''' <summary>
    ''' Besides ordinary value lists, reads two keys through AddFilteredRegistryEntries, which keeps
    ''' only selected value names.
    ''' </summary>
    Public Sub ScanMachineOther(ByVal skipCount As Boolean)
        AddRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 6), True, StringDecryptor.DecodeString("", 7), skipCount)
        AddRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 6), False, StringDecryptor.DecodeString("", 7), skipCount)

        AddRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 8), True, StringDecryptor.DecodeString("", 8), skipCount)
        AddRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 2), False, StringDecryptor.DecodeString("", 2), skipCount)

        AddRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 1), True, StringDecryptor.DecodeString("", 6), skipCount)
        AddRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 1), False, StringDecryptor.DecodeString("", 2), skipCount)

        ' Only values named userinit are taken from these keys.
        AddFilteredRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 6), True, StringDecryptor.DecodeString("", 3), skipCount)
        AddFilteredRegistryEntries(Registry.LocalMachine, StringDecryptor.DecodeString("", 0), False, StringDecryptor.DecodeString("", 1), skipCount)

    End Sub
    Public Sub ScanUserRun(ByVal skipCount As Boolean)
        AddRegistryEntries(Registry.CurrentUser, StringDecryptor.DecodeString("", 7), True, StringDecryptor.DecodeString("", 0), skipCount)
        AddRegistryEntries(Registry.CurrentUser, StringDecryptor.DecodeString("", 3), False, StringDecryptor.DecodeString("", 5), skipCount)
    End Sub
    Public Sub ScanUserRunOnce(ByVal skipCount As Boolean)
        AddRegistryEntries(Registry.CurrentUser, StringDecryptor.DecodeString("", 3), True, StringDecryptor.DecodeString("", 3), skipCount)
        AddRegistryEntries(Registry.CurrentUser, StringDecryptor.DecodeString("", 3), False, StringDecryptor.DecodeString("", 6), skipCount)

    End Sub
    Public Sub ScanUserOther(ByVal skipCount As Boolean)
        AddRegistryEntries(Registry.CurrentUser, StringDecryptor.DecodeString("", 6), True, StringDecryptor.DecodeString("", 4), skipCount)
        AddRegistryEntries(Registry.CurrentUser, StringDecryptor.DecodeString("", 5), False, StringDecryptor.DecodeString("", 1), skipCount)

        AddRegistryEntries(Registry.CurrentUser, StringDecryptor.DecodeString("", 7), True, StringDecryptor.DecodeString("", 6), skipCount)
        AddRegistryEntries(Registry.CurrentUser, StringDecryptor.DecodeString("", 2), False, StringDecryptor.DecodeString("", 6), skipCount)

        AddRegistryEntries(Registry.CurrentUser, StringDecryptor.DecodeString("", 0), True, StringDecryptor.DecodeString("", 5), skipCount)
        AddRegistryEntries(Registry.CurrentUser, StringDecryptor.DecodeString("", 0), False, StringDecryptor.DecodeString("", 0), skipCount)

        AddFilteredRegistryEntries(Registry.CurrentUser, StringDecryptor.DecodeString("", 1), True, StringDecryptor.DecodeString("", 7), skipCount)
        AddFilteredRegistryEntries(Registry.CurrentUser, StringDecryptor.DecodeString("", 1), False, StringDecryptor.DecodeString("", 1), skipCount)
    End Sub

    ''' <summary>
    ''' Adds one item per value in the opened subkey; a missing subkey adds nothing, and an
    ''' exception stops the remaining values of this key only.
    ''' </summary>
    Private Sub AddRegistryEntries(ByVal root As RegistryKey, ByVal subKeyName As String, ByVal enabled As Boolean, ByVal source As String, ByVal skipCount As Boolean)
        Try
            Dim key As Microsoft.Win32.RegistryKey = root.OpenSubKey(subKeyName)
            ' OpenSubKey returns Nothing for a missing key, which is common, so this exits instead
            ' of throwing.
            If key Is Nothing Then Exit Sub
            Dim valueName As String
            For Each valueName In key.GetValueNames
                AddRegistryEntry(key, valueName, enabled, source, skipCount)
            Next
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Like AddRegistryEntries but filters by value name, and each value runs in its own Try so one
    ''' bad value does not skip the rest.
    ''' </summary>
    Private Sub AddFilteredRegistryEntries(ByVal root As RegistryKey, ByVal subKeyName As String, ByVal enabled As Boolean, ByVal source As String, ByVal skipCount As Boolean)
        Dim key As Microsoft.Win32.RegistryKey = Nothing
        Try
            key = root.OpenSubKey(subKeyName)
        Catch ex As Exception
            ErrorLogger.a(ex)
            ' A key that cannot be opened ends the call without touching Items.
            Exit Sub
        End Try

        If key Is Nothing Then Exit Sub
        Try
            Dim valueName As String
            For Each valueName In key.GetValueNames
                Try
                    ' The comparison is lowercased, so "Userinit" and "USERINIT" both match.
                    If valueName.ToLower = "userinit" OrElse valueName.ToLower = "userinit" Then AddRegistryEntry(key, valueName, enabled, source, skipCount)
                Catch ex As Exception
                    ErrorLogger.a(ex)
                End Try
            Next
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try
    End Sub
    ''' <summary>
    ''' True when a file name matches a running process (ignoring case and outer spaces, with or
    ''' without its extension) or occurs inside one of systemNames; e.g. process "tool" matches file
    ''' "tool.exe" through the extension-less comparison.
    ''' </summary>
    Private Function IsRunningOrSystem(ByVal fileName As String) As Boolean
        ' InStr with an empty search string reports a match, so without this an empty name would
        ' match every system name.
        If fileName = "" Then Return False
        Try
            For Each processName As String In runningProcesses
                ' Compares against both the full file name and the name without extension, because
                ' process names may lack the extension while module names keep it.
                If Trim(processName).ToUpper = Trim(fileName).ToUpper OrElse Trim(processName).ToUpper = Path.GetFileNameWithoutExtension(fileName).ToUpper Then Return True
            Next
            For Each systemName As String In systemNames
                ' InStr returns a position, so any non-zero result counts as True; the test is a
                ' substring check, e.g. "ab" matches a system name "xabc".
                If InStr(systemName.ToUpper, fileName.ToUpper) Then Return True
            Next
        Catch ex As Exception
            ErrorLogger.a(ex)
            Return False
        End Try
        ' Returning Nothing from a Boolean function yields False, the result when nothing matched;
        ' a Nothing runningProcesses throws in the loop and also yields False through the catch.
        Return Nothing
    End Function
    ''' <summary>
    ''' Builds one list item for a registry value: name, data, resolved path, two status texts,
    ''' location label and the registry marker, then adds its icon and the item.
    ''' </summary>
    Private Sub AddRegistryEntry(ByVal key As Microsoft.Win32.RegistryKey, ByVal valueName As String, ByVal enabled As Boolean, ByVal source As String, ByVal skipCount As Boolean)
        Try

            ' Unnamed default values are skipped.
            If valueName = "" Then Exit Sub

            itemColumns(0) = valueName
            ' CStr turns the stored data into text; this raw form is what MarkIfNew compares with
            ' the saved snapshot.
            itemColumns(1) = CStr(key.GetValue(valueName))
            ' Column 5 is the resolved executable path, used for the existence check, icon,
            ' running test and, after a file move, the new location.
            itemColumns(5) = PathResolver.ResolvePath(itemColumns(1))
            If itemColumns(5) <> "" AndAlso PathResolver.PathExists(itemColumns(5)) Then
                itemColumns(2) = SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringDecryptor.DecodeString("", 4), 1034), 1034), 1034), 1034)
            Else
                itemColumns(2) = SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringDecryptor.DecodeString("", 7), 1237), 1237), 1237), 1237)
            End If
            ' The prefix plus source name form the label that GetLocation later maps back to this
            ' key.
            itemColumns(3) = StringDecryptor.DecodeString("", 0) & source
            If IsRunningOrSystem(Path.GetFileName(itemColumns(5))) = True Then
                itemColumns(4) = SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringDecryptor.DecodeString("", 3), 1034), 1034), 1034), 1034)
            Else
                itemColumns(4) = SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringDecryptor.DecodeString("", 3), 1237), 1237), 1237), 1237)
            End If
            ' This marker is what DeleteEntry and MoveEntry test to pick their registry branch.
            itemColumns(6) = StringDecryptor.DecodeString("", 1)


            ' The item takes the buffer's current values, so the buffer may be overwritten for the
            ' next entry after this point.
            Dim item As New ListViewItem(itemColumns)
            ' An empty resolved path gets a Nothing icon and image index 0, keeping Icons aligned
            ' with Items.
            If itemColumns(5) <> "" Then
                Dim entryIcon As Icon = IconExtractor.a(itemColumns(5), IconExtractor.IconSize.Small, "")
                Icons.Add(entryIcon)
            Else
                Icons.Add(Nothing)
                item.ImageIndex = 0
            End If
            ' Checked state records which location the entry came from and is passed back into
            ' GetLocation by DeleteEntry.
            item.Checked = enabled
            ' Only enabled entries are compared with the snapshot.
            If enabled = True Then MarkIfNew(item, skipCount)
            Items.Add(item)
            Exit Sub
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one item per file, reading a shortcut's target when the extension matches and using the
    ''' file path itself otherwise; a failure on one file skips only that file.
    ''' </summary>
    Private Sub AddFileEntries(ByVal files() As String, ByVal enabled As Boolean, ByVal source As String, ByVal skipCount As Boolean)
        Try
            For Each filePath As String In files

                Try

                    ' One file name, compared in lowercase, is never listed.
                    If Path.GetFileName(filePath).ToLower = StringDecryptor.DecodeString("", 1) Then Continue For

                    itemColumns(0) = Path.GetFileNameWithoutExtension(filePath)
                    ' Only files with this extension are opened as shortcuts; other files stand
                    ' for themselves in column 1.
                    If Path.GetExtension(filePath).ToLower = StringDecryptor.DecodeString("", 6) Then
                        shortcut = New ShortcutFile(filePath)
                        itemColumns(1) = shortcut.TargetPath
                    Else
                        itemColumns(1) = filePath
                    End If
                    ' Strips the leading dot, so "C:\x\tool.LNK" gives "lnk"; a file with no
                    ' extension makes Remove throw and the file is skipped by the inner catch.
                    itemColumns(6) = Path.GetExtension(filePath).ToLower.Remove(0, 1)
                    itemColumns(5) = PathResolver.ResolvePath(itemColumns(1))
                    If itemColumns(5) <> "" AndAlso PathResolver.PathExists(itemColumns(5)) Then
                        itemColumns(2) = SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringDecryptor.DecodeString("", 3), 1034), 1034), 1034), 1034)
                    Else
                        itemColumns(2) = SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringDecryptor.DecodeString("", 7), 1237), 1237), 1237), 1237)
                    End If
                    ' Uses a different label prefix from registry entries, which is what
                    ' GetLocation sees later for this file.
                    itemColumns(3) = StringDecryptor.DecodeString("", 2) & source
                    If IsRunningOrSystem(Path.GetFileName(itemColumns(5))) = True Then
                        itemColumns(4) = SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringDecryptor.DecodeString("", 6), 1034), 1034), 1034), 1034)
                    Else
                        itemColumns(4) = SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringDecryptor.DecodeString("", 6), 1237), 1237), 1237), 1237)
                    End If
                    ' The item takes the buffer's current values here, as in AddRegistryEntry.
                    Dim item As New ListViewItem(itemColumns)
                    If itemColumns(5) <> "" Then
                        Dim entryIcon As Icon = IconExtractor.a(itemColumns(5), IconExtractor.IconSize.Small, "")
                        Icons.Add(entryIcon)
                    Else
                        Icons.Add(Nothing)
                    End If

                    item.Checked = enabled
                    If enabled = True Then MarkIfNew(item, skipCount)
                    Items.Add(item)
                Catch ex As Exception
                    ErrorLogger.a(ex)
                End Try
            Next
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Highlights an enabled entry whose column 1 text is absent from the saved snapshot and,
    ''' unless skipCount is True, counts it.
    ''' </summary>
    Private Sub MarkIfNew(ByVal item As ListViewItem, ByVal skipCount As Boolean)
        Try

            ' Without a snapshot nothing is treated as new.
            If knownEntries Is Nothing Then Exit Sub
            ' Array.IndexOf uses exact, case-sensitive string equality, so a command that differs
            ' only in case or spacing from the saved line counts as new.
            If Array.IndexOf(knownEntries, itemColumns(1)) >= 0 Then Exit Sub
            item.BackColor = Color.Red
            item.ForeColor = Color.White
            ' The highlight is applied either way; skipCount only keeps HighlightCount unchanged.
            If skipCount = True Then Exit Sub
            newEntryCount += 1
            Exit Sub
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites the snapshot file with one line per registry value and shortcut target, the same
    ''' raw text AddRegistryEntry and AddFileEntries put in column 1, so MarkIfNew can match them on
    ''' the next load.
    ''' </summary>
    Public Sub SaveEntries()
        ' Append is False, so the previous snapshot is replaced, not extended.
        Dim writer As New StreamWriter(appPath & StringDecryptor.DecodeString("", 2), False)
        Try
            Dim keys(19) As Microsoft.Win32.RegistryKey
            keys(0) = Registry.LocalMachine.OpenSubKey(StringDecryptor.DecodeString("", 3))
            keys(1) = Registry.CurrentUser.OpenSubKey(StringDecryptor.DecodeString("", 0))
            keys(2) = Registry.LocalMachine.OpenSubKey(StringDecryptor.DecodeString("", 1))
            keys(3) = Registry.CurrentUser.OpenSubKey(StringDecryptor.DecodeString("", 4))
            keys(4) = Registry.LocalMachine.OpenSubKey(StringDecryptor.DecodeString("", 2))
            keys(5) = Registry.CurrentUser.OpenSubKey(StringDecryptor.DecodeString("", 0))
            keys(6) = Registry.LocalMachine.OpenSubKey(StringDecryptor.DecodeString("", 3))
            keys(7) = Registry.CurrentUser.OpenSubKey(StringDecryptor.DecodeString("", 3))
            keys(8) = Registry.LocalMachine.OpenSubKey(StringDecryptor.DecodeString("", 4))
            keys(9) = Registry.CurrentUser.OpenSubKey(StringDecryptor.DecodeString("", 3))
            keys(10) = Registry.LocalMachine.OpenSubKey(StringDecryptor.DecodeString("", 2))
            keys(11) = Registry.CurrentUser.OpenSubKey(StringDecryptor.DecodeString("", 1))
            keys(12) = Registry.LocalMachine.OpenSubKey(StringDecryptor.DecodeString("", 2))
            keys(13) = Registry.CurrentUser.OpenSubKey(StringDecryptor.DecodeString("", 8))
            keys(14) = Registry.LocalMachine.OpenSubKey(StringDecryptor.DecodeString("", 0))
            keys(15) = Registry.CurrentUser.OpenSubKey(StringDecryptor.DecodeString("", 8))
            keys(16) = Registry.LocalMachine.OpenSubKey(StringDecryptor.DecodeString("", 7))
            keys(17) = Registry.CurrentUser.OpenSubKey(StringDecryptor.DecodeString("", 1))
            keys(18) = Registry.LocalMachine.OpenSubKey(StringDecryptor.DecodeString("", 0))
            keys(19) = Registry.CurrentUser.OpenSubKey(StringDecryptor.DecodeString("", 6))

            Dim index As Byte

            ' Keys 0 to 15 contribute every value; keys that failed to open are skipped.
            For index = 0 To 15
                If keys(index) Is Nothing Then Continue For
                Dim valueName As String
                For Each valueName In keys(index).GetValueNames
                    writer.WriteLine(keys(index).GetValue(valueName))
                Next
            Next

            ' Keys 16 to 19 contribute only values whose lowercased name equals one of two fixed
            ' names.
            For index = 16 To 19
                If keys(index) Is Nothing Then Continue For
                Dim valueName As String
                For Each valueName In keys(index).GetValueNames
                    If valueName.ToLower = StringDecryptor.DecodeString("", 8) OrElse valueName.ToLower = StringDecryptor.DecodeString("", 5) Then
                        writer.WriteLine(keys(index).GetValue(valueName))
                    End If
                Next
            Next

            ' The first and third paths replace the current user name inside the path with a fixed
            ' string, giving another profile's folder of the same layout.
            Dim folders() As String = {Environment.GetFolderPath(Environment.SpecialFolder.Startup).Replace(Environment.UserName, StringDecryptor.DecodeString("", 6)), Environment.GetFolderPath(Environment.SpecialFolder.Startup), (Environment.GetFolderPath(Environment.SpecialFolder.StartMenu) & StringDecryptor.DecodeString("", 3)).Replace(Environment.UserName, StringDecryptor.DecodeString("", 1)), Environment.GetFolderPath(Environment.SpecialFolder.StartMenu) & StringDecryptor.DecodeString("", 4)}
            Dim pass As Byte
            ' The outer loop makes four passes over the same folder list, so each shortcut target
            ' is written once per pass; duplicates do not change the IndexOf lookup in MarkIfNew.
            For pass = 0 To 3
                For Each folder As String In folders
                    If Directory.Exists(folder) = False Then Continue For
                    For Each shortcutFile As String In Directory.GetFiles(folder, StringDecryptor.DecodeString("", 8))
                        Try
                            shortcut = New Global.ShortcutFile(shortcutFile)
                            writer.WriteLine(shortcut.TargetPath)
                        Catch ex As Exception
                            ErrorLogger.a(ex)
                        End Try
                    Next
                Next
            Next

        Catch ex As Exception
            ErrorLogger.a(ex)
        Finally
            writer.Close()
        End Try
    End Sub

End Class
