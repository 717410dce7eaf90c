' Mirrors per-item flags in the current user's HideDesktopIcons\DriveIcons key onto list check
' boxes and back. Each row's Tag is the value name: LoadItemIcons reads the row's state and icon,
' and SaveCheckedStates writes every row's check state through SetAutoStart. Read and write errors
' are swallowed.
Imports Microsoft.Win32

Module SystemIntegration
    Public Sub LoadItemIcons(ByVal Lv As ListView, ByVal iLv As ImageList)
        Dim icn As Bitmap
        For Each LvCurItem As ListViewItem In Lv.Items
            LvCurItem.Checked = IsAutoStartEnabled(LvCurItem.Tag.ToString)
            icn = GetRegIcon(LvCurItem.Tag.ToString)
            If Not icn Is Nothing Then
                iLv.Images.Add(icn)
                LvCurItem.ImageIndex = iLv.Images.Count - 1
            End If
        Next
    End Sub


    Public Sub SaveCheckedStates(ByVal Lv As ListView)
        For Each LvCurItem As ListViewItem In Lv.Items
            SetAutoStart(LvCurItem.Tag.ToString, LvCurItem.Checked)
        Next
    End Sub


    ''' <summary>
    ''' Only a stored 0 counts as enabled. A missing value falls back to -1, and a missing key
    ''' throws and is caught; both give False.
    ''' </summary>
    Public Function IsAutoStartEnabled(ByVal Instance As String) As Boolean
        Try
            If Instance.ToLower = "Start".ToLower Then
                If Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\HideDesktopIcons\DriveIcons").GetValue(Instance, -1) = 0 Then
                    Return True
                End If
            Else
                If Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\HideDesktopIcons\DriveIcons").GetValue(Instance, -1) = 0 Then
                    Return True
                End If
            End If
        Catch : End Try
        Return False
    End Function


    ''' <summary>
    ''' Enabling writes DWORD 0 and creates the key if needed. Disabling writes 1 for "Start" and
    ''' deletes the value for any other name, so in both cases IsAutoStartEnabled then returns
    ''' False.
    ''' </summary>
    Public Sub SetAutoStart(ByVal Instance As String, ByVal State As Boolean)
        Try
            If State Then
                Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\HideDesktopIcons\DriveIcons").SetValue(Instance, 0, RegistryValueKind.DWord)
            Else
                If Instance.ToLower = "Start".ToLower Then
                    Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\HideDesktopIcons\DriveIcons").SetValue(Instance, 1, RegistryValueKind.DWord)
                Else
                    Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\HideDesktopIcons\DriveIcons").DeleteValue(Instance, False)
                End If
            End If
        Catch : End Try
    End Sub

#Region " Icon functions "
    ''' <summary>
    ''' The file name is the expanded default value up to the first comma, while the number after
    ''' the comma comes from the unexpanded value. A value without a comma throws, and the function
    ''' then returns Nothing.
    ''' </summary>
    Private Function GetRegIcon(ByVal Path As String) As Bitmap
        Dim Key As RegistryKey
        Try
            'open hive
            Key = Registry.ClassesRoot.OpenSubKey(c(7) & Path & c(6))
            Dim strIcon As String = System.Environment.ExpandEnvironmentVariables(CStr(Key.GetValue("", "")))
            Dim path1 As String = strIcon.Split(","c)(0)
            Dim ic As Bitmap = IconExtractor.a(path1, CShort(Key.GetValue("", "").Split(",")(1)), False)
            Return ic
        Catch
        End Try
        Return Nothing
    End Function
#End Region


End Module
