''' <summary>
''' The right-click menus that HorzScrollbar and VertScrollbar build and link to themselves.
''' </summary>
Public Class ScrollbarMenuTests
    <Fact>
    Public Sub HorzMenuItemsScroll()
        Dim bar As New 变速滚动条.HorzScrollbar()
        Dim menu = bar.右键菜单
        Raise(bar, "OnMouseDown", Mouse(70, 5, MouseButtons.Right))
        ClickItem(menu, "scrollTo")
        Assert.Equal(41, bar.第几列)
        ClickItem(menu, "pageLeft")
        Assert.Equal(22, bar.第几列)
        ClickItem(menu, "pageRight")
        ClickItem(menu, "scrollRight")
        Assert.Equal(42, bar.第几列)
        ClickItem(menu, "scrollLeft")
        Assert.Equal(41, bar.第几列)
        ClickItem(menu, "scrollToRight")
        Assert.Equal(82, bar.第几列)
        ClickItem(menu, "scrollToLeft")
        Assert.Equal(0, bar.第几列)
    End Sub

    <Fact>
    Public Sub VertMenuItemsScroll()
        Dim bar As New 变速滚动条.VertScrollbar()
        Dim menu = bar.右键菜单
        Raise(bar, "OnMouseDown", Mouse(5, 64, MouseButtons.Right))
        ClickItem(menu, "scrollTo")
        Assert.Equal(41, bar.第几行)
        ClickItem(menu, "pageUp")
        Assert.Equal(22, bar.第几行)
        ClickItem(menu, "pageDown")
        ClickItem(menu, "scrollDown")
        Assert.Equal(42, bar.第几行)
        ClickItem(menu, "scrollUp")
        Assert.Equal(41, bar.第几行)
        ClickItem(menu, "scrollToBottom")
        Assert.Equal(82, bar.第几行)
        ClickItem(menu, "scrollToTop")
        Assert.Equal(0, bar.第几行)
    End Sub

    <Fact>
    Public Sub MenusDoNothingBeforeTheirScrollbarIsSet()
        Dim horz As New 变速滚动条.HorzScrollbar()
        Dim vert As New 变速滚动条.VertScrollbar()
        horz.右键菜单.我是哪个水平滚动条右键菜单 = Nothing
        vert.右键菜单.我是哪个垂直滚动条右键菜单 = Nothing
        ClickItem(horz.右键菜单, "scrollToRight")
        ClickItem(vert.右键菜单, "scrollToBottom")
        Assert.Equal(0, horz.第几列)
        Assert.Equal(0, vert.第几行)
    End Sub

    Private Shared Sub ClickItem(ByVal menu As ContextMenuStrip, ByVal item As String)
        Raise(menu, "OnItemClicked", New ToolStripItemClickedEventArgs(menu.Items(item)))
    End Sub
End Class
