' Base of the program's dialogs: a form whose content sits in one body panel. The dialogs name that panel
' Panel1, Panel2, m_Body or ContentPanel.
Public Class BaseForm
    Inherits Form

    Private ReadOnly _body As Panel

    Public Sub New()
        _body = New Panel() With {.Dock = DockStyle.Fill, .BackColor = Theme.__n4e07408562bedb8b60ce05c1, .ForeColor = Theme.__n4b227777d4dd1fc61c6f884f}
        Controls.Add(_body)
        BackColor = Theme.__n4e07408562bedb8b60ce05c1
        ShowIcon = False
    End Sub

    Protected ReadOnly Property Panel1 As Panel
        Get
            Return _body
        End Get
    End Property

    Protected ReadOnly Property Panel2 As Panel
        Get
            Return _body
        End Get
    End Property

    Protected ReadOnly Property m_Body As Panel
        Get
            Return _body
        End Get
    End Property

    Protected ReadOnly Property ContentPanel As Panel
        Get
            Return _body
        End Get
    End Property
End Class
