' One item of an observation (ObservationEditor's list): its text.
Public Class ObservationItemView
    Inherits Label

    Public Sub New(ByVal item As Observation.ObservationItem)
        AutoSize = True
        Text = item.a()
    End Sub
End Class
