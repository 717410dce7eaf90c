Friend Class ShellNotifier

#Region "Enums"

    Public Enum ShellChangeEvent As UInteger
        AllEvents = &H7FFFFFFFUI
        AssociationChanged = &H8000000UI
        ExtendedEvent = &H800UI
        ItemRenamed = &H2UI
        ItemDeleted = &H4UI
        CombinedEvents = &H2381FUI
        FolderRenamed = &H100UI
        FolderCreated = &H10000UI
        ItemAttributesChanged = &H80UI
        DriveAdded = &H4000000UI
        ImageChanged = &H40000UI
        AllItemChanges = &HC0581E0UI
        InterruptFlag = &H80000000UI
        ItemAccessed = &H20UI
        ItemOpened = &H40UI
        ItemModified = &H8UI
        LinkChanged = &H200UI
        FolderUpdated = &H400UI
        ItemsReordered = &H20000UI
        ItemCreated = &H1UI
        ItemUpdated = &H10UI
        DriveRemoved = &H4000UI
        NetworkShareAdded = &H1000UI
        NetworkShareRemoved = &H8000UI
        DriveMediaChanged = &H2000UI
    End Enum

    Public Enum ShellChangeFlags As UInteger
        CombinedFlags = &H3UI
        IdListFlag = &H1000UI
        PathFlag = &H2000UI
        NoneFlag = &H0UI
        FirstFlag = &H1UI
        PathAndIdFlag = &H5UI
        SecondFlag = &H2UI
        SixthFlag = &H6UI
        AllFlags = &HFFUI
    End Enum

#End Region

#Region "Declaration of Win32 functions / objects"

    <System.Runtime.InteropServices.DllImport("shell32.dll", EntryPoint:="SHChangeNotify", CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
    Public Shared Sub SHChangeNotify(ByVal wEventId As UInteger, ByVal uFlags As UInteger, ByVal dwItem1 As IntPtr, ByVal dwItem2 As IntPtr)
    End Sub

#End Region
    Public Shared Sub NotifyAssociationChanged()
        Shell32.SHChangeNotify(ShellChangeEvent.AssociationChanged, ShellChangeFlags.NoneFlag, IntPtr.Zero, IntPtr.Zero)
    End Sub

End Class
