' Builds a read-only panel of hardware and operating-system details by querying WMI classes in the
' root\CIMV2 namespace and copying their properties into text boxes. The constructor runs a fixed
' sequence. The designer controls are created first, then all queries fill them, then the theme
' colours and skins are applied, and last the localized captions are set. LoadSystemInfo does all
' the data work. SetCaptions only sets label and group texts. GetBuildTypeName turns the operating
' system's BuildType code into a readable name when the theme flag allows it.
Partial Public Class SystemInfoView

    ''' <summary>
    ''' InitializeComponent must run before LoadSystemInfo, because the query results are written
    ''' straight into the designer's text boxes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        LoadSystemInfo()
        ' The board group takes its colours from Theme first, and its resulting colour is then
        ' copied, so all three groups end up with identical back and fore colours.
        Dim groupBackColor As Color
        grpBoard.Appearance.BackColor = Theme.__n4e07408562bedb8b60ce05c1
        groupBackColor = grpBoard.Appearance.BackColor
        grpMemory.Appearance.BackColor = groupBackColor
        grpSystem.Appearance.BackColor = groupBackColor
        Dim groupForeColor As Color
        grpBoard.Appearance.ForeColor = Theme.__n4b227777d4dd1fc61c6f884f
        groupForeColor = grpBoard.Appearance.ForeColor
        grpMemory.Appearance.ForeColor = groupForeColor
        grpSystem.Appearance.ForeColor = groupForeColor
        ' The board group gets an empty skin name, while the memory and system groups and the dock
        ' controller get named skins.
        grpBoard.LookAndFeel.SkinName = ""
        grpMemory.LookAndFeel.SkinName = "Dark Side"
        grpSystem.LookAndFeel.SkinName = "Dark Side"
        dockController.LookAndFeel.SkinName = "DevExpress Dark Style"
        ' Sets the inherited IsFullWidth flag and assigns a translated string to the inherited
        ' member c.
        MyBase.IsFullWidth = False
        MyBase.c = Localizator.SG.Tr("", 1481)
        SetCaptions()
    End Sub

    ''' <summary>
    ''' Each text comes from Localizator.SG.Tr with an empty first argument and a numeric id. Ids
    ''' 1485 and 1491 are each used for two labels, so each pair shows the same text.
    ''' </summary>
    Private Sub SetCaptions()
        grpSystem.Text = Localizator.SG.Tr("", 1482)
        lblCreationClass.Text = Localizator.SG.Tr("", 1483)
        lblTotalMemory.Text = Localizator.SG.Tr("", 1484)
        lblBuildNumber.Text = Localizator.SG.Tr("", 1485)
        lblBuild.Text = Localizator.SG.Tr("", 1486)
        lblCacheSize.Text = Localizator.SG.Tr("", 1487)
        lblTimeZone.Text = Localizator.SG.Tr("", 1488)
        lblCaption.Text = Localizator.SG.Tr("", 1489)
        lblClassName.Text = Localizator.SG.Tr("", 1490)
        lblCodeSet.Text = Localizator.SG.Tr("", 1491)
        lblBuildType.Text = Localizator.SG.Tr("", 1492)
        lblServicePack.Text = Localizator.SG.Tr("", 1493)
        lblBuildTypeName.Text = Localizator.SG.Tr("", 1494)
        grpMemory.Text = Localizator.SG.Tr("", 1495)
        lblErrorCorrection.Text = Localizator.SG.Tr("", 1496)
        lblDeviceCount.Text = Localizator.SG.Tr("", 1485)
        lblErrorCorrectionType.Text = Localizator.SG.Tr("", 1497)
        lblMemorySlots.Text = Localizator.SG.Tr("", 1498)
        lblMaxCapacity.Text = Localizator.SG.Tr("", 1499)
        lblErrorCorrectionMode.Text = Localizator.SG.Tr("", 1500)
        lblInstalledDevices.Text = Localizator.SG.Tr("", 1501)
        lblCapacityLimit.Text = Localizator.SG.Tr("", 1491)
        lblEccStatus.Text = Localizator.SG.Tr("", 1502)
        grpBoard.Text = Localizator.SG.Tr("", 1503)
        lblManufacturer.Text = Localizator.SG.Tr("", 1504)
        lblVendor.Text = Localizator.SG.Tr("", 1505)
        lblVersion.Text = Localizator.SG.Tr("", 1506)
        lblBiosRevision.Text = Localizator.SG.Tr("", 1507)
        lblReleaseDate.Text = Localizator.SG.Tr("", 1508)
        lblRevision.Text = Localizator.SG.Tr("", 1509)
        lblBiosVersion.Text = Localizator.SG.Tr("", 1510)
        lblModel.Text = Localizator.SG.Tr("", 1511)
        lblBoardVersion.Text = Localizator.SG.Tr("", 1512)
        lblSerialNumber.Text = Localizator.SG.Tr("", 1513)
        lblName.Text = Localizator.SG.Tr("", 1514)
        lblSmbiosVersion.Text = Localizator.SG.Tr("", 1515)
    End Sub

    ''' <summary>
    ''' Runs five WMI queries in turn over one ManagementScope, reusing the query and searcher
    ''' variables. An exception not caught by an inner Try reaches the outer handler, which logs it
    ''' through ErrorLogger.b, and the remaining queries are skipped.
    ''' </summary>
    Private Sub LoadSystemInfo()
        Try
            Dim mo As New Management.ManagementScope("Root\CIMV2")
            Dim q As New Management.ObjectQuery("SELECT * FROM Win32_SystemEnclosure")
            Dim win32Query As New Management.ManagementObjectSearcher(mo, q)
            Dim info As Management.ManagementObjectCollection = win32Query.Get
            ' Exit For limits this to the first enclosure instance. If the query returns nothing,
            ' the board text boxes keep their designer values.
            For Each obj As Management.ManagementObject In info
                txtManufacturer.Text = Convert.ToString(obj.Item("Manufacturer"))
                txtModel.Text = Convert.ToString(obj.Item("Model"))
                txtBoardVersion.Text = Convert.ToString(obj.Item("version"))
                txtSerialNumber.Text = Convert.ToString(obj.Item("SerialNumber"))
                txtVersion.Text = Convert.ToString(obj.Item("Version"))
                txtSmbiosVersion.Text = Convert.ToString(obj.Item("SMBIOSBIOSVersion"))
                txtName.Text = Convert.ToString(obj.Item("Name"))
                ' The date is reformatted from its leading yyyyMMdd digits, e.g.
                ' "20190315000000.000000+000" becomes "2019-03-15". A null or empty value is
                ' assigned unchanged.
                Dim bt As String = CType(obj.Item("ReleaseDate"), String)
                If Not String.IsNullOrEmpty(bt) Then bt = bt.Substring(0, 4) & "-" & bt.Substring(4, 2) & "-" & bt.Substring(6, 2)
                txtReleaseDate.Text = bt
                txtRevision.Text = Convert.ToString(obj.Item("version"))
                txtBiosVersion.Text = Convert.ToString(obj.Item("BIOSVersion"))
                txtBiosRevision.Text = Convert.ToString(obj.Item("Version"))
                txtVendor.Text = Convert.ToString(obj.Item("Manufacturer"))
                Exit For
            Next

            q = New Management.ObjectQuery("SELECT * FROM Win32_PhysicalMemoryArray")
            win32Query = New Management.ManagementObjectSearcher(mo, q)
            info = win32Query.Get
            ' Only the first physical memory array is read. Several boxes repeat the same property
            ' (MemoryErrorCorrection four times, MaxCapacity and NumberOfDevices twice each).
            For Each obj As Management.ManagementObject In info
                txtErrorCorrection.Text = Convert.ToString(obj.Item("MemoryErrorCorrection"))
                txtMemorySlots.Text = Convert.ToString(obj.Item("MemoryDevices")) & ""
                txtMaxCapacity.Text = Convert.ToString(obj.Item("MaxCapacity")) & ""
                txtEccStatus.Text = Convert.ToString(obj.Item("MemoryErrorCorrection"))
                txtDeviceCount.Text = Convert.ToString(obj.Item("NumberOfDevices"))
                txtErrorCorrectionMode.Text = Convert.ToString(obj.Item("MemoryErrorCorrection"))
                txtInstalledDevices.Text = Convert.ToString(obj.Item("NumberOfDevices"))
                txtCapacityLimit.Text = Convert.ToString(obj.Item("MaxCapacity"))
                txtErrorCorrectionType.Text = Convert.ToString(obj.Item("MemoryErrorCorrection"))
                Exit For
            Next

            q = New Management.ObjectQuery("SELECT * FROM Win32_PhysicalMemory")
            win32Query = New Management.ManagementObjectSearcher(mo, q)
            info = win32Query.Get
            ' Adds up Capacity over every memory module, each in its own Try so that one
            ' unreadable value is logged and skipped rather than ending the loop. Two
            ' 8589934592-byte modules give 17179869184, and the integer division by 1024 shows
            ' 16777216. With no modules the box shows 0.
            Dim totalCapacity As UInt64 = 0
            For Each obj As Management.ManagementObject In info
                Try
                    totalCapacity += Convert.ToUInt64(obj.Item("Capacity"))
                Catch ex As Exception
                    ErrorLogger.a(ex)
                End Try
            Next
            txtTotalMemory.Text = Convert.ToString(totalCapacity \ 1024UL) & ""
            q = New Management.ObjectQuery("SELECT * FROM Win32_Processor")
            win32Query = New Management.ManagementObjectSearcher(mo, q)
            info = win32Query.Get
            Dim totalCache As UInt64 = 0
            ' Adds up L2CacheSize over all processors and shows the raw sum. A processor whose
            ' value fails conversion is logged and left out.
            For Each obj As Management.ManagementObject In info
                Try
                    Dim cacheSize As UInt64 = Convert.ToUInt64(obj.Item("L2CacheSize"))
                    totalCache += cacheSize
                Catch ex As Exception
                    ErrorLogger.a(ex)
                End Try
            Next
            txtCacheSize.Text = totalCache & ""

            q = New Management.ObjectQuery("SELECT * FROM Win32_OperatingSystem")
            win32Query = New Management.ManagementObjectSearcher(mo, q)
            info = win32Query.Get
            ' Only the first operating-system instance is used. Exit For sits outside the inner
            ' Try, so the loop still stops after one instance even if reading a property fails.
            For Each obj As Management.ManagementObject In info
                Try
                    txtTimeZone.Text = Convert.ToString(obj.Item("CurrentTimeZone"))
                    txtBuildNumber.Text = Convert.ToString(obj.Item("BuildNumber"))
                    txtCaption.Text = Convert.ToString(obj.Item("Caption"))
                    txtClassName.Text = Convert.ToString(obj.Item("CreationClassName"))
                    txtBuild.Text = Convert.ToString(obj.Item("BuildNumber"))
                    txtBuildType.Text = Convert.ToString(obj.Item("BuildType"))
                    txtCodeSet.Text = Convert.ToString(obj.Item("CodeSet"))
                    txtCreationClass.Text = Convert.ToString(obj.Item("CreationClassName"))
                    txtServicePack.Text = Convert.ToString(obj.Item("CSDVersion"))
                    txtBuildTypeName.Text = GetBuildTypeName(Convert.ToString(obj.Item("BuildType")))
                Catch ex As Exception
                    ErrorLogger.a(ex)
                End Try
                Exit For
            Next
            ' Processes pending window messages before the constructor continues with theming and
            ' captions.
            Application.DoEvents()
        Catch ex As Exception
            ErrorLogger.b(ex)
        End Try
    End Sub

    ''' <summary>
    ''' When Theme.t is False, the code is returned unchanged. Otherwise the array holds code/name
    ''' pairs at even/odd indices, and the first code matching case-insensitively returns the name
    ''' after it, e.g. "R" gives "Release". A code with no match is returned as given.
    ''' </summary>
    Private Shared Function GetBuildTypeName(ByVal buildType As String) As String
        If Not Theme.t Then Return buildType
        Dim buildTypes() As String = {"r", "Release", "c", "Checked", "f", "Friend", "t", "Test", "ppc", "ppc", "g", "Debug", _
                                      "uni", "uni"}
        Dim i As Integer = 0
        ' The bound Length - 1 keeps i + 1 within the array. With 14 entries, i takes the even
        ' values 0 through 12.
        While i < buildTypes.Length - 1
            If buildTypes(i).ToLower() = buildType.ToLower() Then Return buildTypes(i + 1)
            i += 2
        End While
        Return buildType
    End Function

End Class
