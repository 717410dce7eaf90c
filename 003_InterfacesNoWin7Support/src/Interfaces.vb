Public Interface IStartable
    Sub Start()
End Interface

Public Interface ISettingItem
    ReadOnly Property Key() As String
    ReadOnly Property Value() As String
    Sub Apply()
    Sub Revert()
End Interface

' A panel that shows the main window's reminders (ReminderPanel).
Public Interface IAlertPanel
End Interface
