' Wraps shell32 and user32 icon functions to pull icons out of files and return them as Icon or
' Bitmap objects. ExtractIcon and ExtractBitmap call ExtractIconA with an instance handle taken
' from this assembly. ExtractIconExBitmap calls ExtractIconExA for one large and one small icon,
' builds a bitmap from one of them and then destroys the handles. GetFileIcon asks SHGetFileInfo
' for an icon, can also write it to a file, and keeps each icon it returns in the shared _IconReg
' list. Each extraction method catches any exception and returns Nothing instead, and
' SplitIconLocation separately splits a "path,index" string into its parts.
Imports System.IO
Imports System.Runtime.InteropServices

Public NotInheritable Class ShellIconExtractor
#Region "Nested types"
    Private Structure ShellFileInfo
        Public _hIcon As IntPtr ' : handle to the icon that represents the file 
        Public _iconIndex As Integer ' : index of the icon
        Public _attributes As Integer ' SFGAO_ flags 
        <MarshalAs(UnmanagedType.LPStr)> Public _displayName As String
        <MarshalAs(UnmanagedType.LPStr)> Public _typeName As String

        ''' <summary>
        ''' Visual Basic structures cannot declare a parameterless constructor, so this one takes a
        ''' Boolean that is ignored and only provides a way to set every field explicitly.
        ''' </summary>
        Sub New(ByVal [default] As Boolean)
            _hIcon = IntPtr.Zero
            _iconIndex = 0
            _attributes = 0
            _displayName = Nothing
            _typeName = Nothing

        End Sub
    End Structure

#End Region


