' Supplies an ISelectTweaker with a localized title, no description and three BooleanSetting
' entries, whose default values are False, True and False. Title calls Localizator.SG.Tr on every
' read, but the entry texts are fixed when the instance is created.
Imports Interfaces

Friend Class TweakSource
    Implements ISelectTweaker
    Public ReadOnly Property Title As String Implements ISelectTweaker.Name
        Get
            Return Localizator.SG.Tr("2", 1268)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements ISelectTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Built once per TweakSource instance from three BooleanSetting objects passed to
    ''' BooleanSetting.Choices, each constructed from two Localizator.SG.Tr strings and a Boolean.
    ''' </summary>
    Private m_List As IBooleanTweaker() = BooleanSetting.Choices(New BooleanSetting(Localizator.SG.Tr("19", 1262), Localizator.SG.Tr("19", 1263), False), _
                                           New BooleanSetting(Localizator.SG.Tr("18", 1264), Localizator.SG.Tr("18", 1265), True), _
                                           New BooleanSetting(Localizator.SG.Tr("23", 1266), Localizator.SG.Tr("21", 1267), False))

    Public ReadOnly Property Tweakers As IBooleanTweaker() Implements ISelectTweaker.Values
        Get
            Return m_List
        End Get
    End Property

End Class
