' A screen that the main window loads when it is first shown (ItemStackPanel.Load calls Load on its panels).
' The screens implement it under several names: Load = ShowRebuildPrompt = RefreshAsync, ApplyLocalization = UpdateCaptions, IsBusy = a.
Public Interface IListHost
    Property IsBusy As Boolean
    Sub Load()
    Sub ApplyLocalization()
End Interface
