' Builds the tweak controls for each kind of tweaker. Each function assigns the tweaker through
' the control's property inside an object initializer, so the control loads its display while it
' is being created. Batch functions return an array of buttons in input order.
Imports Interfaces

Public Module TweakControlFactory
    Public Function CreateBooleanControl(tweaker As IBooleanTweaker) As Control
        ' The initializer assigns Tweaker right after construction, which triggers the display
        ' load.
        Return New BooleanTweakCheckBox With {.Tweaker = tweaker}
    End Function

    Public Function CreateBooleanControlChecked(tweaker As IBooleanTweaker, inBackground As Boolean) As Control
        Dim cb As New BooleanTweakCheckBox With {.Tweaker = tweaker}
        cb.RunInBackground = inBackground
        Return cb
    End Function

    Public Function CreateFolderControl(tweaker As IFolderTweaker) As Control
        Return New FolderBrowseControl With {.Tweaker = tweaker}
    End Function

    Public Function CreateIntervalControl(tweaker As IIntervalSelecter) As Control
        ' The Interval setter creates one check box per step, so the boxes exist before the
        ' control is returned.
        Return New IntervalSelectorControl With {.Interval = tweaker}
    End Function

    Public Function CreateIntervalControlWithHeight(tweaker As IIntervalSelecter, height As Integer) As Control
        ' Height and Width are assigned after Interval, once the boxes already exist.
        Return New IntervalSelectorControl With {.Interval = tweaker, .Height = height}
    End Function

    Public Function CreateIntervalControlWithSize(tweaker As IIntervalSelecter, height As Integer, width As Integer) As Control
        Return New IntervalSelectorControl With {.Interval = tweaker, .Height = height, .Width = width}
    End Function

    ''' <summary>
    ''' The width overrides the 220 set in the button's constructor; it defaults to 200.
    ''' </summary>
    Public Function CreateLauncherButton(tweaker As IProgramsLauncher, Optional width As Integer = 200) As Control
        Dim button As New ProgramsLauncherButton With {.Launcher = tweaker}
        button.Width = width
        Return button
    End Function

    Public Function CreateSelectControl(tweaker As ISelectTweaker) As Control
        Return New SelectTweakerControl With {.SelectTweaker = tweaker}
    End Function

    Public Function CreateSelectControlSized(tweaker As ISelectTweaker, i As Integer) As Control
        Return New SelectTweakerControl With {.SelectTweaker = tweaker}
    End Function

    Public Function CreateLauncherButtons(tweakers() As IProgramsLauncherIcon) As Control()
        ' The result has the same length and order as the input; an empty input gives an empty
        ' array.
        Dim cs(tweakers.Length - 1) As Control
        For i As Integer = 0 To tweakers.Length - 1
            ' Each icon launcher is cast to IProgramsLauncher and gets a button at the default
            ' width of 200.
            cs(i) = TweakControlFactory.CreateLauncherButton(CType(tweakers(i), IProgramsLauncher))
        Next
        Return cs
    End Function

    Public Function CreateLauncherButtonsFromItems(tweakers() As LauncherFactory) As Control()
        Dim cs(tweakers.Length - 1) As Control
        For i As Integer = 0 To tweakers.Length - 1
            ' Each item must convert to IProgramsLauncher; CType throws InvalidCastException
            ' otherwise.
            cs(i) = TweakControlFactory.CreateLauncherButton(CType(tweakers(i), IProgramsLauncher))
        Next
        Return cs
    End Function

End Module
