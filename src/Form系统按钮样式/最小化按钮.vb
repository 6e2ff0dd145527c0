''' <summary>
''' Each click flips 还原状态 through its property, so the setter runs every time. It stores the flag
''' and sets FaceText to "2" when true or "0" when false.
''' </summary>
Public Class 最小化按钮
    ''' <summary>
    ''' true:最小化状态
    ''' false:正常状态
    ''' </summary>
    Private restoreState As Boolean = False
    Public Property 还原状态() As Boolean
        Get
            Return restoreState
        End Get
        Set(ByVal value As Boolean)
            restoreState = value
            If restoreState Then FaceText = "2" Else FaceText = "0"
        End Set
    End Property
    Private Sub 最小化按钮_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        Me.还原状态 = Not Me.还原状态
    End Sub
End Class
