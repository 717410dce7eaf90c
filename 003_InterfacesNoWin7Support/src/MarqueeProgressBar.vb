' Draws a bordered bar with a theme-dependent image that slides from left to right, redrawn from a
' background thread. Start sets the running flag and launches Animate, which moves the shared
' m_Pos and asks the UI thread to repaint about every 10 ms. OnPaint then draws the border, an
' optional percent label and the image centred on m_Pos. ProgressPercent stores the percent as a
' pixel width, which OnPaint turns back into text.
Imports System.Threading

Public Class MarqueeProgressBar
    Inherits UserControl
    Private Const StepLength As Integer = 3
    Private Const Animated As Boolean = True

    Private m_Pos As Integer
    Private m_Thread As Thread
    Private m_Running As Boolean

    Private ReadOnly _HideDeterminate As Boolean
    Private _DeterminateThresold As Integer
    Private ReadOnly m_Image As Image
    Private ReadOnly m_FrameWidth As Integer = 50 'ширина кадра анимации в пикселях
    Private ReadOnly m_Lock As New Object()

    Public Sub New()
        InitializeComponent()
        Dim imageName As String
        If Theme.IsDark Then imageName = "Greeting-2.png" Else imageName = "Greeting.png"
        m_Image = ImageLoader.GetImage(imageName)
        If m_Image IsNot Nothing Then
            ' The clone gives the control its own copy of the image, and the frame width follows
            ' the image; without an image the 50-pixel default stays.
            m_Image = DirectCast(m_Image.Clone(), Image)
            m_FrameWidth = m_Image.Width
        End If

        Me._HideDeterminate = False
    End Sub

    Public Sub Start()
        Me.m_Thread = New Thread(AddressOf Me.Animate) With {
            .Priority = ThreadPriority.Highest,
            .Name = "Loader"
        }
        Me.m_Running = True
        Me.m_Thread.Start()
    End Sub

    Public WriteOnly Property ProgressPercent() As Integer
        Set(value As Integer)
            ' Stored in pixels: 40 percent on a 250-pixel bar gives 100, which OnPaint shows as
            ' 100 * 100 / 250 = "40%"; zero draws no label at all.
            Me._DeterminateThresold = value * Me.Width \ 100
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        SyncLock m_Lock
            MyBase.OnPaint(e)
            Dim graphics = e.Graphics
            Dim pen = New Pen(Theme.FormControlsBorder)
            Dim rectangle = New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
            graphics.DrawRectangle(pen, rectangle)

            Dim pen2 = New Pen(Theme.ProgressBorder)

            If Me._DeterminateThresold > 0 Then
                graphics.DrawString(CStr(CInt(CDbl(Me._DeterminateThresold) * 100 / Me.Width)) & "%", Me.Font,
                                    pen2.Brush, Me.Width \ 2 - 10, 1)
            End If

            If m_Image Is Nothing Then
                Return
            End If
            Dim num = Me.Width * m_Pos \ Me.Width
            graphics.DrawImage(m_Image, num - m_FrameWidth \ 2, 1)
        End SyncLock
    End Sub

    Private Sub Animate()
        Dim tick As MethodInvoker = Nothing
        If Me.DesignMode Then
            Return
        End If
        Dim imgwidth As Integer = If(m_Image Is Nothing, m_FrameWidth, m_Image.Width)

        While Me.m_Running AndAlso Not Me.IsDisposed
            If Not Me._HideDeterminate Then
                m_Pos += 3
                ' Wraps once the image has fully left the right edge: with Width 200 and a
                ' 50-pixel image, passing 250 resets to -50, which is drawn from -75 to -25 and so
                ' stays off-screen.
                If m_Pos > Me.Width + imgwidth Then
                    m_Pos = -imgwidth
                End If
            ElseIf m_Pos < Me._DeterminateThresold Then
                Me.m_Pos += 1
            End If

            Try
                If Not Me.IsDisposed AndAlso Me.IsHandleCreated Then
                    If Not Me.m_Running Then
                        Return
                    End If
                    If tick Is Nothing Then
                        tick = AddressOf Me.RefreshFrame
                    End If
                    ' Invoke blocks until the UI thread has repainted; any exception here, such as
                    ' a handle destroyed mid-call, ends the animation thread.
                    Me.Invoke(tick)
                End If
            Catch
                Return
            End Try
            Thread.Sleep(10)
        End While
    End Sub

    Private Sub RefreshFrame()
        If Not Me.m_Running Then
            Return
        End If
        Me.Refresh()
    End Sub
End Class
