' Stops the animation that Start began (WaitDialog calls it when its job ends).
Partial Class MarqueeProgressBar
    Public Sub Abort()
        Me.m_Running = False
    End Sub
End Class
