Public Class TweaksPage2
    Inherits ControlGroup
    Sub New()
        MyBase.New(Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1850), New Control() {
                TweakControlFactory.CreateBooleanControl(New BooleanTweakOne),
                TweakControlFactory.CreateBooleanControl(New BooleanTweakTwo),
                TweakControlFactory.CreateBooleanControl(New BooleanTweakThree),
                TweakControlFactory.CreateSelectControl(New SelectTweakOne),
                TweakControlFactory.CreateSelectControl(New SelectTweakTwo)
                          }
               )
    End Sub
End Class
