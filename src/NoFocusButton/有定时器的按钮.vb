' A button that, when 使用定时器 is on, runs a timer while the left mouse button is held and raises
' OnTimer on each tick. Dragging the cursor farther from the press point shortens the tick
' interval. MouseDown saves the screen position and starts the timer, MouseMove recomputes the
' interval from the distance, and MouseUp or Stop定时器 stops it. The speed field carries the base
' interval between these handlers.
Imports System.Math
Public Class 有定时器的按钮
    Inherits AIPGroup.AIProgramming
    Private speed As Integer = 300
    Private addSpeed As Integer '加速度
    '构造函数
    Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        speed = Timer.Interval
        ' Each pixel of drag distance takes this many milliseconds off the interval; the property
        ' sets it only as a Byte, 0 to 255.
        addSpeed = 3
        useTimer = False
    End Sub
    Public Property 加速度 As Byte
        Get
            Return addSpeed
        End Get
        Set(value As Byte)
            addSpeed = value
        End Set
    End Property
#Region "用定时器实现长按"
    Public MousePositionOfMouseDown As Point '鼠标按下处的坐标
    Private useTimer As Boolean
    Public Property 使用定时器() As Boolean
        Get
            Return useTimer
        End Get
        Set(ByVal value As Boolean)
            useTimer = value
        End Set
    End Property

    Private Sub 有定时器的按钮_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' This is the screen-coordinate MousePosition, matching the one MouseMove reads, so
            ' the distance does not depend on where the control sits.
            MousePositionOfMouseDown = MousePosition
            If useTimer Then
                ' Saves the interval in effect at press time so Stop定时器 can put it back after
                ' MouseMove changes it.
                speed = Timer.Interval
                Timer.Enabled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' 拖动在4范围内
    ''' </summary>
    Private Function 拖动失误(ByVal p1 As Point, ByVal p2 As Point) As Boolean
        拖动失误 = False
        ' Offsets under 4 pixels on both axes count as no drag, so a slight jitter leaves the
        ' interval unchanged.
        If Abs(p2.X - p1.X) < 4 AndAlso Abs(p2.Y - p1.Y) < 4 Then
            Return True
        End If
    End Function
    Private Sub 有定时器的按钮_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove

        If useTimer And e.Button = Windows.Forms.MouseButtons.Left Then
            If Not 拖动失误(MousePositionOfMouseDown, MousePosition) Then
                Dim ms As Integer
                Dim 距离 As Integer
                距离 = Round(LenBetween(MousePositionOfMouseDown, MousePosition))

                ' With speed 300 and addSpeed 3, a 50-pixel drag gives 150 ms; 100 pixels gives 0,
                ' which is clamped to 1 because a Timer needs a positive interval.
                ms = speed - 距离 * addSpeed
                If ms < 1 Then ms = 1

                Timer.Interval = ms
            End If
        End If

    End Sub
    Private Sub 有定时器的按钮_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        If useTimer And e.Button = Windows.Forms.MouseButtons.Left Then
            Stop定时器()
        End If

    End Sub
    Public Sub Stop定时器()
        Timer.Enabled = False
        Timer.Interval = speed

    End Sub
#End Region

    Shared Function sqr(ByVal i As Double) As Double
        sqr = i ^ 2
    End Function

    ''' <summary>
    ''' 两点间的距离
    ''' </summary>
    ''' <param name="p1">按下处的点</param>
    ''' <param name="p2">mouseMove点</param>
    ''' <returns>两点间的距离</returns>
    Shared Function LenBetween(ByVal p1 As Point, ByVal p2 As Point) As Double
        ' Each branch yields the same Euclidean distance as the general formula; the zero-point
        ' and shared-axis cases only take shorter paths.
        If (p1.X = 0 And p1.Y = 0) Or (p2.X = 0 And p2.Y = 0) Then
            If (p1.X = 0 And p1.Y = 0) Then
                LenBetween = Math.Sqrt(sqr(p2.X) + sqr(p2.Y))
            End If
            If (p2.X = 0 And p2.Y = 0) Then
                LenBetween = Math.Sqrt(sqr(p1.X) + sqr(p1.Y))
            End If
        ElseIf (p1.X = p2.X Or p1.Y = p2.Y) Then
            If p1.X = p2.X Then
                LenBetween = Math.Abs(p2.Y - p1.Y)
            End If
            If p1.Y = p2.Y Then
                LenBetween = Math.Abs(p2.X - p1.X)
            End If
        Else
            LenBetween = Math.Sqrt(sqr(p2.X - p1.X) + sqr(p2.Y - p1.Y))
        End If

    End Function

#Region "定时器Timer的处理"
    Public Event OnTimer(ByVal sender As Object)
    ''' <summary>
    ''' Derived classes can override this to change what a tick does instead of raising OnTimer.
    ''' </summary>
    Public Overridable Sub doTimer()
        RaiseEvent OnTimer(Me)
    End Sub

    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick
        doTimer()
    End Sub


#End Region
End Class
