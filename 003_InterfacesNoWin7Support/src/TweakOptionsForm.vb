''' <summary>
''' Shows a TweakSource through DC and sets the button and caption text from Localizator.SG.Tr when
''' the form is constructed.
''' </summary>
Public Class TweakOptionsForm

    Public Sub New()
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Me.DC.SelectTweaker = New TweakSource()

        Me.ApplyLocalization()
    End Sub

    Public Sub ApplyLocalization()
        SimpleButton1.Text = Localizator.SG.Tr("2", 1269)
        Me.Text = Localizator.SG.Tr("2", 1270)
    End Sub
    Private Sub SimpleButton1_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub

End Class
