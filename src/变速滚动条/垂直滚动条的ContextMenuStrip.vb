''' <summary>
''' Dispatches clicks on its menu items to the matching popup methods of the assigned 垂直滚动条. Until
''' 我是哪个垂直滚动条右键菜单 is set, clicks do nothing.
''' </summary>
Public Class 垂直滚动条的ContextMenuStrip

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private whichScrollbar As 垂直滚动条 = Nothing
    Public Property 我是哪个垂直滚动条右键菜单() As 垂直滚动条
        Get
            Return Me.whichScrollbar
        End Get
        Set(ByVal value As 垂直滚动条)
            Me.whichScrollbar = value
        End Set
    End Property

    ''' <summary>
    ''' Each menu field is compared with the clicked item. Items that match none of them are
    ''' ignored.
    ''' </summary>
    Private Sub 垂直滚动条的ContextMenuStrip_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Me.ItemClicked

        If Me.whichScrollbar Is Nothing Then
            Exit Sub
        End If

        If e.ClickedItem.Equals(Me.scrollTo) Then
            ' The bar's MouseDownAt.Y is the point that was clicked to open the menu, so the
            ' scroll goes there rather than to the menu item's position.
            Me.whichScrollbar.滚动至此OfPopupMenuItem(Me.whichScrollbar.MouseDownAt.Y)
        ElseIf e.ClickedItem.Equals(Me.scrollToTop) Then
            Me.whichScrollbar.顶部OfPopupMenuItem()
        ElseIf e.ClickedItem.Equals(Me.scrollToBottom) Then
            Me.whichScrollbar.底部OfPopupMenuItem()
        ElseIf e.ClickedItem.Equals(Me.pageUp) Then
            Me.whichScrollbar.向上翻页OfPopupMenuItem()
        ElseIf e.ClickedItem.Equals(Me.pageDown) Then
            Me.whichScrollbar.向下翻页OfPopupMenuItem()
        ElseIf e.ClickedItem.Equals(Me.scrollUp) Then
            Me.whichScrollbar.向上滚动OfPopupMenuItem()
        ElseIf e.ClickedItem.Equals(Me.scrollDown) Then
            Me.whichScrollbar.向下滚动OfPopupMenuItem()
        End If

    End Sub

End Class
