''' <summary>
''' Builds a settings page by handing the ControlGroup base a translated title and an array of five
''' tweak controls made by TweakControlFactory: three boolean toggles, then two selection controls.
''' </summary>
Public Class TweaksPage2
    Inherits ControlGroup
    Sub New()
        MyBase.New(Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1850), New Control() {
                TweakControlFactory.CreateBooleanControl(New UserFlagOneTweak),
                TweakControlFactory.CreateBooleanControl(New UserFlagTwoTweak),
                TweakControlFactory.CreateBooleanControl(New UserFlagThreeTweak),
                TweakControlFactory.CreateSelectControl(New VisualEffectsSelector),
                TweakControlFactory.CreateSelectControl(New ExplorerFlagSelector)
                          }
               )
    End Sub
End Class
