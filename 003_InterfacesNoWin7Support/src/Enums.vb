''' <summary>
''' Four integer enums of codes: entry kinds with None2 as -1, access flags numbered 0 to 15, layout
''' alignments, and run states from Idle to Stopped.
''' </summary>
Public Enum EntryKind As Integer
    Unknown = 0
    Folder = 1
    File = 2
    Link = 3
    Registry = 4
    None2 = -1
End Enum

<Flags>
Public Enum AccessFlags As Integer
    None = 0
    Read = 1
    Write = 2
    Execute = 3
    Hidden = 4
    Indexed = 5
    Archive = 6
    Compressed = 7
    Encrypted = 8
    Temporary = 9
    Offline = 10
    [Shared] = 11
    Locked = 12
    Cached = 13
    Exclusive = 14
    [Default] = 15
    ''' <summary>
    ''' All repeats the value 15 already given to Default.
    ''' </summary>
    All = 15
End Enum

Public Enum Alignment As Integer
    Left = 0
    Center = 1
    Right = 2
    Top = 3
    Middle = 4
    Bottom = 5
    Fill = 6
    Stretch = 7
End Enum

Public Enum RunState As Integer
    Idle = 0
    Starting = 1
    Running = 2
    Stopped = 3
End Enum
