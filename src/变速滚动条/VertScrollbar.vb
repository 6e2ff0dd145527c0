''' <summary>
''' A vertical scrollbar that makes itself its context menu's owner.
''' </summary>
Public Class VertScrollbar
    Inherits 垂直滚动条

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        右键菜单.我是哪个垂直滚动条右键菜单 = Me

    End Sub

End Class
