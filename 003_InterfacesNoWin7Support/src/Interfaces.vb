Public Interface IStartable
    Sub Start()
End Interface

Public Interface ISettingItem
    ReadOnly Property Key() As String
    ReadOnly Property Value() As String
    Sub Apply()
    Sub Revert()
End Interface
