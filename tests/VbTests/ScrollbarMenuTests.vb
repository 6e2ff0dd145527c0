''' <summary>
''' The right-click menus that HorzScrollbar and VertScrollbar build and link to themselves.
''' </summary>
Public Class ScrollbarMenuTests
    <Fact>
    Public Sub HorzMenuItemsScroll()
        Dim bar As New 变速滚动条.HorzScrollbar()
        Raise(bar, "OnMouseDown", Mouse(70, 5, MouseButtons.Right))
        Assert.Equal(Reached, ValuesAfter(bar.右键菜单, Function() bar.第几列,
            "scrollTo", "pageLeft", "pageRight", "scrollRight", "scrollLeft", "scrollToRight", "scrollToLeft"))
    End Sub

    <Fact>
    Public Sub VertMenuItemsScroll()
        Dim bar As New 变速滚动条.VertScrollbar()
        Raise(bar, "OnMouseDown", Mouse(5, 64, MouseButtons.Right))
        Assert.Equal(Reached, ValuesAfter(bar.右键菜单, Function() bar.第几行,
            "scrollTo", "pageUp", "pageDown", "scrollDown", "scrollUp", "scrollToBottom", "scrollToTop"))
    End Sub

    ''' <summary>
    ''' From the press at column/row 41 of 82 with 19 showing: to the press, a page back and
    ''' forth, one on and back, then both ends.
    ''' </summary>
    Private Const Reached As String = "41 22 41 42 41 82 0"

    ''' <summary>Clicks each item in turn and lists the scrollbar's value after each.</summary>
    Private Shared Function ValuesAfter(ByVal menu As ContextMenuStrip, ByVal value As Func(Of Integer), ByVal ParamArray items() As String) As String
        Return String.Join(" ", items.Select(Function(item)
                                                 ClickItem(menu, item)
                                                 Return value()
                                             End Function))
    End Function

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
