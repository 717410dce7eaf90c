' The hardware pages of the main window: system information, disk health, sensors and defragment. One disk
' reader and one sensor source (stand-ins reading this machine) serve them all; the source starts reading at once.
Public NotInheritable Class HardwarePages
    Private Sub New()
    End Sub

    Private Shared _source As DataSource

    ' Its °F setting is the one that InfoDialog's check box stores.
    Public Shared ReadOnly Property Source As DataSource
        Get
            If _source Is Nothing Then
                _source = New DataSource(Function() FlagStore.GetValue(Of Boolean)(StringDecryptor.DecodeString("нужно_показывать_датчики_в_фаренгейтах_вместо_цельсия", 7), False))
                _source.LoadData()
            End If
            Return _source
        End Get
    End Property

    Public Shared Function SystemInformation() As Control()
        Return New Control() {New SystemInfoView(), New AboutForm2()}
    End Function

    ' A SMART panel per disk, then the details of the first disk with its chart.
    Public Shared Function DiskHealth() As Control()
        Dim reader As New HDDObserver.Implementation.SmartReader()
        Dim panels As New List(Of Control)()
        For device As Integer = 0 To reader.DeviceCount - 1
            panels.Add(New SmartAttributesPanel(reader, device))
        Next
        panels.Add(New DetailsPanel(Source))
        Return panels.ToArray()
    End Function

    ' The sensor groups, then an observation panel per observation of the source.
    Public Shared Function Sensors() As Control
        Dim page As New SourceStackPanel(Source)
        Dim panels As New List(Of CollapsiblePanel)(page.Panels)
        For index As Integer = 0 To Source.ObservationCount - 1
            panels.Add(New ObservationEditor(Source, index))
        Next
        If panels.Count > 1 Then page.SetItems(panels.ToArray())
        Return page
    End Function
End Class
