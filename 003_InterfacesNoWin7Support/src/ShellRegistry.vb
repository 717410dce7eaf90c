' Reads and edits shell entries under HKEY_CLASSES_ROOT for the list form. PopulateVerbList scans
' the root's subkey names and follows each matching key's default value to a second key. Each
' entry that yields an icon becomes a five-column row, with ReadIconPath supplying the display
' text. Rows whose stored default differs from the current one are drawn red. WriteDefaultValue
' and DeleteIconValue are the write side the form calls when restoring a row.
Imports Microsoft.Win32

Module ShellRegistry
#Region " AutoRun "
    ''' <summary>
    ''' Sets the value named c(43) under strPatch &amp; c(13) as an expandable string; any failure
    ''' goes to ErrorLogger.b, and the result is True in every case.
    ''' </summary>
    Public Function WriteIconValue(ByVal strPatch As String, ByVal strExt As String) As Boolean
        Try
            Dim regkey As RegistryKey
            regkey = Registry.ClassesRoot.OpenSubKey(strPatch & c(13), True)
            regkey.SetValue(c(43), strExt, RegistryValueKind.ExpandString)
        Catch ex As Exception
            ErrorLogger.b(ex)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Unlike the other writers this has no Try, so a missing key or a denied write reaches the
    ''' caller as an exception.
    ''' </summary>
    Public Sub WriteDefaultValue(ByVal strPatch As String, ByVal strKey As String)
        Dim regkey As RegistryKey
        regkey = Registry.ClassesRoot.OpenSubKey(strPatch & c(18), True)
        regkey.SetValue("", strKey, RegistryValueKind.ExpandString)
    End Sub

    Public Sub DeleteIconValue(ByVal Patch As String)
        Try
            Dim regkey As RegistryKey
            regkey = Registry.ClassesRoot.OpenSubKey(Patch & c(20), True)
            regkey.DeleteValue(c(20))
        Catch ex As Exception
            ErrorLogger.b(ex)
        End Try
    End Sub
#End Region

#Region " Fill list "
    Public Sub PopulateVerbList(ByVal Lv As ListView, ByVal iLv As ImageList)
        ' One buffer is refilled for every row; its columns are name, display text, resolved
        ' default, linked key path and stored default.
        Dim exc(4) As String
        System.Windows.Forms.Application.DoEvents()
        Dim mArrSubkeys As String() = Registry.ClassesRoot.GetSubKeyNames
        For Each Subkey As String In mArrSubkeys
            If Subkey.StartsWith(c(31)) Then
                Dim Key, KeyIcon As RegistryKey
                Dim strLinkPatch, strPatchName, strPathOpen As String
                'open hive
                Key = Registry.ClassesRoot.OpenSubKey(Subkey)
                'read hive
                If Not Key Is Nothing Then
                    strLinkPatch = Key.GetValue("", "").ToString
                    If strLinkPatch <> "" Then
                        ' Any exception here, including one from ReadIconPath, skips this subkey,
                        ' and the scan continues with the next one.
                        Try
                            KeyIcon = Registry.ClassesRoot.OpenSubKey(strLinkPatch & c(28))
                            If Not KeyIcon Is Nothing Then
                                strPatchName = System.Environment.ExpandEnvironmentVariables(KeyIcon.GetValue("", "").ToString)
                                strPathOpen = System.Environment.ExpandEnvironmentVariables(KeyIcon.GetValue(c(35), "").ToString)
                                If strPatchName <> "" Then
                                    Dim itemIcon As Icon = IconExtractor.b(IconExtractor.a(strPatchName)(0), CInt(IconExtractor.a(strPatchName)(1)))

                                    'Here we create a ListViewItem, and put it in the listview:
                                    If Not itemIcon Is Nothing Then
                                        exc(0) = Subkey
                                        exc(1) = ReadIconPath(strLinkPatch)
                                        exc(2) = strPatchName
                                        exc(3) = strLinkPatch
                                        exc(4) = strPathOpen
                                        Dim LvItem As ListViewItem = New ListViewItem(exc)
                                        iLv.Images.Add(itemIcon)
                                        LvItem.ImageIndex = iLv.Images.Count - 1

                                        ' Red marks rows where a stored default exists and differs
                                        ' from the current one, the same test the form uses to
                                        ' enable restore.
                                        If (exc(4) <> "") AndAlso (System.Environment.ExpandEnvironmentVariables(exc(2)).ToLower <> System.Environment.ExpandEnvironmentVariables(exc(4)).ToLower) Then
                                            LvItem.ForeColor = Color.Red
                                        End If
                                        Lv.Items.Add(LvItem)
                                    End If
                                End If

                            End If
                        Catch
                        End Try
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds display text from the value named c(13). A leading c(21) character is dropped. When
    ''' the c(13) test passes, the text is split at the comma into a module and an index, and a
    ''' negative index is made positive, so "x.dll,-12" gives x.dll and 12. Otherwise the index
    ''' stays 0. If StringResourceLoader returns nothing, the key's default value is returned
    ''' instead.
    ''' </summary>
    Public Function ReadIconPath(ByVal path As String) As String
        Dim key As RegistryKey = Registry.ClassesRoot.OpenSubKey(path)
        Dim str As String = key.GetValue(c(13), "").ToString
        If str <> "" Then
            If str.StartsWith(c(21)) Then str = str.Remove(0, 1)
            Dim path1 As String
            Dim iIndex As Integer
            Dim resPatchName As String = ""
            If InStr(str, c(13)) > 0 Then
                path1 = str.Split(","c)(0)
                iIndex = CInt(str.Split(","c)(1))
                If iIndex < 0 Then iIndex = -iIndex
            Else
                path1 = str
            End If
            If path1 <> "" Then
                resPatchName = StringResourceLoader.GetString(path1, iIndex)
            End If
            If resPatchName <> "" Then
                Return resPatchName
            End If
        End If
        Return key.GetValue("", "").ToString
    End Function

#End Region

End Module
