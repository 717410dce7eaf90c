' Builds the tweaks page as the CollapsiblePanel array that TeaForm.AddPage stacks into one
' ItemStackPanel. Each tweak object becomes a control through TweakControlFactory: on/off tweaks
' through Booleans, select and interval tweaks directly. Launchers become buttons through
' Launchers. The controls are grouped in ControlGroups, with TweaksPage2 and LauncherPanel placed
' among them. Every call to Create builds new tweak objects and controls, and creates the backup
' folder on disk.
Imports System.IO
Imports Interfaces

' The tweaks page: every on/off, select and interval tweak class of 002 and its launchers, handed to
' TweakControlFactory and shown in ControlGroups, with TweaksPage2 and LauncherPanel.
Public Module TweaksPages

    ''' <summary>
    ''' The array order is the order in which the groups appear on the page. Each ControlGroup gets
    ''' its caption, a number and its controls, in that argument order.
    ''' </summary>
    Public Function Create() As CollapsiblePanel()
        Return New CollapsiblePanel() {
            New ControlGroup("User and machine settings", 2, Booleans(
                New UserTweakA(), New UserTweakB(), New UserTweakC(), New UserTweakD(), New UserTweakE(),
                New MachineTweakA(), New MachineTweakB(), New MachineTweakC(), New MachineTweakD(), New ClassesRootTweak())),
            New ControlGroup("Services and commands", 2, Booleans(
                New CommandBooleanTweak(), New CurrentUserFlagTweak(), New LocalMachineFlagTweak(), New LocalMachineDwordFlagTweak(),
                New LocalMachineStartModeTweak(), New VistaLocalMachineModeTweak(), New VistaLocalMachineStartModeTweak())),
            New ControlGroup("Policies and flags", 2, Booleans(
                New UserPolicyFlagTweaker(), New MachineBinaryFlagTweaker(), New MachineServiceFlagTweaker(), New UserBinaryFlagTweaker(),
                New MachinePolicyFlagTweaker(), New InvertedMachineFlagTweaker(), New MachineDualFlagTweaker(), New MachineNumericFlagTweaker(),
                New UserRegistryFlagTweaker(), New FlagToggleTweak(), New PolicyToggleTweak(), New RegistryFeatureTweak(), New FlagFileTweak())),
            New ControlGroup("Explorer", 2, Booleans(
                New RegistryToggleOne(), New VistaRegistryToggle(), New RegistryToggleThree(), New RegistryToggleFour(),
                New RegistryToggleFive(), New RegistryToggleSix(),
                New FirstRegistryTweak(), New SecondRegistryTweak(), New ThirdRegistryTweak(), New FourthRegistryTweak(),
                New FifthRegistryTweak(), New SixthRegistryTweak(), New SeventhRegistryTweak(), New EighthRegistryTweak(), New NinthRegistryTweak())),
            New ControlGroup("Registry", 2, Booleans(
                New ClassesRootStringTweaker(), New CurrentUserDwordTweaker(), New FileExistsTweaker(), New ExplorerDwordTweaker(),
                New ClassesRootDefaultTweaker(), New LocalMachineDwordTweaker(), New LocalMachineFlagTweaker(),
                New RegistryToggleOne2(), New RegistryToggleTwo(), New RegistryToggleThree2(), New RegistryToggleFour2(),
                New RegistryToggleFive2(), New RegistryToggleSix2(), New RegistryToggleSeven(), New RegistryToggleEight(),
                New RegistryToggleNine(), New RegistryToggleTen(), New RegistryToggleEleven(), New RegistryToggleTwelve())),
            New ControlGroup("Options", 1, TweakControlFactory.CreateSelectControl(New CompositeSelectTweaker())),
            New ControlGroup("Intervals", 2,
                TweakControlFactory.CreateIntervalControl(New CurrentUserIntervalTweak()),
                TweakControlFactory.CreateIntervalControl(New CurrentUserTimeoutTweak()),
                TweakControlFactory.CreateIntervalControl(New LocalMachineIntervalTweak()),
                TweakControlFactory.CreateIntervalControl(New MachineIntervalSelecter()),
                TweakControlFactory.CreateIntervalControl(New UserIntervalSelecter()),
                TweakControlFactory.CreateIntervalControl(New UserDefaultIntervalSelecter())),
            New TweaksPage2(),
            New ControlGroup("Tools", 3, Launchers(
                New RegistryBackupLauncher(BackupFolder(), "reg"), New FirstFixLauncher(), New SecondFixLauncher(), New ThirdFixLauncher(),
                New RestorePointCreator(Application.ProductName),
                New FileRunLauncher(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), "exe"),
                New ExternalProgramLauncher())),
            New LauncherPanel()}
    End Function

    ''' <summary>
    ''' Array.ConvertAll keeps the argument order, so the controls appear in the order the tweaks
    ''' are listed. An empty argument list gives an empty array.
    ''' </summary>
    Private Function Booleans(ParamArray tweakers As IBooleanTweaker()) As Control()
        Return Array.ConvertAll(tweakers, Function(t) TweakControlFactory.CreateBooleanControl(t))
    End Function

    ' The buttons get room for their text: Mono draws no caption in a button shorter than the font needs.
    Private Function Launchers(ParamArray items As IProgramsLauncher()) As Control()
        ' Each launcher button is built by the factory; its height is then forced to 30 whatever
        ' height the factory gave it.
        Return Array.ConvertAll(items, Function(l)
                                           Dim button As Control = TweakControlFactory.CreateLauncherButton(l)
                                           button.Height = 30
                                           Return button
                                       End Function)
    End Function

    ' RegistryBackupLauncher puts its dated files right after this prefix: the program's backup folder.
    Private Function BackupFolder() As String
        ' Directory.CreateDirectory does nothing when the folder already exists, so repeated calls
        ' are harmless.
        Dim folder As String = Path.Combine(FlagStore.DataFolder, "Backups")
        Directory.CreateDirectory(folder)
        ' The trailing separator makes the result a folder prefix, for example
        ' DataFolder\Backups\, so the launcher's file names land inside the folder rather than
        ' being appended to its name.
        Return folder & Path.DirectorySeparatorChar
    End Function

End Module
