' Draws the face of a scrollbar control. makeFace first calls the base version, then fills a new
' client-sized bitmap with either a two-colour texture or the background image, and returns a
' clone through returnBMP. Each texture colour or flag setter invalidates the control so the face
' is redrawn. MouseDown stores the press point in the public MouseDownAt. Paint draws the face
' itself only when the inherited auto-paint flag is off.
Imports NoFocusButton
Imports System.Drawing
Imports System.Windows.Forms
Imports 按钮背景图函数库.buttonGradientBackground

''' <summary>
''' 带有变速按钮的滚动条控件基类。
''' </summary>
''' <remarks>基本显示效果和不带定时器的有定时器的按钮几乎一样。</remarks>
Public Class BaseOfScrollbar
    Inherits NoFocusButton.有定时器的按钮
    '记录鼠标按下的位置
    Public MouseDownAt As Point

    Public Property 网纹Color1() As Color
        Get
            Return 网纹Color1Value
        End Get
        Set(ByVal value As Color)
            网纹Color1Value = value
            Me.Invalidate()
        End Set
    End Property
    Private 网纹Color1Value As Color
    Public Property 网纹Color2() As Color
        Get
            Return 网纹Color2Value
        End Get
        Set(ByVal value As Color)
            网纹Color2Value = value
            Me.Invalidate()
        End Set
    End Property
    Private 网纹Color2Value As Color

    Public Property use网纹() As Boolean
        Get
            Return use网纹Value
        End Get
        Set(ByVal value As Boolean)
            use网纹Value = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' The texture is on by default, so a new control draws the two-colour texture until use网纹 is
    ''' set to False.
    ''' </summary>
    Dim use网纹Value As Boolean = True
    Public Overrides Sub makeFace(ByRef returnBMP As Bitmap)
        MyBase.makeFace(returnBMP)
        Dim rec As Rectangle = Me.ClientRectangle
        Dim width, height As Integer
        width = rec.Width
        height = rec.Height
        ' The bitmap matches the client size, so the drawn face stretches to the whole control.
        Dim newD As New Rectangle(0, 0, width, height)
        Dim bitmap As New Bitmap(width, height)
        Dim g As Graphics = Graphics.FromImage(bitmap)

        If use网纹Value Then
            Using 网纹 As Bitmap = scrollbarBackground(width, height, 网纹Color1Value, 网纹Color2Value)
                g.DrawImage(网纹, newD)
            End Using
        Else
            ' With the texture turned off, a missing background image falls back to the same
            ' texture. Either way the bitmap is filled.
            If Me.BackgroundImage IsNot Nothing Then
                g.DrawImage(Me.BackgroundImage, newD)
            Else
                Using 网纹 As Bitmap = scrollbarBackground(width, height, 网纹Color1Value, 网纹Color2Value)
                    g.DrawImage(网纹, newD)
                End Using
            End If
        End If

        g.Dispose()
        ' A clone is handed back so the local bitmap can be disposed at once; the caller owns the
        ' clone.
        returnBMP = CType(bitmap.Clone, Bitmap)
        bitmap.Dispose()
    End Sub
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.BackgroundImage = Nothing
        网纹Color1Value = Color.White
        网纹Color2Value = Color.FromArgb(255, 206, 231)
    End Sub

    Private Shadows Sub BaseOfScrollbar_MouseDown(ByVal sender As System.Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        ' The location is in client coordinates and is overwritten on every press.
        MouseDownAt = e.Location
    End Sub

    Private Sub BaseOfScrollbar_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' When auto-painting is on, this handler leaves the face alone.
        If Not faceAutoPaintValue Then
            Me.paintFace(e.Graphics)
        End If
    End Sub
End Class
