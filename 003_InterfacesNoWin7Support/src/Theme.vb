Imports System.IO

' The program's look: colours of the panels, lists and controls, and the switches the screens ask about.
' The licence switch IsServeredFullVersion is always off.
Public NotInheritable Class Theme
    Private Sub New()
    End Sub

    ' panel header: back, accent, text, fore
    Public Shared ReadOnly z As Color = Color.FromArgb(54, 78, 112)
    Public Shared ReadOnly __n5feceb66ffc86f38d952786c As Color = Color.FromArgb(86, 156, 214)
    Public Shared ReadOnly __n6b86b273ff34fce19d6b804e As Color = Color.White
    Public Shared ReadOnly __nd4735e3a265e16eee03f5971 As Color = Color.White
    ' panel back and text
    Public Shared ReadOnly __n4e07408562bedb8b60ce05c1 As Color = Color.FromArgb(245, 247, 250)
    Public Shared ReadOnly __n4b227777d4dd1fc61c6f884f As Color = Color.FromArgb(30, 30, 30)
    Public Shared ReadOnly TitleBackground As Color = Color.FromArgb(36, 52, 76)
    Public Shared ReadOnly TitleForeground As Color = Color.White
    Public Shared ReadOnly v As Color = Color.FromArgb(30, 30, 30)
    Public Shared ReadOnly w As Color = Color.FromArgb(0, 102, 204)
    Public Shared ReadOnly UncheckedColor As Color = Color.FromArgb(90, 90, 90)
    Public Shared ReadOnly CheckedColor As Color = Color.FromArgb(0, 120, 60)
    Public Shared ReadOnly HeaderColor As Color = Color.FromArgb(54, 78, 112)
    Public Shared ReadOnly NormalColor As Color = Color.FromArgb(30, 30, 30)
    Public Shared ReadOnly FormControlsText As Color = Color.FromArgb(30, 30, 30)
    Public Shared ReadOnly FormControlsBorder As Color = Color.FromArgb(160, 160, 160)
    Public Shared ReadOnly ProgressBorder As Color = Color.FromArgb(86, 156, 214)
    Public Shared ReadOnly Blue As Color = Color.FromArgb(0, 102, 204)
    Public Shared ReadOnly BackgroundForEltControls As Color = Color.FromArgb(245, 247, 250)
    Public Shared ReadOnly ListForeColor As Color = Color.FromArgb(30, 30, 30)
    Public Shared ReadOnly lvColors2 As Color = Color.White
    Public Shared ReadOnly lvFrColors2 As Color = Color.FromArgb(30, 30, 30)
    Public Shared ReadOnly g_clrMapBackground As Color = Color.White
    Public Shared ReadOnly g_clrMapGrid As Color = Color.FromArgb(220, 220, 220)

    ' Windows 7 mode (panels marked NoWin7Support are disabled in it)
    Public Shared ReadOnly s As Boolean = OsVersion.IsWindows7()
    Public Shared ReadOnly t As Boolean = False
    Public Shared ReadOnly r As Boolean = False
    Public Shared ReadOnly IsDark As Boolean = False
    Public Shared ReadOnly UseLight As Boolean = True
    Public Shared ReadOnly Traditionals As Boolean = False
    Public Shared ReadOnly ShowOsWarnings As Boolean = True
    Public Shared ReadOnly IsOemVersion As Boolean = False

    Public Shared ReadOnly Property IsServeredFullVersion As Boolean
        Get
            Return False
        End Get
    End Property

    Public Shared ReadOnly Property ProductVersion As String
        Get
            Return Application.ProductVersion
        End Get
    End Property

    ' program run by the restore-point launcher of the tweak page (not in the repository)
    Public Shared ReadOnly __n7902699be42c8a8e46fbbb45 As String = ""

    ' the program's folder for temporary files
    Public Shared ReadOnly Property __ne7f6c011776e8db7cd330b54 As String
        Get
            Return Path.Combine(FlagStore.DataFolder, "Temp")
        End Get
    End Property

    ' the remembered values that a disk-cleanup run starts afresh (TweaksPage.RunTasks)
    Public Shared ReadOnly colProfile As New ProfileValues()

    ' the folder the scan rows keep their lists in
    Public Shared Function a() As String
        Return FlagStore.DataFolder
    End Function
End Class
