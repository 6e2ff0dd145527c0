''' <summary>
''' A popup menu that forwards each clicked item to the matching popup method of one horizontal
''' scrollbar. The scrollbar is set through 我是哪个水平滚动条右键菜单, and clicks are ignored until it is set.
''' Items are matched by reference, and any other item does nothing.
''' </summary>
Public Class 水平滚动条的ContextMenuStrip

    Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub



    Dim whichScrollbar As 变速滚动条.水平滚动条 = Nothing
    Public Property 我是哪个水平滚动条右键菜单() As 变速滚动条.水平滚动条
        Set(ByVal value As 变速滚动条.水平滚动条)
            whichScrollbar = value
        End Set
        Get
            Return whichScrollbar
        End Get
    End Property

    '菜单所有项被点击，就都是点击到scrollbar的位置了
    Private Sub 水平滚动条的ContextMenuStrip_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Me.ItemClicked
        If whichScrollbar Is Nothing Then
            Exit Sub
        End If
        If e.ClickedItem.Equals(scrollTo) Then
            ' Scrolling to here uses the X of the scrollbar's MouseDownAt point as the target
            ' thumb Left.
            whichScrollbar.滚动至此OfPopupMenuItem(whichScrollbar.MouseDownAt.X)

        ElseIf e.ClickedItem.Equals(scrollToLeft) Then
            whichScrollbar.左边缘OfPopupMenuItem()

        ElseIf e.ClickedItem.Equals(scrollToRight) Then
            whichScrollbar.右边缘OfPopupMenuItem()

        ElseIf e.ClickedItem.Equals(pageLeft) Then
            whichScrollbar.向左翻页OfPopupMenuItem()

        ElseIf e.ClickedItem.Equals(pageRight) Then
            whichScrollbar.向右翻页OfPopupMenuItem()

        ElseIf e.ClickedItem.Equals(scrollLeft) Then
            whichScrollbar.向左滚动OfPopupMenuItem()

        ElseIf e.ClickedItem.Equals(scrollRight) Then
            whichScrollbar.向右滚动OfPopupMenuItem()

        End If
    End Sub
End Class
