' xUnit tests that drive the hardware pages against a fake machine: temp folders that mirror the
' kernel's /sys and /proc listings, plus a shell script named smartctl placed at the front of
' PATH. Private controls and fields are read back through Field and compared with values traced
' from the fake files. Each test creates its temp data, or its registry key, and removes it in
' Finally. Because the tests change process-wide state such as PATH, the registry and open forms,
' the suite runs them one at a time.
Imports System.Data
Imports System.Diagnostics
Imports System.Drawing
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Threading
Imports HDDObserver.Implementation
Imports Microsoft.Win32
Imports Interfaces.NoWin7Support

' System information, disk health, sensors, observations, disk details and the defrag page.
Public Class HardwareTests

    ' A copy of the kernel's listings in a temp folder: one disk with a partition, a sensor chip with a
    ' temperature and a fan, a thermal zone with two trip points.
    Private Shared Function FakeMachine() As String
        ' A new GUID in "N" form gives each call its own folder, so concurrent or repeated runs
        ' never share files.
        Dim root As String = Path.Combine(Path.GetTempPath(), "hw" & Guid.NewGuid().ToString("N"))
        ' Each pair is a path relative to root and that file's contents, in kernel units. Block
        ' sizes count 512-byte sectors, so the 2000000-sector disk is 1,024,000,000 bytes. hwmon
        ' and thermal temperatures are in millidegrees: 45000 is 45 °C, and the zone's 50000 is 50
        ' °C, which lies between its 40 °C passive trip and its 95 °C critical trip. The empty
        ' mounts file means nothing is mounted.
        For Each entry As String() In {
            ({"sys/block/sdz/device/model", "Fake Disk"}), ({"sys/block/sdz/size", "2000000"}),
            ({"sys/block/sdz/sdz1/partition", "1"}), ({"sys/block/sdz/sdz1/size", "1000000"}), ({"proc/mounts", ""}),
            ({"sys/class/hwmon/hwmon0/name", "chip"}), ({"sys/class/hwmon/hwmon0/temp1_input", "45000"}),
            ({"sys/class/hwmon/hwmon0/fan1_input", "1200"}),
            ({"sys/class/thermal/thermal_zone0/type", "zone"}), ({"sys/class/thermal/thermal_zone0/temp", "50000"}),
            ({"sys/class/thermal/thermal_zone0/trip_point_0_temp", "40000"}), ({"sys/class/thermal/thermal_zone0/trip_point_0_type", "passive"}),
            ({"sys/class/thermal/thermal_zone0/trip_point_1_temp", "95000"}), ({"sys/class/thermal/thermal_zone0/trip_point_1_type", "critical"})}
            ' Creates every missing parent folder first, because the paths nest several levels
            ' deep.
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(root, entry(0))))
            File.WriteAllText(Path.Combine(root, entry(0)), entry(1))
        Next
        Return root
    End Function

    <Fact>
    Public Sub SystemInformationFillsTheOperatingSystemAndMemoryFromWmi()
        ' Reads MemTotal from the real /proc/meminfo; splitting "MemTotal:   <n> kB" on spaces
        ' with empty entries removed leaves the number at index 1.
        Dim memTotal As String = File.ReadAllLines("/proc/meminfo").First(Function(l) l.StartsWith("MemTotal:")).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)(1)
        Using view As New SystemInfoView()
            Assert.Equal(memTotal, Field(Of Control)(view, "txtTotalMemory").Text)
            Assert.NotEqual("", Field(Of Control)(view, "txtCaption").Text)
            ' the processors' L2 cache, as WMI gives it (in kilobytes, as the memory above)
            Dim l2 As ULong = 0
            ' Sums L2CacheSize over every processor object WMI returns, so a machine with several
            ' processors is compared against their total.
            For Each cpu As System.Management.ManagementObject In New System.Management.ManagementObjectSearcher("SELECT * FROM Win32_Processor").Get()
                l2 += Convert.ToUInt64(cpu("L2CacheSize"))
            Next
            Assert.Equal(l2.ToString(), Field(Of Control)(view, "txtCacheSize").Text)
        End Using
    End Sub

    ' smartctl's attribute table, from a script put first on the PATH
    Private Shared Sub WriteSmartctl(folder As String, ParamArray rows As String())
        Dim script As String = Path.Combine(folder, "smartctl")
        ' A quoted 'END' heredoc prints its lines literally, without shell expansion. The output
        ' is the header row, the given rows, then the health line.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "cat <<'END'" & vbLf &
            "ID# ATTRIBUTE_NAME FLAG VALUE WORST THRESH TYPE UPDATED WHEN_FAILED RAW_VALUE" & vbLf &
            String.Join(vbLf, rows) & vbLf & "SMART overall-health self-assessment test result: PASSED" & vbLf & "END" & vbLf)
        ' WaitForExit makes sure the script is executable before the panel runs it.
        Process.Start("chmod", "+x " & script).WaitForExit()
    End Sub

    <Fact>
    Public Sub DiskHealthShowsTheAttributesGaugesAndTemperatureAndRefreshRereads()
        Dim root As String = FakeMachine()
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        Try
            WriteSmartctl(root, "  1 Raw_Read_Error_Rate 0x000f 100 100 006 Pre-fail Always - 0",
                                "194 Temperature_Celsius 0x0022 045 050 000 Old_age Always - 45")
            ' Prepending root means this smartctl is found before any installed one; the original
            ' PATH is put back in Finally.
            Environment.SetEnvironmentVariable("PATH", root & ":" & path)
            Using panel As New SmartAttributesPanel(New SmartReader(root), 0)
                Dim table As DataTable = DirectCast(Field(Of DevExpress.XtraGrid.GridControl)(panel, "SmartGrid").DataSource, DataTable)
                ' One row for each attribute line written by the script.
                Assert.Equal(2, table.Rows.Count)
                ' the attribute name table is looked up by id: id 1 is its first entry; 194 lies past the hidden list
                Assert.Equal(Field(Of String())(panel, "DetailsNames")(0), table.Rows(0)(6))
                Assert.Equal(DBNull.Value, table.Rows(1)(6))
                Assert.Equal("Fake Disk", Field(Of TextBox)(panel, "ModelTextBox").Text)
                Assert.Equal("100%", Field(Of Label)(panel, "lbReliability").Text)
                ' Taken from attribute 194's raw value of 45: 45 × 9 / 5 + 32 = 113 °F.
                Assert.Equal("45°C, 113°F", Field(Of Label)(panel, "lbTempC2").Text)
                Assert.Equal(45.0F, Field(Of DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent)(panel, "TemperatureScaleUp").Value)

                ' The script now prints a single attribute whose VALUE is 050, so a refresh must
                ' replace both rows rather than keep the old ones.
                WriteSmartctl(root, "  1 Raw_Read_Error_Rate 0x000f 050 050 006 Pre-fail Always - 9")
                panel.Commands(0).Execute()
                ' The DataSource is fetched again because the refresh may bind a new table.
                table = DirectCast(Field(Of DevExpress.XtraGrid.GridControl)(panel, "SmartGrid").DataSource, DataTable)
                Assert.Equal(1, table.Rows.Count)
                ' Column 2 holds VALUE, read as the number 50 from the text "050".
                Assert.Equal(50, table.Rows(0)(2))
            End Using
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub SensorRowsFollowTheFahrenheitSettingOnTheSourcesChange()
        Dim root As String = FakeMachine()
        Try
            Dim fahrenheit As Boolean = False
            ' The lambda captures the local fahrenheit variable, so setting it later changes what
            ' the data source sees on its next load.
            Using form As New Form(), page As New SourceStackPanel(New DataSource(root, Function() fahrenheit))
                ' shown: the rows' windows take their texts (hidden texts decode to any characters)
                form.Controls.Add(page)
                form.Show()
                Dim groups As Control.ControlCollection = Field(Of Panel)(page.Panels(0), "DrivesPanel").Controls
                Assert.Equal(2, groups.Count)
                Dim rows As List(Of SensorReadingRow) = groups.Cast(Of Control)().SelectMany(Function(g) g.Controls.OfType(Of SensorReadingRow)()).ToList()
                ' One row for each of the fake tree's three readings: temp1_input, fan1_input and
                ' the thermal zone's temp.
                Assert.Equal(3, rows.Count)
                Dim before As String() = rows.Select(Function(r) Field(Of Control)(r, "CurrentTextEdit").Text).ToArray()
                fahrenheit = True
                page.Load()
                ' Where with an index compares each row's text with that same row's earlier text.
                Dim changed As Integer = rows.Where(Function(r, i) Field(Of Control)(r, "CurrentTextEdit").Text <> before(i)).Count()
                ' the two temperatures switch to °F, the fan keeps its RPM
                Assert.Equal(2, changed)
            End Using
        Finally
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub ObservationAndDiskDetailsFillFromTheSource()
        Dim root As String = FakeMachine()
        Try
            ' Nothing is passed as the Fahrenheit function; this test reads no temperatures as
            ' text.
            Dim source As New DataSource(root, Nothing)
            Using form As New Form(), host As New Panel(), editorHost As New Panel(), editor As New ObservationEditor(source, 0), details As New DetailsPanel(source)
                ' The zone's type file says "zone". Its 50 °C has passed the 40 °C passive trip
                ' but not the 95 °C critical trip, so the state reads "passive".
                Assert.Equal("zone", Field(Of Control)(editor, "g_machine").Text)
                Assert.Equal("passive", Field(Of Control)(editor, "g_state").Text)
                ' One entry for each of the zone's two trip points.
                Assert.Equal(2, Field(Of Control)(editor, "g_tasks").Controls.Count)

                host.Controls.Add(details)
                editorHost.Controls.Add(editor)
                form.Controls.Add(host)
                form.Controls.Add(editorHost)
                ' Fixed sizes give both panels real area, so that painting actually runs when the
                ' form is shown.
                form.ClientSize = New Size(1400, 1000)
                host.Size = New Size(1000, 500)
                editorHost.Bounds = New Rectangle(0, 500, 1400, 500)
                Dim failures As New List(Of Exception)()
                ' Collects exceptions from UI-thread handlers during DoEvents instead of letting
                ' them open an error dialog; the list is checked below.
                Dim record As ThreadExceptionEventHandler = Sub(s, e) failures.Add(e.Exception)
                AddHandler Application.ThreadException, record
                form.Show()
                ' 99000 is 99 °C, past the 95 °C critical trip, so after the reload the zone's
                ' state becomes "critical".
                File.WriteAllText(Path.Combine(root, "sys/class/thermal/thermal_zone0/temp"), "99000")
                source.LoadData()
                ' Pumps the pending paint and change messages while the handler is still attached,
                ' so any painting failure is recorded.
                Application.DoEvents()
                RemoveHandler Application.ThreadException, record
                Assert.Equal("critical", Field(Of Control)(editor, "g_state").Text) ' the change event on this thread
                ' the busy observation panel and the chart paint without their (absent) images
                Assert.Empty(failures)
                ' The details list the fake disk's single partition, sdz1.
                Assert.Equal("sdz1:\", Field(Of Control)(details, "tbTrimEx0").Text)
                Assert.NotNull(Field(Of SampleSet)(Field(Of ValueChartControl)(details, "clHardwareAction"), "commonInfo"))
            End Using
        Finally
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub ClusterMapPutsRangesInTheirCellsAndColoursEachByItsLargestShare()
        ' With 6000 clusters, a 500 px wide map of 10 px cells holds 50 cells per row, and the 120
        ' px height gives 12 rows: 600 cells of 10 clusters each. Pixel (5,5) lies in cell 0
        ' (clusters 0–9), (15,5) in cell 1, and (25,5) in cell 2.
        Using map As New HeatGridControl() With {.Size = New Size(500, 120)}
            ' 6000 clusters: 500 a row of 50 cells, 10 a cell of 10 x 10 pixels
            map.AddReading(New DrawClusterEventArgs(0, 10, Alignment.Center), 6000)
            map.AddReading(New DrawClusterEventArgs(14, 16, Alignment.Middle), 6000)
            map.AddReading(New DrawClusterEventArgs(12, 14, Alignment.Center), 6000)
            map.AddReading(New DrawClusterEventArgs(24, 26, Alignment.Center), 6000)
            map.AddReading(New DrawClusterEventArgs(22, 24, Alignment.Middle), 6000)
            ' a range running on into the next row
            map.AddReading(New DrawClusterEventArgs(495, 515, Alignment.Right), 6000)
            Using bitmap As New Bitmap(500, 120)
                map.DrawToBitmap(bitmap, New Rectangle(0, 0, 500, 120))
                Assert.Equal(Color.Green.ToArgb(), bitmap.GetPixel(5, 5).ToArgb())
                Assert.Equal(Color.Green.ToArgb(), bitmap.GetPixel(15, 5).ToArgb())
                Assert.Equal(Color.Red.ToArgb(), bitmap.GetPixel(25, 5).ToArgb())
                Assert.Equal(Color.Blue.ToArgb(), bitmap.GetPixel(495, 5).ToArgb())
                Assert.Equal(Color.Blue.ToArgb(), bitmap.GetPixel(5, 15).ToArgb())
                ' Pixel (255,55) is column 25, row 5, which is cell 275 covering clusters
                ' 2750–2759. No reading touches that cell, so it keeps the background colour.
                Assert.Equal(Theme.g_clrMapBackground.ToArgb(), bitmap.GetPixel(255, 55).ToArgb())
            End Using
        End Using
    End Sub

    Private Shared Function FolderWithFiles() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "hw" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        For i As Integer = 0 To 4
            ' New Byte(9000) has an upper bound of 9000, so each of the five files holds 9001 zero
            ' bytes.
            File.WriteAllBytes(Path.Combine(folder, i & ".bin"), New Byte(9000) {})
        Next
        Return folder
    End Function

    <Fact>
    Public Sub DefragMonitorRunsItsTasksInOrderAndStopEndsTheQueue()
        Dim first As String = FolderWithFiles(), second As String = FolderWithFiles()
        Try
            Dim monitor As New DefragMonitor()
            Dim log As New List(Of String)()
            Dim drawn As Integer = 0
            Dim done As New ManualResetEvent(False)
            AddHandler monitor.TaskStarted, Sub(s, e) log.Add("start " & e.Task.Path)
            AddHandler monitor.TaskCompleted, Sub(s, e) log.Add("done " & e.Task.Path)
            ' Interlocked is used because DrawCluster may be raised on the monitor's worker thread
            ' while the test thread reads the count.
            AddHandler monitor.DrawCluster, Sub(s, e) Interlocked.Increment(drawn)
            AddHandler monitor.DefragDone, Sub(s, e) done.Set()

            ' The first two log entries must finish before the third is written: the second task
            ' starts only after the first completes.
            monitor.StartTasks(New DefragTask(first, RunState.Idle, 0), New DefragTask(second, RunState.Running, 0))
            ' The 30-second limit turns a hang into a failure instead of blocking the suite.
            Assert.True(done.WaitOne(30000))
            Assert.Equal({"start " & first, "done " & first, "start " & second, "done " & second}, log.ToArray())
            Assert.True(drawn > 0)
            Assert.False(monitor.IsRunning)

            ' stopped while the first runs: the second is not started
            log.Clear()
            done.Reset()
            ' This handler stays attached after the logging handler, so it runs as soon as the
            ' first task starts. The first task still completes, and the second is never started.
            AddHandler monitor.TaskStarted, Sub(s, e) monitor.StopDefrag(False)
            monitor.StartTasks(New DefragTask(first, RunState.Idle, 0), New DefragTask(second, RunState.Idle, 0))
            Assert.True(done.WaitOne(30000))
            Assert.Equal({"start " & first, "done " & first}, log.ToArray())
            Assert.True(monitor.StopRequested)
        Finally
            Directory.Delete(first, True)
            Directory.Delete(second, True)
        End Try
    End Sub

    ' A volume of the defrag page's list, at a folder of the test.
    Public Class TestVolume
        Private ReadOnly _folder As String

        Public Sub New(folder As String)
            _folder = folder
        End Sub

        ''' <summary>
        ''' Returns the test folder in place of a drive path. The fixed used and total figures below
        ''' give the page non-zero sizes without a real volume.
        ''' </summary>
        Public Function GetPath() As String
            Return _folder
        End Function

        Public Function GetUsedSpace() As Long
            Return 1
        End Function

        Public Function GetTotalSpace() As Long
            Return 2
        End Function
    End Class

    <Fact>
    Public Sub DefragPageAnalyzesDefragmentsAndOffersTheRestartUnlessStopped()
        Dim folder As String = FolderWithFiles()
        Dim countdowns As Integer = 0, legends As Integer = 0
        ' closes the dialogs the page opens: the countdown by its "No", the legend
        Dim closer As New System.Windows.Forms.Timer() With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    ' ToList takes a copy, because closing a form inside the loop
                                    ' changes Application.OpenForms.
                                    For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If TypeOf open Is CountdownForm AndAlso open.Visible Then
                                            countdowns += 1
                                            open.Controls.OfType(Of DevExpress.XtraEditors.SimpleButton)().First().PerformClick()
                                        ElseIf TypeOf open Is LegendDialog AndAlso open.Visible Then
                                            legends += 1
                                            open.Close()
                                        End If
                                    Next
                                End Sub
        closer.Start()
        Try
            Using form As New Form(), panel As New RunPanel()
                form.Controls.Add(panel)
                form.Show()
                ' Points the page's first volume and the name of the first list row at the temp
                ' folder, so the run for row 0 works on the five test files.
                Field(Of Object())(panel, "volumes")(0) = New TestVolume(folder)
                Field(Of ListView)(panel, "lvTasks").Items(0).Name = folder
                Dim tick As BooleanTweakCheckBox = Field(Of BooleanTweakCheckBox())(panel, "checkBoxes")(0)
                ' Ticking the first row selects it for the run.
                tick.Checked = True
                Dim monitor As DefragMonitor = Field(Of DefragMonitor)(panel, "monitor")
                Dim drawn As Integer = 0, finished As Integer = 0
                AddHandler monitor.DrawCluster, Sub(s, e) Interlocked.Increment(drawn)
                AddHandler panel.RunFinished, Sub(s, e) finished += 1

                panel.Commands(1).Execute()
                Assert.True(WaitFor(Function() finished = 1, 30))
                Assert.True(drawn > 0)
                Assert.Equal("0", Field(Of ListView)(panel, "lvTasks").Items(0).SubItems(4).Text)
                Assert.Equal(100, DirectCast(Field(Of DockedListView)(panel, "lvTasks").GetDockedControl(5, 0), DevExpress.XtraEditors.ProgressBarControl).Position)
                ' After-finish is still clear, so the completed run must not open the countdown.
                Assert.Equal(0, countdowns)

                ' With this box ticked, the next completed run is expected to open the countdown
                ' exactly once.
                Field(Of DevExpress.XtraEditors.CheckEdit)(panel, "chkAfterFinish").Checked = True
                panel.Commands(0).Execute()
                Assert.True(WaitFor(Function() finished = 2 AndAlso countdowns = 1, 30))

                ' stopped: no countdown
                Dim stopOnStart As EventHandler(Of TaskEventArgs) = Sub(s, e) monitor.StopDefrag(False)
                AddHandler monitor.TaskStarted, stopOnStart
                panel.Commands(0).Execute()
                Assert.True(WaitFor(Function() finished = 3, 30))
                RemoveHandler monitor.TaskStarted, stopOnStart
                ' Gives the closer timer a chance to catch a countdown before the count is
                ' checked.
                Application.DoEvents()
                Assert.Equal(1, countdowns)

                Field(Of DevExpress.XtraEditors.SimpleButton)(panel, "btnLegend").PerformClick()
                Assert.Equal(1, legends)
                tick.Restore()
            End Using
        Finally
            closer.Dispose()
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub StoppingAServiceThroughTheHelperStopsIt()
        ' A unique name, so no real service is touched.
        Dim name As String = "hwtest" & Guid.NewGuid().ToString("N")
        Dim keyPath As String = "SYSTEM\CurrentControlSet\Services\" & name
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(keyPath)
            ' The helper is expected to change this Status value from 4 to 1.
            key.SetValue("Status", 4, RegistryValueKind.DWord)
        End Using
        Try
            Assert.True(NetworkHelpers.StopService(name))
            Assert.Equal(1, Registry.LocalMachine.OpenSubKey(keyPath).GetValue("Status"))
            ' stopping it again fails inside and reports False
            Assert.False(NetworkHelpers.StopService(name))
        Finally
            ' With False, DeleteSubKeyTree does not throw if the key is already gone.
            Registry.LocalMachine.DeleteSubKeyTree(keyPath, False)
        End Try
    End Sub
End Class
