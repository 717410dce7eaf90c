' Dialog form that takes its OK, Cancel and title texts from Localizator once its controls are
' built; Cancel closes it.
Imports DevExpress.XtraEditors

Public Partial Class InputDialog
    Public Sub New()
        InitializeComponent()
        InitUIText()
    End Sub

    Private Sub InitUIText()
        Btn_Ok.Text = Localizator.SG.Tr("3093", 1269)
        Btn_Cancel.Text = Localizator.SG.Tr("3091", 1016)
        Text = Localizator.SG.Tr("3093", 1563)
    End Sub


    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

End Class
