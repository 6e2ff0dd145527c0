''' <summary>
''' Tracks a two-state flag and keeps the button face in step with it. Each click flips 还原状态, and
''' its setter stores the flag, then sets FaceText to "2" when true or "1" when false.
''' </summary>
Public Class 最大化按钮
    ''' <summary>
    ''' true:最大状态
    ''' false:正常状态
    ''' </summary>
    Private restoreState As Boolean = False
    Public Property 还原状态() As Boolean
        Get
            Return restoreState
        End Get
        Set(ByVal value As Boolean)
            restoreState = value
            If restoreState Then FaceText = "2" Else FaceText = "1"
        End Set
    End Property
    ''' <summary>
    ''' 最大化按钮事件处理
    ''' </summary>
    Private Sub 最大化按钮_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        '发生最大化/还原按钮事件
        Me.还原状态 = Not Me.还原状态
    End Sub

End Class
