' Collects details of running processes from WMI Win32_Process into fixed-slot string arrays,
' derives executable paths from command lines, and arranges the arrays as a parent/child tree in a
' DevExpress TreeList; it also sets priorities and loads file icons. GetProcessInfoList produces
' the arrays and PopulateTree consumes them, calling GetParentID, which reports through the shared
' foundParentId field. NTProcessRiskLevel and SetProcessPriority use the same translated labels.
Imports System.Management
Imports System.IO
Imports System.Text.RegularExpressions

Friend Module ProcessTools

    ''' <summary>
    ''' Result slot for GetParentID, set only on a match and never reset, so after a failed search
    ''' it still holds the PID from the last match.
    ''' </summary>
    Private foundParentId As String

#Region "Suspect Process"

    ''' <summary>
    ''' Shared list of TreeListNode objects that ProcessListForm lists and removes entries from by
    ''' position.
    ''' </summary>
    Public TreeNodes As New ArrayList

    ''' <summary>
    ''' Depth-first search for the node whose column 1 (PID) equals spID; on a match arCurParent is
    ''' appended as that node's child and its own PID is stored in foundParentId. Results from
    ''' nested levels travel back through the field, not the ignored return value. Example: tree
    ''' holding PID 4, spID "4", row PID "100": the row goes under node 4 and "100" is returned.
    ''' </summary>
    Private Function GetParentID(ByVal Nodes As DevExpress.XtraTreeList.Nodes.TreeListNodes, ByVal spID As String, ByVal arCurParent As String(), ByVal nIco As Int16) As String

        For Each nodCurNode As DevExpress.XtraTreeList.Nodes.TreeListNode In Nodes
            If nodCurNode.GetValue(1) = spID Then
                nodCurNode.TreeList.AppendNode(arCurParent, nodCurNode.Id, nIco, nIco, nIco)
                foundParentId = arCurParent(1)
                Exit For
            End If
            GetParentID(nodCurNode.Nodes, spID, arCurParent, nIco)
        Next

        Return foundParentId

    End Function

    ''' <summary>
    ''' Maps a WMI base priority number to a translated label: 2 gives Idle, 8 Normal, 13 High, 20
    ''' Realtime. The text ids 1715 to 1720 must match those used in SetProcessPriority.
    ''' </summary>
    Private Function NTProcessRiskLevel(ByVal arProcessInfo As Short) As String

        Select Case arProcessInfo

            Case Is <= 4

                Return Localizator.SG.Tr(Localizator.SG.Tr("Idle", 1715), 1715)

            Case 5 To 6

                Return Localizator.SG.Tr(Localizator.SG.Tr("Below Normal", 1716), 1716)

            Case 7 To 8

                Return Localizator.SG.Tr(Localizator.SG.Tr("Normal", 1717), 1717)

            Case 9 To 10

                Return Localizator.SG.Tr(Localizator.SG.Tr("Above Normal", 1718), 1718)

            Case 11 To 13

                Return Localizator.SG.Tr(Localizator.SG.Tr("High", 1719), 1719)

            Case Is >= 14

                Return Localizator.SG.Tr(Localizator.SG.Tr("Realtime", 1720), 1720)

            Case Else

                Return Localizator.SG.Tr("", 1664)

        End Select

    End Function

    ''' <summary>
    ''' Pulls an executable path out of a lowercased command line. Quoted input yields the text
    ''' between the first two quote characters, so "c:\app\x.exe" -a gives c:\app\x.exe; a regsvr32
    ''' prefix is removed and the next space-separated token kept, so regsvr32 foo.dll gives
    ''' foo.dll. Input matching no branch, such as an unquoted path, returns an empty string, as
    ''' does any exception after logging.
    ''' </summary>
    Public Function ExtractExecutablePath(ByVal spPath As String) As String

        Dim spValidInfo As String

        Try

            If spPath = "" Then Return ""

            spPath = spPath.ToLower

            'Cikariyoruz...
            If InStr(spPath, "program files") = 0 AndAlso spPath.StartsWith("'") = True AndAlso spPath <> "" Then

                spPath = Trim(Regex.Split(spPath, "'")(1))

            ElseIf spPath.StartsWith("""") = True AndAlso spPath <> "" Then

                spPath = Trim(Regex.Split(spPath, """")(1))

            ElseIf spPath.StartsWith("regsvr32") = True AndAlso spPath <> "" Then

                spPath = spPath.Replace("regsvr32", "")
                spPath = Trim(Regex.Split(spPath, " ")(1))

            ElseIf spPath.StartsWith(Environment.SystemDirectory.ToLower & """") = True AndAlso spPath <> Environment.SystemDirectory.ToLower & "" Then

                spPath = Trim(Regex.Split(spPath, """")(1))

            ElseIf spPath.StartsWith(Environment.SystemDirectory.Remove(0, 1).ToLower & """") = True AndAlso spPath <> Environment.SystemDirectory.Remove(0, 1).ToLower & "'" Then

                spPath = Trim(Regex.Split(spPath, "'")(1))

            ElseIf spPath.StartsWith("regsvr32" & Environment.SystemDirectory.ToLower & """") = True AndAlso spPath <> " " & Environment.SystemDirectory.ToLower & "'" Then

                spPath = spPath.Replace("'", "")
                spPath = Trim(Regex.Split(spPath, " ")(1))

            ElseIf spPath.StartsWith("regsvr32" & Environment.SystemDirectory.Remove(0, 1).ToLower & """") = True AndAlso spPath <> "'" & Environment.SystemDirectory.Remove(0, 1).ToLower & " " Then

                spPath = spPath.Replace("""", "")
                spPath = Trim(Regex.Split(spPath, "'")(1))

            Else

                Return ""

            End If

            ' Text from the first comma on is dropped, so x.dll,entry keeps x.dll, and one
            ' surrounding pair of double quotes is then stripped.
            spValidInfo = Trim(spPath.Split(","c)(0))

            '""olabilir...
            If spValidInfo.StartsWith("""") = True And spValidInfo.EndsWith("""") = True Then
                spValidInfo = spValidInfo.Split(""""c)(1)
            End If

            ' A path starting with a dot gets the first character of WIndowsPath's result in
            ' front.
            If spValidInfo.StartsWith(".") = True Then
                spValidInfo = WIndowsPath()(0) & spValidInfo
            End If

            Return spValidInfo

        Catch ex As Exception

            ErrorLogger.b(ex)
            Return ""

        End Try

    End Function

    ''' <summary>
    ''' An exception is logged and counts as not existing.
    ''' </summary>
    Public Function FileOrDirectoryExists(ByVal FileFullPath As String) As Boolean

        Try

            If File.Exists(FileFullPath) = True Then
                Return True
            ElseIf Directory.Exists(FileFullPath) = True Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            ErrorLogger.b(ex)

        End Try

        Return False

    End Function

    ''' <summary>
    ''' Finds the PATH variable in any letter case, splits it on semicolons and returns the first
    ''' entry joined with FileName that exists, adding a backslash only when the entry lacks one:
    ''' c:\tools and a.exe test c:\tools\a.exe. Returns an empty string when none exists.
    ''' </summary>
    Public Function FindFileInPath(ByVal FileName As String) As String

        Dim spScanFileName As String = ""

        For Each oDictionaryEntry As DictionaryEntry In Environment.GetEnvironmentVariables()
            If oDictionaryEntry.Key.ToString.ToLower = "path" Then
                spScanFileName = oDictionaryEntry.Value
            End If
        Next

        Dim arPath As String() = spScanFileName.Split(";"c)

        For Each pPath As String In arPath

            Dim spTempFullPargFileName As String

            If pPath.EndsWith("\") = True Then
                spTempFullPargFileName = pPath & FileName
            Else
                spTempFullPargFileName = pPath & "\" & FileName
            End If

            If FileOrDirectoryExists(spTempFullPargFileName) = True Then
                Return spTempFullPargFileName
            End If

        Next

        Return ""

    End Function

    ''' <summary>
    ''' Builds one 12-slot array per process: 0 name, 1 PID, 2 owner, 3 priority label, 4 working
    ''' set in KB, 5 resolved path, 6 command line, 7 creation time, 8 company, 9 empty, 10 WMI
    ''' ExecutablePath, 11 parent PID. Each slot is filled in its own Try, so an unreadable property
    ''' leaves only that slot Nothing.
    ''' </summary>
    Public Function GetProcessInfoList() As List(Of String())

        Dim arProcessInfo As New List(Of String())

        System.Diagnostics.Process.GetProcesses()
        System.Windows.Forms.Application.DoEvents()

        Dim mcProcessClass As New ManagementClass("Win32_Process")

        For Each oManagementObject As ManagementObject In mcProcessClass.GetInstances

            ' Keeps the form responsive during the slow WMI enumeration.
            System.Windows.Forms.Application.DoEvents()

            Dim arSingleProcessInfo(11) As String
            Dim arErrorInfo(2) As String

            '0 _processname 
            Try
                arSingleProcessInfo(0) = oManagementObject("Name")
            Catch

            End Try

            '1 PID
            Try
                arSingleProcessInfo(1) = oManagementObject("ProcessID").ToString
            Catch

            End Try

            '11 Parent PID
            Try
                arSingleProcessInfo(11) = oManagementObject("ParentProcessId").ToString
            Catch

            End Try

            '10 Exe Path
            Try
                arSingleProcessInfo(10) = oManagementObject("ExecutablePath").ToString
            Catch

            End Try

            '2 Owner
            Try
                ' GetOwner writes its output parameters into arErrorInfo; element 0 receives the
                ' user name.
                oManagementObject.InvokeMethod("GetOwner", arErrorInfo)
                arSingleProcessInfo(2) = arErrorInfo(0)
            Catch

            End Try

            '3 Risk Level
            Try
                arSingleProcessInfo(3) = oManagementObject("Priority").ToString
                arSingleProcessInfo(3) = NTProcessRiskLevel(arSingleProcessInfo(3))
            Catch

            End Try

            '4 Memory Usage
            Try
                ' Bytes to kilobytes, rounded by CInt: 10485760 becomes 10240.
                arSingleProcessInfo(4) = CInt(CDbl(oManagementObject("WorkingSetSize").ToString) / 1024)
            Catch
            End Try

            '5 Path&Company
            Try
                ' ExecutablePath when WMI supplied it, otherwise the description; the command-line
                ' block below can overwrite this.
                arSingleProcessInfo(5) = If(arSingleProcessInfo(10), oManagementObject("Description"))
            Catch
            End Try

            '6 _cline
            Try
                arSingleProcessInfo(6) = oManagementObject("CommandLine")
            Catch
            End Try

            Try

                If arSingleProcessInfo(6) IsNot Nothing Then
                    If (InStr(arSingleProcessInfo(6).ToLower, ".exe") > 0) Then

                        ' Matches a lowercase drive prefix such as c:\ anywhere in the text; a
                        ' result without one, like notepad.exe, is looked up in PATH.
                        Dim spFirstPattern As String = ".*[a-z]{1}[:]{1}[\\]{1}"
                        arSingleProcessInfo(5) = ExtractExecutablePath(arSingleProcessInfo(6)) 'Path & file.exe , most 60 %true

                        If arSingleProcessInfo(5) <> "" Then
                            If Trim(Regex.Match(arSingleProcessInfo(5), spFirstPattern).ToString) = "" Then
                                arSingleProcessInfo(5) = FindFileInPath(arSingleProcessInfo(5))

                            End If
                        End If

                    End If

                End If

            Catch
            End Try


            '7 _CreationDate
            Try
                If Not oManagementObject("CreationDate") Is Nothing Then
                    ' CreationDate arrives as a DMTF datetime string and is stored as DateTime
                    ' text.
                    arSingleProcessInfo(7) = System.Management.ManagementDateTimeConverter.ToDateTime(oManagementObject("CreationDate")).ToString
                End If
            Catch

            End Try

            '8 Company
            Try
                If Not arSingleProcessInfo(5) Is Nothing Then
                    ' A path that is not an existing file throws here and leaves slot 8 Nothing.
                    arSingleProcessInfo(8) = FileVersionInfo.GetVersionInfo(arSingleProcessInfo(5)).CompanyName
                End If
            Catch

            End Try

            arSingleProcessInfo(9) = ""

            arProcessInfo.Add(arSingleProcessInfo)
        Next

        Return arProcessInfo

    End Function

    ''' <summary>
    ''' Adds each process array as a TreeList row: the first becomes a root, and each later row goes
    ''' under the existing node whose PID equals its parent PID in slot 11, or becomes a root when
    ''' none is found. Only rows already added are searched, so a child listed before its parent
    ''' stays at root level.
    ''' </summary>
    Public Sub PopulateTree(ByVal TLViewer As DevExpress.XtraTreeList.TreeList, ByVal ImgList As ImageList, ByVal arSuspiciousItem As List(Of String()))

        Dim spSuspiciousArray As String()
        Dim ico As System.Drawing.Icon
        Dim nIco As Int16

        For Each spSuspiciousArray In arSuspiciousItem

            Try

                If spSuspiciousArray(5) IsNot Nothing Then

                    ico = IconExtractor.GetFileIcon(spSuspiciousArray(5), IconExtractor.IconSize.Small, "")

                    If ico IsNot Nothing Then
                        ImgList.Images.Add(ico)
                    End If

                    ' The newly added icon is the last image; if none was added, the index points
                    ' at whichever image was already last.
                    nIco = ImgList.Images.Count - 1

                ElseIf spSuspiciousArray(1) = "" OrElse spSuspiciousArray(1) = "" Then

                    ' Without a path, an empty PID selects image 0 and any other PID image 1; an
                    ' exception also picks image 1.
                    nIco = 0

                Else

                    nIco = 1

                End If

            Catch

                nIco = 1

            End Try

            If TLViewer.Nodes.Count = 0 Then
                TLViewer.AppendNode(spSuspiciousArray, -1, nIco, nIco, nIco)
            Else
                ' GetParentID returns this row's own PID only when it placed the row; any other
                ' value, including a stale one from an earlier match, means no parent node exists.
                If GetParentID(TLViewer.Nodes, spSuspiciousArray(11), spSuspiciousArray, nIco) <> spSuspiciousArray(1) Then
                    TLViewer.AppendNode(spSuspiciousArray, -1, nIco, nIco, nIco)
                End If
            End If

        Next

        TLViewer.ExpandAll()

    End Sub

    Private Function WIndowsPath() As String

        ' Two levels above the system directory: c:\windows\system32 gives c:\.
        Return IO.Directory.GetParent(System.IO.Directory.GetParent(System.Environment.SystemDirectory).ToString).ToString

    End Function

#End Region

#Region "Process Stuffs"

    Sub LoadIconToPictureBox(ByVal owner As Windows.Forms.PictureBox, ByVal filename As String)
        ' Any failure, including no icon to convert, clears the picture.
        Try
            owner.Image = IconExtractor.GetFileIcon(filename, IconExtractor.IconSize.Large, "").ToBitmap
        Catch
            owner.Image = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Applies a label produced by NTProcessRiskLevel as the priority class of processID. An
    ''' unknown label changes nothing yet returns True; a missing process or a refused change is
    ''' logged and returns False.
    ''' </summary>
    Public Function SetProcessPriority(ByVal processID As Integer, ByVal RiskLevel As String) As Boolean

        Try

            Dim processToKill As Process = Process.GetProcessById(processID)

            If RiskLevel = Localizator.SG.Tr(Localizator.SG.Tr("Realtime", 1720), 1720) Then
                processToKill.PriorityClass = ProcessPriorityClass.RealTime
            ElseIf RiskLevel = Localizator.SG.Tr(Localizator.SG.Tr("High", 1719), 1719) Then
                processToKill.PriorityClass = ProcessPriorityClass.High
            ElseIf RiskLevel = Localizator.SG.Tr(Localizator.SG.Tr("Above Normal", 1718), 1718) Then
                processToKill.PriorityClass = ProcessPriorityClass.AboveNormal
            ElseIf RiskLevel = Localizator.SG.Tr(Localizator.SG.Tr("Normal", 1717), 1717) Then
                processToKill.PriorityClass = ProcessPriorityClass.Normal
            ElseIf RiskLevel = Localizator.SG.Tr(Localizator.SG.Tr("Below Normal", 1716), 1716) Then
                processToKill.PriorityClass = ProcessPriorityClass.BelowNormal
            ElseIf RiskLevel = Localizator.SG.Tr(Localizator.SG.Tr("Idle", 1715), 1715) Then
                processToKill.PriorityClass = ProcessPriorityClass.Idle
            End If

            Return True

        Catch ex As Exception

            ErrorLogger.b(ex)
            Return False

        End Try

    End Function

#End Region

End Module
