' Collapsible panel that, once its controls are built, sets the inherited member c to a text taken
' from Localizator.
Imports DevExpress.XtraEditors
Imports SystemInformer
Imports Base

Partial Public Class OptionsPanel
    Inherits CollapsiblePanel
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitUIText()
    End Sub

    Private Sub InitUIText()
        MyBase.c = Localizator.SG.Tr("29919", 1562)
    End Sub
End Class
