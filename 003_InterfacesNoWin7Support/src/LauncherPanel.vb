' A collapsible panel holding two tool buttons. The constructor sets colours and gives the memory
' optimizer button a ProgramLauncher built from a quoted command line. It builds the system
' information launcher for taskmgr.exe through LauncherFactory.a and hides that button if the call
' throws. It then applies the localized text, and ApplyLocalizedText is public, so it can be
' called again later.
Imports System.Windows.Forms

Imports Tweaks
Imports Utils
Imports Localizator

Imports DevExpress.XtraEditors

Partial Public Class LauncherPanel
    Inherits CollapsiblePanel

#Region "Constructors"
    Public Sub New()
        InitializeComponent()
        Me.BackColor = Color.Transparent
        lblIntroduction.ForeColor = Theme.__n4b227777d4dd1fc61c6f884f
        _cmdSystemInformation.ForeColor = Theme.v
        _cmdMemoryOptimizer.ForeColor = Theme.v
        ' A doubled quote inside a VB string is a literal quote, so arguments X and Y produce "X"
        ' "-Y".
        _cmdMemoryOptimizer.Launcher = New ProgramLauncher(String.Format("""{0}"" ""-{1}""", "", ""))

        Try
            ' Environment.SystemDirectory has no trailing backslash, so the concatenation adds
            ' one. For example, it gives C:\Windows\system32\taskmgr.exe.
            _cmdSystemInformation.Launcher = LauncherFactory.a(String.Concat(Environment.SystemDirectory, "\taskmgr.exe"), Localizator.SG.Tr("WinTweaker_SystemView.Menu.SystemInformation", 1375), "", Localizator.SG.Tr("WinTweaker_SystemView.SystemInformation.VersionInformation", 1376), False)
        Catch
            _cmdSystemInformation.Visible = False
        End Try

        ApplyLocalizedText()
    End Sub

    Public Sub ApplyLocalizedText()
        _headerLabel.Text = Localizator.SG.Tr(Localizator.SG.Tr("", 1377), 1377)
        lblIntroduction.Text = String.Concat(Localizator.SG.Tr("WinTweaker_OptionsPanel_ToolsLauncher.IntroductoryLabelLine1", 1378), Localizator.SG.Tr("WinTweaker_OptionsPanel_ToolsLauncher.IntroductoryLabelLine2", 1379))
        _cmdSystemInformation.Text = Localizator.SG.Tr("WinTweaker_SystemView.Menu.SystemInformation", 1375)
        MyBase.c = Localizator.SG.Tr(Localizator.SG.Tr("", 1377), 1377)
    End Sub

#End Region


End Class
