''' <summary>
''' The host's part: one form holding the library's controls, and a label that shows the last
''' scroll of either scrollbar.
''' </summary>
Public Class ExampleForm
    Inherits Form

    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach to each bar's 滚动Event.
    ''' </summary>
    Private WithEvents horz As New 变速滚动条.HorzScrollbar()
    Private WithEvents vert As New 变速滚动条.VertScrollbar()
    Private lastScroll As New Label()

    Public Sub New()
        Text = "Controls"
        ClientSize = New Size(320, 220)
        horz.Bounds = New Rectangle(10, 180, 260, 16)
        horz.列数 = 40
        horz.显示几列 = 10
        vert.Bounds = New Rectangle(290, 10, 16, 200)
        vert.行数 = 30
        vert.显示几行 = 6
        Dim button As New NoFocusButton.BaseBtn()
        button.Bounds = New Rectangle(10, 10, 100, 30)
        button.FaceText = "BaseBtn"
        ' Setting CornerRadius rebuilds the button's rounded region from its current size, and
        ' later resizes rebuild it again through BaseBtn's Resize handler.
        button.CornerRadius = 6
        Dim maximize As New Form系统按钮样式.最大化按钮()
        maximize.Location = New Point(130, 10)
        Dim minimize As New Form系统按钮样式.最小化按钮()
        minimize.Location = New Point(150, 10)
        Dim sizer As New Form系统按钮样式.控件右下角缩放器()
        sizer.Location = New Point(270, 200)
        lastScroll.Bounds = New Rectangle(10, 60, 260, 20)
        lastScroll.Text = "Scroll a bar"
        ' The form's Controls collection owns the controls added here and disposes them with the
        ' form.
        Controls.AddRange(New Control() {horz, vert, button, maximize, minimize, sizer, lastScroll})
    End Sub

    Private Sub horz_滚动Event(ByVal sender As Object, ByVal old第几列 As Integer, ByVal new第几列 As Integer) Handles horz.滚动Event
        ' The label keeps only the latest scroll from either bar and shows the two values passed
        ' with the event.
        lastScroll.Text = "HorzScrollbar: " & old第几列 & " -> " & new第几列
    End Sub

    Private Sub vert_滚动Event(ByVal sender As Object, ByVal old第几行 As Integer, ByVal new第几行 As Integer) Handles vert.滚动Event
        lastScroll.Text = "VertScrollbar: " & old第几行 & " -> " & new第几行
    End Sub
End Class
