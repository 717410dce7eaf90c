' Fills a ListView with one row per installed Windows service, showing its display name, status
' text, start type from its registry key, executable path and that file's date, plus the columns
' AddServiceDetails adds. RefreshServices drives the pass and calls GetStatusText for the status
' column. AddServiceRow is a separate way to add a row from given strings, checking it and
' colouring it by its description. Rows are cleared and rebuilt between BeginUpdate and EndUpdate,
' and the image list gains one image on each refresh.
Imports Microsoft.Win32
Imports Localizator
Imports System.ServiceProcess
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class FileListPopulator
#Region "Declaration"
    Private _fileEntries As Object
    Private _currentEntry As Object
#End Region

#Region "Other"
    ''' <summary>
    ''' Known description sentences are swapped for localized text before the five-column row is
    ''' built. The fifth cell starts as Nothing and is set to empty in both branches. A row is
    ''' checked only when its start type equals the text of SG.Tr key 1779.
    ''' </summary>
    Private Sub AddServiceRow(ByVal list As ListView, ByVal displayName As String, ByVal startType As String, ByVal description As String, ByVal imagePath As String)
        Select Case description
            Case "This mode enables the service. If the service is stopped, it will be re-started."
                description = SG.Tr("Автоматически запускается и останавливается вручную", 2569)
            Case "This mode disables the service. The service cannot be started, either by the system or by applications."
                description = SG.Tr("Автоматически запускается и останавливается вручную", 2570)
            Case "This mode starts the service automatically at startup. However, applications must take into account that it might not be running yet."
                description = SG.Tr("Выключен", 2568)
            Case Else
        End Select
        Dim columns = New String() {displayName, startType, description, imagePath, Nothing}
        Dim item = New ListViewItem(columns)
        If startType = SG.Tr("Это", 1779) Then
            item.Checked = True
            item.SubItems(4).Text = ""
        Else
            item.SubItems(4).Text = ""
        End If
        ' An empty description gives maroon text; any other description gives navy.
        If description = "" Then
            item.ForeColor = System.Drawing.Color.Maroon
        Else
            item.ForeColor = System.Drawing.Color.Navy
        End If
        list.Items.Add(item)
    End Sub
    ''' <summary>
    ''' Old rows are removed, but images added to images by earlier refreshes stay.
    ''' </summary>
    Public Sub RefreshServices(ByVal list As ListView, ByVal images As ImageList)
        Dim services As ServiceController() = ServiceController.GetServices()
        list.SmallImageList = images
        list.BeginUpdate()
        list.Items.Clear()
        Dim runningImage As Image = ImageLoader.LoadImage("Running.bmp")
        ' The image is appended, so every row uses the last index. After two refreshes Count is 2
        ' and the rows point at index 1.
        images.Images.Add(runningImage)
        Try
            Dim service As ServiceController
            For Each service In services
                Dim item As ListViewItem = list.Items.Add(service.DisplayName, 0)
                item.SubItems.Add(FileListPopulator.GetStatusText(service.Status))
                ' Start is read from HKLM\SYSTEM\CurrentControlSet\Services\ plus the service
                ' name, and the nested SG.Tr result is the default when the value is missing. CDbl
                ' below throws on a non-numeric string, which jumps to the catch and ends the
                ' loop.
                Dim startValue As String = CStr(Registry.GetValue(("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\") + service.ServiceName, "Start", SG.Tr(SG.Tr(SG.Tr(SG.Tr(SG.Tr(SG.Tr("", 1237), 1237), 1237), 1237), 1237), 1237)))
                ' Values are compared as doubles within 0.01, and only 2, 4 and 3 get a label. Any
                ' other value, such as 1, adds no start-type cell, so the later cells shift one
                ' column left.
                If Math.Abs(CDbl(startValue) - 2) < 0.01 Then
                    item.SubItems.Add(SG.Tr("Автоматом", 1777))
                ElseIf Math.Abs(CDbl(startValue) - 4) < 0.01 Then
                    item.SubItems.Add(SG.Tr("Это", 1779))
                ElseIf Math.Abs(CDbl(startValue) - 3) < 0.01 Then
                    item.SubItems.Add(SG.Tr("Выключен", 1778))
                End If
                Dim imagePath As String = CStr(Registry.GetValue(("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\") + service.ServiceName, "ImagePath", SG.Tr(SG.Tr(SG.Tr(SG.Tr(SG.Tr(SG.Tr("", 1237), 1237), 1237), 1237), 1237), 1237)))
                item.SubItems.Add(imagePath)
                ' The registry path goes through PathResolver2.ResolvePath before its file date is
                ' looked up.
                item.SubItems.Add(FileListPopulator.GetFileDate(PathResolver2.ResolvePath(imagePath)))
                Me.AddServiceDetails(item, service)
                item.SubItems.Add("")
                item.ImageIndex = (images.Images.Count - 1)
            Next
        Catch ex As Exception
            MessageBox.Show(SG.Tr("Некоторые службы можно увидеть только если вы запустите программу в режиме администратора.", 1791))
        End Try
        list.EndUpdate()
    End Sub
    ''' <summary>
    ''' Each of the seven ServiceControllerStatus members maps to a localized string with keys 2568
    ''' to 2574. Any other value returns an empty string.
    ''' </summary>
    Public Shared Function GetStatusText(ByVal status As ServiceControllerStatus) As String
        Select Case status
            Case ServiceControllerStatus.Paused
                Return (SG.Tr("", 2568))
            Case ServiceControllerStatus.Running
                Return (SG.Tr("Выключен", 2569))
            Case ServiceControllerStatus.Stopped
                Return (SG.Tr("Автоматически запускается и останавливается вручную", 2570))
            Case ServiceControllerStatus.ContinuePending
                Return (SG.Tr("", 2571))
            Case ServiceControllerStatus.PausePending
                Return (SG.Tr("", 2572))
            Case ServiceControllerStatus.StartPending
                Return (SG.Tr("", 2573))
            Case ServiceControllerStatus.StopPending
                Return (SG.Tr("Выключен", 2574))
        End Select
        Return ("")
    End Function
#End Region
End Class
