' Shared helpers for the tweak classes that read, write and delete registry values and keys, copy
' or move a key tree, start a windowless process, query WMI for a boolean property, and invoke a
' WMI class method after the user confirms. Read, write and delete helpers log unexpected
' exceptions through Logger and rethrow them. A missing key or value is either treated as success
' or answered with a default. SetValueCreatingKey and the key-copy routines recurse, the first to
' handle keys that do not yet exist and the second to handle nested subkeys.
Imports System.Management
Imports System.Runtime.InteropServices
Imports Localizator
Imports Microsoft.Win32

Friend Class RegistryTweakHelpers

    ''' <summary>
    ''' Creates or opens dest under source, then copies everything under source's replaceTo subkey
    ''' into it. If replaceTo does not exist, OpenSubKey yields Nothing, and the recursive
    ''' overload's NullReferenceException catch ends the copy quietly, leaving dest created but
    ''' empty.
    ''' </summary>
    Private Shared Sub CopyKey(source As RegistryKey, replaceTo As String, dest As String)
        Dim NewDestination As RegistryKey = source.CreateSubKey(dest)
        CopyKey(source.OpenSubKey(replaceTo), NewDestination)
    End Sub

    ''' <summary>
    ''' Returns at once unless the user answers the confirmation dialog with OK.
    ''' </summary>
    Public Shared Sub CreateRestorePoint()
        If MessageBox.Show(SG.Tr(StringTable.GetString("", 0), 2374, New Object() {}),
                           SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringTable.GetString("", 8), 2375, New Object() {}), 2375, New Object() {}), 2375, New Object() {}), 2375, New Object() {}), MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> DialogResult.OK Then
            Return
        End If
        Try
            ' The first attempt calls a WMI class method with three input parameters, and success
            ' is followed by an information dialog.
            Dim scope As New ManagementScope(StringTable.GetString("", 7))
            Dim path As New ManagementPath(StringTable.GetString("", 8))
            Dim options As New ObjectGetOptions()
            Dim managementClass As New ManagementClass(scope, path, options)
            Dim inParams As ManagementBaseObject = managementClass.GetMethodParameters(StringTable.GetString("", 3))
            inParams(StringTable.GetString("", 8)) = StringTable.GetString("", 3)
            inParams(StringTable.GetString("", 7)) = 12
            inParams(StringTable.GetString("", 4)) = 100
            managementClass.InvokeMethod(StringTable.GetString("", 7), inParams, Nothing)
            MessageBox.Show(SG.Tr(StringTable.GetString("", 5), 2376, New Object() {}),
                            SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringTable.GetString("", 7), 2375, New Object() {}), 2375, New Object() {}), 2375, New Object() {}), 2375, New Object() {}),
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch e2 As COMException
            ' A COMException from the first attempt leads to a Yes/No prompt. On Yes, a second WMI
            ' class is used: one method runs with an environment-expanded path argument, and then
            ' another invocation runs with a parameter set carrying the same two numbers as
            ' before.
            If MessageBox.Show(SG.Tr(StringTable.GetString("", 8), 2377, New Object() {}),
                               SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringTable.GetString("", 0), 2375, New Object() {}), 2375, New Object() {}), 2375, New Object() {}), 2375, New Object() {}), MessageBoxButtons.YesNo, MessageBoxIcon.Hand) = DialogResult.Yes Then
                Dim scope2 As New ManagementScope(StringTable.GetString("", 1))
                Dim path2 As New ManagementPath(StringTable.GetString("", 2))
                Dim options2 As New ObjectGetOptions()
                Dim managementClass2 As New ManagementClass(scope2, path2, options2)
                Dim inParams2 As ManagementBaseObject = managementClass2.GetMethodParameters(StringTable.GetString("", 3))
                inParams2(StringTable.GetString("", 1)) = Environment.ExpandEnvironmentVariables(StringTable.GetString("", 8))
                managementClass2.InvokeMethod(StringTable.GetString("", 3), inParams2, Nothing)
                Dim inParams_ As ManagementBaseObject = managementClass2.GetMethodParameters(StringTable.GetString("", 6))
                inParams_(StringTable.GetString("", 0)) = StringTable.GetString("", 4)
                inParams_(StringTable.GetString("", 2)) = 12
                inParams_(StringTable.GetString("", 4)) = 100
                managementClass2.InvokeMethod(StringTable.GetString("", 7), inParams_, Nothing)
                MessageBox.Show(SG.Tr(StringTable.GetString("", 0), 2378, New Object() {}),
                                SG.Tr(SG.Tr(SG.Tr(SG.Tr(StringTable.GetString("", 3), 2375, New Object() {}), 2375, New Object() {}), 2375, New Object() {}), 2375, New Object() {}),
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch e As Exception
            ' Exceptions other than COMException from the Try body are logged and rethrown. An
            ' exception raised inside the COMException handler propagates without this logging.
            Logger.Log(e)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Starts a fixed program whose arguments are a fixed prefix followed by cmd, with no window
    ''' and no redirected streams. It returns without waiting, and a failure to start is logged and
    ''' swallowed rather than thrown.
    ''' </summary>
    Public Shared Sub RunHiddenProcess(cmd As String)

        Try
            Dim startInfo = New ProcessStartInfo(StringTable.GetString("", 6), StringTable.GetString("", 4) + cmd)
            With startInfo
                .RedirectStandardError = False
                .RedirectStandardInput = False
                .RedirectStandardOutput = False
                ' UseShellExecute must be False for CreateNoWindow to take effect.
                .UseShellExecute = False
                .CreateNoWindow = True
            End With
            Dim proc = New Process With {
                    .StartInfo = startInfo
                }
            proc.Start()
        Catch e As Exception
            Logger.Log(e)
        End Try
    End Sub

    ''' <summary>
    ''' Converts the stored value, or valueToFind when the key or value is missing, to a string and
    ''' compares it with one of two string-table entries chosen by isScript. With isScript False, a
    ''' match returns True. With isScript True, a match returns False and anything else returns
    ''' True. For example, a missing value with valueToFind 0 is compared as "0".
    ''' </summary>
    Public Shared Function HasExpectedValue(r As RegistryKey, subPath As String, valueName As String, valueToFind As Object,
                                            isScript As Boolean) As Boolean
        Dim bIsScript As Boolean = True
        Dim val As String = ReadValue(r, subPath, valueName, valueToFind).ToString
        Select Case isScript
            Case False
                If val Is Nothing Or val = StringTable.GetString("", 2) Then Return True Else Return False
            Case bIsScript
                If val Is Nothing Or val = StringTable.GetString("", 7) Then Return False Else Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Opens the subkey read-only and returns defval when the subkey is missing or lacks valueName.
    ''' Other exceptions are logged and rethrown.
    ''' </summary>
    Public Shared Function ReadValue(r As RegistryKey, subPath As String, valueName As String, defval As Object) _
        As Object
        Try
            Dim key As RegistryKey = r.OpenSubKey(subPath, False)
            If key Is Nothing Then Return defval
            Return key.GetValue(valueName, defval)
        Catch ex As Exception
            Logger.Log(ex)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Treats a missing subkey or value as success. A missing key returns True before any delete,
    ''' and the ArgumentException that DeleteValue raises for an absent value is caught and also
    ''' returns True. Every other failure is logged and rethrown, so the function never returns
    ''' False.
    ''' </summary>
    Public Shared Function DeleteRegistryValue(r As RegistryKey, subPath As String, valueName As String) As Boolean
        Try
            Dim key As RegistryKey = r.OpenSubKey(subPath, True)
            If key Is Nothing Then
                Return True
            End If
            key.DeleteValue(valueName)
        Catch e1 As ArgumentException
            Return True
        Catch e As Exception
            Logger.Log(e)
            Throw
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Removes subPath and all its descendants. The ArgumentException raised when the subkey does
    ''' not exist counts as success, and other exceptions are logged and rethrown.
    ''' </summary>
    Public Shared Function DeleteKeyTree(r As RegistryKey, subPath As String) As Boolean
        Try
            r.DeleteSubKeyTree(subPath)
        Catch e1 As ArgumentException
            Return True
        Catch e As Exception
            Logger.Log(e)
            Throw
        End Try
        Return True
    End Function

    ''' <summary>
    ''' When the subkey is missing, it is created and the call recurses once; the inner call now
    ''' finds the key and writes the value. The outer call then returns False to signal that the key
    ''' had to be created, while True means the key already existed. Write failures are logged and
    ''' rethrown.
    ''' </summary>
    Public Shared Function SetValueCreatingKey(r As RegistryKey, subPath As String, valueName As String, value As Object,
                                               valueKind As RegistryValueKind) As Boolean
        Try
            Dim key As RegistryKey = r.OpenSubKey(subPath, True)
            If key Is Nothing Then
                r.CreateSubKey(subPath)
                SetValueCreatingKey(r, subPath, valueName, value, valueKind)
                Return False
            Else
                key.SetValue(valueName, value, valueKind)
            End If
            Return True
        Catch e As Exception
            Logger.Log(e)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies every value with its original kind, then recurses into each subkey after creating the
    ''' matching destination subkey. Null-related exceptions are swallowed, so a subkey that cannot
    ''' be opened ends only that branch of the copy, and a partial copy can remain.
    ''' </summary>
    Private Shared Sub CopyKey(source As RegistryKey, dest As RegistryKey)
        Try
            For Each valueName As String In source.GetValueNames()
                Dim value As Object = source.GetValue(valueName)
                Dim valueKind As RegistryValueKind = source.GetValueKind(valueName)
                dest.SetValue(valueName, value, valueKind)
            Next
            For Each sourceSubKey As String In source.GetSubKeyNames()
                Dim sourceSubKey1 As RegistryKey = source.OpenSubKey(sourceSubKey)
                Dim destSubKey As RegistryKey = dest.CreateSubKey(sourceSubKey)
                CopyKey(sourceSubKey1, destSubKey)
            Next
        Catch e As ArgumentNullException
        Catch e As NullReferenceException
        End Try
    End Sub

    ''' <summary>
    ''' Copies subPath into a new key named DeletedSubKey under r, then deletes the original tree
    ''' only after the copy returns. An ArgumentException, such as when subPath does not exist,
    ''' returns True, and every path that does not throw returns True.
    ''' </summary>
    Public Shared Function MoveKey(r As RegistryKey, subPath As String, DeletedSubKey As String) As Boolean
        Try
            CopyKey(r, subPath, DeletedSubKey)
            r.DeleteSubKeyTree(subPath)
        Catch e As ArgumentException
            Return True
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Does nothing when the HKEY_CURRENT_USER check reports on. Otherwise it asks a Yes/No
    ''' question and, on Yes, starts a hidden process through RunHiddenProcess.
    ''' </summary>
    Public Shared Sub PromptAndLaunch()
        If HasExpectedValue(Registry.CurrentUser, StringTable.GetString("", 1), StringTable.GetString("", 7), 0, True) Then
            Return
        End If
        If MessageBox.Show(StringTable.GetString("", 1), "",
                               MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> DialogResult.Yes Then Return
        RunHiddenProcess(StringTable.GetString("", 0))
    End Sub

    ''' <summary>
    ''' Builds a WQL query by placing ServName between two string-table pieces and returns the
    ''' boolean conversion of one property, taken from the first result only. No results, or any
    ''' exception (which is logged), yields False.
    ''' </summary>
    Public Shared Function QueryWmiBoolean(ServName As String) As Boolean
        Try
            Dim objWMIService As New ManagementObjectSearcher(StringTable.GetString("", 8) + ServName + StringTable.GetString("", 4))
            Dim objItems = objWMIService.Get()
            For Each objItem As ManagementObject In objItems
                Return Convert.ToBoolean(objItem(StringTable.GetString("", 4)))
            Next
        Catch ex As Exception
            Logger.Log(ex)
            Return False
        End Try
        Return False
    End Function

End Class
