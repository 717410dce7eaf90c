''' <summary>
''' Event-argument classes, each a set of public fields filled once by its constructor, that
''' DefragMonitor uses to pass defragmentation messages, status and analysis snapshots, cluster
''' moves and cluster ranges to draw on to its event subscribers.
''' </summary>
Public Class ClearScreenEventArgs
    Inherits EventArgs

    Public [Message] As String

    Public Sub New(ByVal M As String)
        Message = M
    End Sub

End Class

Public Class ShowStatusEventArgs
    Inherits EventArgs

    Public Data As HDDObserver.Implementation.DF.DefragData

    Public Sub New(ByVal D As HDDObserver.Implementation.DF.DefragData)
        [Data] = D
    End Sub
End Class

Public Class ShowDebugEventArgs
    Inherits EventArgs

    Public Item As HDDObserver.Implementation.DF.DefragItem
    Public [Level] As Integer
    Public [Message] As String

    Public Sub New(ByVal Level As Integer, ByVal Item As HDDObserver.Implementation.DF.DefragItem, ByVal M As String)
        Me.[Level] = Level
        Me.Item = Item
        [Message] = M
    End Sub
End Class

Public Class ShowMoveEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Clusters is how many clusters were moved, and FromLocation and ToLocation are the source and
    ''' target positions exactly as the base class reports them.
    ''' </summary>
    Public Clusters As ULong
    Public FromLocation As ULong
    Public ToLocation As ULong

    Public Sub New(ByVal clusters As ULong, ByVal fromLocation As ULong, ByVal toLocation As ULong)
        Me.Clusters = clusters
        Me.FromLocation = fromLocation
        Me.ToLocation = toLocation
    End Sub
End Class

Public Class DrawClusterEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Holds the Integer colour code that DefragMonitor.OnDrawCluster receives, cast to the
    ''' Alignment type.
    ''' </summary>
    Public Color As Alignment
    Public ClusterEnd As ULong
    Public ClusterStart As ULong

    Public Sub New(ByVal clusterStart As ULong, ByVal clusterEnd As ULong, ByVal Color As Alignment)
        Me.ClusterStart = clusterStart
        Me.ClusterEnd = clusterEnd
        Me.Color = Color
    End Sub
End Class

Public Class ShowAnalyzeEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Data can differ from DefragMonitor.CurrentData, which keeps the first analysis snapshot of a
    ''' run until a status update replaces it.
    ''' </summary>
    Public Data As HDDObserver.Implementation.DF.DefragData
    Public Item As HDDObserver.Implementation.DF.DefragItem

    Public Sub New(ByVal Data As HDDObserver.Implementation.DF.DefragData, ByVal Item As HDDObserver.Implementation.DF.DefragItem)
        Me.Data = Data
        Me.Item = Item
    End Sub
End Class
