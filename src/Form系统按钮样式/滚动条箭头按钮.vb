''' <summary>
''' Shows one of four arrow faces and keeps clicking while held. Setting 箭头 stores the direction and
''' maps it to FaceText: up "5", down "6", left "3", right "4". A value outside these four is stored
''' but leaves FaceText unchanged. doTimer runs the base step first, then raises Click with empty
''' arguments.
''' </summary>
Public Class 滚动条箭头按钮
    Public Enum 箭头方向
        向上 = 0
        向下 = 1
        向左 = 2
        向右 = 3
    End Enum
    Private direction As 箭头方向 = 箭头方向.向上
    Public Property 箭头() As 箭头方向
        Get
            Return direction
        End Get
        Set(ByVal value As 箭头方向)
            direction = value
            If direction = 箭头方向.向上 Then
                FaceText = "5"
            ElseIf direction = 箭头方向.向下 Then
                FaceText = "6"
            ElseIf direction = 箭头方向.向左 Then
                FaceText = "3"
            ElseIf direction = 箭头方向.向右 Then
                FaceText = "4"
            End If
        End Set
    End Property
    ''' <summary>
    ''' 定时器每跳一次就是一次单击：按住箭头便一直滚动，直到松开。
    ''' </summary>
    Public Overrides Sub doTimer()
        MyBase.doTimer()
        OnClick(EventArgs.Empty)
    End Sub
End Class