#Region "PlatformInvoke"
    <DllImport("user32.dll", EntryPoint:="DestroyIcon", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Int32            ' : handle to icon to destroy
        ' Do not call DestroyIcon on shared 
        ' icons. The system automatically 
        ' deletes these icons when the process 
        ' terminates.    
    End Function

    <DllImport("shell32.dll", CharSet:=CharSet.Ansi, EntryPoint:="ExtractIconA", _
        ExactSpelling:=True, SetLastError:=True)> _
    Private Shared Function IntExtractIcon(ByVal instance As IntPtr, _
                                           <MarshalAs(UnmanagedType.VBByRefStr)> ByRef fileName As String, _
                                           ByVal iconIdx As Integer) As IntPtr
    End Function

    <DllImport("shell32.dll", CharSet:=CharSet.Ansi, EntryPoint:="ExtractIconExA", _
        ExactSpelling:=True, SetLastError:=True)> _
    Private Shared Function IntExtractIconEx( _
         <MarshalAs(UnmanagedType.VBByRefStr)> ByRef file As String, _
         ByVal resourceId As Int32, _
         ByRef largeIcons As IntPtr, _
         ByRef smallIcons As IntPtr, _
         ByVal iconsAmount As Int32) As Int32
    End Function


    <DllImport("shell32.dll", CharSet:=CharSet.Unicode, EntryPoint:="#62", _
        ExactSpelling:=True, SetLastError:=True)> _
    Public Shared Function ParseIconLocation(ByVal KeyStart As IntPtr, _
                                             ByVal sBuilder As System.Text.StringBuilder, _
                                             ByVal DateSize As Int32, _
                                             ByRef IconCode As Int32) As Int32
    End Function

    <DllImport("shell32", EntryPoint:="SHGetFileInfo", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function SHGetFileInfo(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef pszPath As String, ByVal dwFileAttributes As Int32, ByRef psfi As ShellFileInfo, ByVal cbFileInfo As Int32, ByVal uFlagsn As ShellFileInfoFlags) As Int32

    End Function

#End Region

#Region "Misc public members"
    Public Shared Function ExtractBitmap(ByVal fileName As String, ByVal iconIdx As Integer) As Bitmap
        Try
            Dim hi = IntExtractIcon( _
                                    Marshal.GetHINSTANCE( _
                                                         System.Reflection.Assembly.GetExecutingAssembly().GetModules()(0)), _
                                fileName, iconIdx)
            Dim bmp As Bitmap = Bitmap.FromHicon(hi)
            Return bmp

        Catch
        End Try

        Return Nothing
    End Function

    Public Shared Function ExtractIcon(ByVal fileName As String, ByVal iconIdx As Integer) As Icon

        Try
            Dim assembly = System.Reflection.Assembly.GetExecutingAssembly()
            ' The instance handle given to ExtractIconA belongs to the first module of this
            ' assembly, not to fileName; the file itself is named by the path argument.
            Dim pthis As IntPtr = Marshal.GetHINSTANCE(assembly.GetModules()(0))
            Dim iconHandle As IntPtr = IntExtractIcon(pthis, fileName, iconIdx)

            If iconHandle.ToInt32() = 0 Then
                'no icon for this file
                Return Nothing
            End If

            ' A handle value of 1 is also turned into Nothing, so callers see the same result as
            ' for a zero handle.
            If iconHandle.ToInt32() = 1 Then
                Return Nothing
            End If

            Dim ico As Icon = Icon.FromHandle(iconHandle)
            Return ico
        Catch
        End Try

        Return Nothing
    End Function


    Public Enum IconSize As Integer
        Large = 0       '   The large icon
        Small = 1       '   The small icon
        LARGE_ICON = 0
    End Enum

    Public Shared Function GetFileIcon(ByVal fileName As String, _
                                       ByVal iconIdx As IconSize, _
                                       ByVal saveAs As String) As Icon
        Try
            Dim shi As New ShellFileInfo(True)
            ' cbFileInfo tells SHGetFileInfo the marshalled size of the structure, measured from
            ' the same instance that is passed ByRef.
            Dim cbFileInfo As Integer = Marshal.SizeOf(shi)
            Dim uFlags As ShellFileInfoFlags = ShellFileInfoFlags.IconFlag Or ShellFileInfoFlags.UseFileAttributesFlag
            ' Adding the IconSize value sets the size bit: Large adds 0, giving 256 Or 16 = 272,
            ' and Small adds 1, giving 273, the same as Or-ing in SmallIconFlag; LARGE_ICON equals
            ' Large and gives 272 too.
            uFlags = uFlags + iconIdx
            SHGetFileInfo(fileName, 256, shi, _
                          cbFileInfo, uFlags)
            Dim ico As Icon = Icon.FromHandle(shi._hIcon)
            If String.IsNullOrEmpty(saveAs) Then
                'do not auto save to file,
                'save manually by calling instance function
                _IconReg.Add(ico)
                Return ico
            End If

            ' When saveAs is given, the file is created or overwritten and the icon is written
            ' before it is added to _IconReg; if the write throws, the catch returns Nothing and
            ' the icon is not registered.
            Dim saveStrm As New FileStream(saveAs, FileMode.Create)
            ico.Save(saveStrm)
            saveStrm.Close()
            _IconReg.Add(ico)
            Return ico
        Catch
        End Try

        Return Nothing
    End Function


    ''' <summary>
    ''' Every icon returned by GetFileIcon is added here, and nothing in this class removes entries,
    ''' so the list keeps a reference to each icon for the life of the process.
    ''' </summary>
    Private Shared ReadOnly _IconReg As New List(Of Icon)()

    Public Shared Function ExtractIconExBitmap(ByVal fileName As String, _
                                               ByVal iconIdx As Short, _
                                               ByVal wrt As Boolean) As Bitmap
        Try
            Dim largeIcon As IntPtr = IntPtr.Zero
            Dim smallIcon As IntPtr = IntPtr.Zero
            Dim cres = IntExtractIconEx(fileName, iconIdx, largeIcon, smallIcon, 1)
            ' A count of zero or less means no icon was extracted, so Nothing is returned before
            ' either handle is read.
            If cres <= 0 Then Return Nothing
            Dim ip As IntPtr
            ' wrt True selects the large icon and False the small one; both handles were
            ' requested, so both may need releasing whichever is chosen.
            If True = wrt Then
                ip = largeIcon
            Else
                ip = smallIcon
            End If
            ' The bitmap is built from the chosen handle before either handle is destroyed, and
            ' each handle is destroyed only when it is non-zero.
            Dim bmp As Bitmap = Bitmap.FromHicon(ip)
            If IntPtr.Zero = largeIcon Then

            Else
                DestroyIcon(largeIcon)
            End If
            If IntPtr.Zero = smallIcon Then

            Else
                DestroyIcon(smallIcon)
            End If

            Return bmp


        Catch
        End Try

        Return Nothing
    End Function

    Public Shared Function ToIcon(ByVal Image As Image) As Icon
        Dim bmp As New Bitmap(Image)
        Dim ico As Icon = Icon.FromHandle(bmp.GetHicon)
        bmp.Dispose()
        Return ico
    End Function

    ''' <summary>
    ''' Example: "shell32.dll,4" splits into "shell32.dll" and "4", and because the first part has
    ''' no backslash it becomes Environment.SystemDirectory + "\shell32.dll". A quoted path with no
    ''' comma, such as "C:\a\b.dll" in quotes, gives C:\a\b.dll and "". More than one comma yields
    ''' more than two elements, and a null argument throws at the StartsWith check because InStr
    ''' returns 0 for it.
    ''' </summary>
    Public Shared Function SplitIconLocation(ByVal FileParmeter As String) As String()

        Dim retf(1) As String

        If InStr(FileParmeter, ",") = 0 Then
            retf(0) = FileParmeter
            retf(1) = ""

        Else
            retf = FileParmeter.Split(","c)
        End If
        ' Only a first part that both starts and ends with a quote is unquoted, by taking the text
        ' between the first two quote characters.
        If (retf(0).StartsWith("""") AndAlso retf(0).EndsWith("""")) Then
            retf(0) = retf(0).Split(""""c)(1)
        End If

        If InStr(retf(0), "\") = 0 Then
            retf(0) = Environment.SystemDirectory + "\" + retf(0)
        End If

        Return retf

    End Function

#End Region

#Region "Misc private"

    <Flags()> _
    Private Enum ShellFileInfoFlags As Integer
        DisplayNameFlag = 512 ' get display name 
        IconFlag = 256 ' get icon 
        LargeIconFlag = 0 ' get large icon 
        SmallIconFlag = 1 ' get small icon 
        SysIconIndexFlag = 16384 ' get system icon index 
        TypeNameFlag = 1024 ' get type name 
        UseFileAttributesFlag = 16 ' use file attributes as if the file existed
    End Enum

#End Region
End Class
