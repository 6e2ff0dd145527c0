' Draws and drives a horizontal scrollbar built from a decrease button, an increase button and a
' thumb, and tracks a column position 第几列 from 0 to 列数, with 显示几列 columns visible. Setting 第几列,
' 显示几列, 列数 or the minimum thumb size goes through updateOther, which lays the thumb out again from
' those values. Dragging works the other way and turns the thumb's Left back into a column.
' Clicks, the repeat timer, double clicks and the popup-menu methods all end in 滚动 or in a direct
' set of 第几列. makeFace builds the bar's bitmap from the bitmaps of its parts.
Imports NoFocusButton
Imports AIPGroup
Imports Form系统按钮样式

'''<summary>
'''滚动条 = 减按钮 + 加按钮+滑块(含番茄钟)
'''纯粹绘图类
'''其中，这个滚动条不会滚动，也就是说它想要什么样就能画成什么样，不管滚得动滚不动
'''</summary>
'''<remarks></remarks>
Public Class 水平滚动条   '变速滚动条

    Sub New()
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' The thumb, both buttons and 拖动范围 all depend on the arrow size, so the thumb bounds are
    ''' recomputed after it changes.
    ''' </summary>
    Public Sub setArrowSize(Optional ByVal i As Integer = 15)
        滑块.滚动条箭头尺寸 = i
        加.Width = i
        减.Width = i
        重置滑块Bounds()
    End Sub

    Private Sub 水平滚动条_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps each arrow button as wide as the bar is tall.
        Me.setArrowSize(Me.ClientRectangle.Height)
    End Sub

    '------------------------------------
    '  针对滑块滚动的属性
    '------------------------------------

    Dim 第几列Value As Integer = 0
    ''' <summary>
    ''' 第几列=滑块滚到这一列了，是一个滑块的位置值，可能滑块已到第一列位置，但.第几列=0.1也是0
    ''' </summary>
    ''' <value>
    ''' <para>Integer</para>
    ''' </value>
    ''' <returns>
    ''' <para>Integer</para>
    ''' </returns>
    ''' <remarks></remarks>
    Public Property 第几列() As Integer
        Get
            Return 第几列Value
        End Get
        Set(ByVal value As Integer)
            第几列Value = value

            ' Not clamped to 0..列数 and raises no 滚动Event; only the thumb is laid out again.
            updateOther()
        End Set
    End Property

    Dim 显示几列Value As Integer = 19
    Public Property 显示几列() As Integer
        Get
            Return 显示几列Value
        End Get
        Set(ByVal value As Integer)
            显示几列Value = value
            updateOther()
        End Set
    End Property

    Dim 列数Value As Integer = 82
    Public Property 列数() As Integer
        Get
            Return 列数Value
        End Get
        Set(ByVal value As Integer)
            列数Value = value

            updateOther()
        End Set
    End Property

    ''' <summary>
    ''' 为了不让滑块过于缩小，最小尺寸
    ''' </summary>
    ''' <remarks></remarks>
    Dim 滑块最小尺寸Value As Integer = 5
    Protected Friend Property 滑块最小尺寸() As Integer
        Get
            Return 滑块最小尺寸Value
        End Get
        Set(ByVal newSize As Integer)
            滑块最小尺寸Value = newSize

            updateOther()
        End Set
    End Property
    ''' <summary>
    ''' 滑块滚到新位置。
    ''' </summary>
    ''' <param name="新位置">表示滑块要滚到的位置，Left值</param>
    ''' <remarks></remarks>
    Public Sub 滑块滚动到(ByVal 新位置 As Integer)

        ' Maps a pixel Left to a column and scrolls by the difference from the thumb's current
        ' column, so bounds checks and 滚动Event come from 滚动.
        Dim 目标列数 As Integer
        '保证新位置是滑块可达到的
        '也就是说新位置所占的宽度要在最左和最右之间，不能跑出
        Dim 箭头宽度 As Integer = 滑块.滚动条箭头尺寸
        ' Positions over an arrow button are ignored rather than clamped.
        If 新位置 < 箭头宽度 Then
            Exit Sub
        End If
        Dim 最右位置 As Integer = Me.ClientRectangle.Width - 箭头宽度
        If 新位置 > 最右位置 Then
            Exit Sub
        End If
        目标列数 = Me.列数Value * ((新位置 - 箭头宽度) / (拖动范围()))

        If 目标列数 > 列数 Then
            目标列数 = 列数
        End If
        If 目标列数 < 0 Then
            目标列数 = 0
        End If

        Dim 当前列 As Integer
        当前列 = Me.列数Value * ((滑块.Left - 箭头宽度) / (拖动范围()))

        If 当前列 > 列数 Then
            当前列 = 列数
        End If
        If 当前列 < 0 Then
            当前列 = 0
        End If

        滚动(目标列数 - 当前列)
    End Sub


    '没发生滚动时不触发
    Event 滚动Event(ByVal sender As Object, ByVal old第几列 As Integer, ByVal new第几列 As Integer)

    ''' <summary>
    ''' 滚动
    ''' </summary>
    ''' <param name="几列">表示滚动几列，可以为负数表示向左或上滚动</param>
    ''' <remarks></remarks>
    Public Sub 滚动(ByVal 几列 As Integer)
        ' Moves by 几列 columns, clamped to 0..列数, and raises 滚动Event only when a move actually
        ' happens.
        Dim newValue As Integer
        '控制边界
        If 几列 > 0 Then
            ' Already at an end, or asked to move zero columns: return with no event.
            If Me.第几列 = 列数 Then
                Exit Sub
            End If
        ElseIf 几列 < 0 Then
            If Me.第几列 = 0 Then
                Exit Sub
            End If
        Else '几列=0
            Exit Sub
        End If



        ' Clamping covers overshoot, for example 第几列 78 plus a page of 19 gives 97, which becomes
        ' 82.
        newValue = 第几列 + 几列
        If 几列 > 0 Then
            If newValue > 列数 Then
                newValue = 列数
            End If
        Else
            If newValue < 0 Then
                newValue = 0
            End If
        End If

        '保存 old
        RaiseEvent 滚动Event(Me, 第几列, newValue)

        第几列 = newValue


    End Sub

    ''' <summary>
    ''' 仅当滑块被拖动时, 才需要更新 各值 
    ''' </summary>
    ''' <param name="滑块位置">MouseNowValue-滑块拖到的地址</param>
    ''' <remarks></remarks>
    Public Sub 更新属性第几列(ByVal 滑块位置 As Integer)
        Dim 新列 As Integer
        ' The two end positions map exactly to 0 and 列数, so rounding cannot leave a fully dragged
        ' thumb one column short.
        If 滑块位置 = 滑块.Left最小值() Then
            新列 = 0
        ElseIf 滑块位置 = 滑块.Left最大值() Then
            新列 = 列数
        Else
            Dim 箭头尺寸 As Integer = 滑块.滚动条箭头尺寸
            新列 = Me.列数Value * ((滑块位置 - 箭头尺寸) / (拖动范围()))

            If 新列 > 列数 Then
                新列 = 列数
            End If
            If 新列 < 0 Then
                新列 = 0
            End If
        End If

        '保存 old
        If 新列 <> 第几列Value Then RaiseEvent 滚动Event(Me, 第几列Value, 新列)

        ' Writes 第几列Value directly instead of 第几列, so updateOther does not run mid-drag and the
        ' thumb is not snapped back to the rounded column while it moves. The event is raised only
        ' when the column changes, before 第几列Value changes, so handlers still see the old value.
        第几列Value = 新列


    End Sub
    ''' <summary>
    ''' 就等于 点滑块两边的空白区域后，滑块会跳转到此处 时，的滑块可滚动的范围
    ''' </summary>
    ''' <returns>滑块跳转到两边空白时，的可滚范围</returns>
    ''' <remarks></remarks>
    Public Function 拖动范围() As Integer
        ' The track between the two arrow buttons; 重置滑块Bounds and the pixel-to-column conversions
        ' all divide by it.
        Return ClientRectangle.Width - 2 * 滑块.滚动条箭头尺寸
    End Function
    Public Sub 重置滑块Bounds()
        Dim 可滚动范围 As Integer = 拖动范围()

        Dim 滑块长度 As Integer
        '判断滑块长度
        Dim 箭头尺寸 As Integer = 滑块.滚动条箭头尺寸
        ' Example: range 112, column 41 of 82 gives Left 14 + 56 = 70, and 显示几列 19 gives length
        ' 26. With no columns the thumb stays at the left end and nothing is divided by 列数.
        Dim 滑块新位置 As Integer = 箭头尺寸
        ' If 列数 is 0, 滑块长度 stays 0 and is then raised to 滑块最小尺寸.
        If 列数 <> 0 Then
            滑块新位置 = 箭头尺寸 + 可滚动范围 * (第几列 / 列数)

            滑块长度 = 可滚动范围 * (显示几列 / 列数)
        End If
        If 滑块长度 < 滑块最小尺寸 Then
            滑块长度 = 滑块最小尺寸
        End If
        ' Clamping to the minimum comes before clamping to the range, so on a very narrow bar the
        ' range wins.
        If 滑块长度 > 可滚动范围 Then
            滑块长度 = 可滚动范围
        End If
        '如果可显示列数>=总列数
        If 显示几列 > 列数 Then
            滑块长度 = 0
        End If
        滑块.Width = 滑块长度

        滑块.更新滑块(滑块新位置)
    End Sub

    Public Overridable Sub updateOther()
        重置滑块Bounds()
    End Sub

    '------------------------------------
    '  针对滚动条按钮的属性
    '------------------------------------
    '没用专门的 定时器
    '只用 滑块.帧定时器）
    ''' <summary>
    ''' +1表示向右滚  -1表示向左滚
    ''' </summary>
    ''' <remarks></remarks>
    Dim Addi As Integer = +1
    ''' <summary>
    ''' Records which side of the thumb the press hit; OnTimer then scrolls one column per tick in
    ''' that direction.
    ''' </summary>
    Private Sub 水平滚动条_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        '左键按下，滑块 往左动1，
        '右键按下，滑块  往右动1，
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.X < 滑块.Left Then
                Addi = -1
            Else
                Addi = +1
            End If

        End If


    End Sub

    ''' <summary>
    ''' At an end the timer is stopped, and the 滚动 call that follows returns without an event.
    ''' </summary>
    Private Sub 水平滚动条_OnTimer(ByVal sender As Object) Handles MyBase.OnTimer
        '帧定时器访问，对于滑块来说就只是个滚动定时器

        If Addi < 0 Then
            '个数向后转
            If Me.第几列Value = 0 Then
                Me.Stop定时器()
            End If
        Else
            If Me.第几列Value = Me.列数Value Then
                Me.Stop定时器()
            End If
        End If

        滚动(Addi)

    End Sub


#Region "导航条右键菜单-菜单项被点击后做的事情"
    '滚动滑班
    Private Sub 水平滚动条_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick
        滑块滚动到(e.X)
    End Sub


    ''' <summary>
    ''' At column 0 the repeating timer of 减 is stopped, and 滚动(-1) then does nothing.
    ''' </summary>
    Private Sub 减_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 减.Click
        If Me.第几列 = 0 Then
            Me.减.Stop定时器()
        End If
        滚动(-1)
    End Sub
    Private Sub 加_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 加.Click
        If Me.第几列 = Me.列数 Then
            Me.加.Stop定时器()
        End If
        滚动(1)
    End Sub

    ''' <summary>
    ''' Only the current mouse position is used; the thumb's Left has already been set by the drag.
    ''' </summary>
    Private Sub 滑块_滑块被拖动(ByVal sender As Object, ByVal MouseDownValue As Integer, ByVal MouseNowValue As Integer) Handles 滑块.滑块被拖动
        更新属性第几列(MouseNowValue)
    End Sub


    Public Sub 滚动至此OfPopupMenuItem(ByVal 滑块新位置 As Integer)
        滑块滚动到(滑块新位置)
    End Sub
    ''' <summary>
    ''' Both edge items set 第几列 directly, so unlike the paging and step items they raise no 滚动Event.
    ''' </summary>
    Public Sub 左边缘OfPopupMenuItem()
        第几列 = 0
    End Sub
    Public Sub 右边缘OfPopupMenuItem()
        第几列 = 列数
    End Sub
    Public Sub 向左翻页OfPopupMenuItem()
        滚动(-1 * 显示几列)
    End Sub
    Public Sub 向右翻页OfPopupMenuItem()
        滚动(Math.Abs(显示几列))
    End Sub
    Public Sub 向左滚动OfPopupMenuItem()
        滚动(-1)
    End Sub
    Public Sub 向右滚动OfPopupMenuItem()
        滚动(1)
    End Sub

#End Region


    '滚动条有绘图
    Public Overrides Sub makeFace(ByRef returnBMP As System.Drawing.Bitmap)

        ' The base image is drawn first, then the thumb, then the buttons, so the buttons cover
        ' the thumb wherever they overlap.
        MyBase.makeFace(returnBMP)
        If returnBMP IsNot Nothing Then

            Dim 最终画布g As Graphics = Graphics.FromImage(returnBMP)

            Dim clb As Rectangle = ClientRectangle
            Dim smallBMP As Bitmap

            ' Resetting to Nothing before each makeFace call keeps a bitmap that was already
            ' disposed from being drawn again if a part returns without assigning one.
            smallBMP = Nothing
            滑块.makeFace(smallBMP)
            If smallBMP IsNot Nothing Then
                最终画布g.DrawImageUnscaled(smallBMP, 滑块.Left, 滑块.Top)
                smallBMP.Dispose()
            End If
            smallBMP = Nothing
            减.makeFace(smallBMP)
            If smallBMP IsNot Nothing Then
                最终画布g.DrawImageUnscaled(smallBMP, clb.Left, clb.Top)
                smallBMP.Dispose()
            End If
            smallBMP = Nothing
            加.makeFace(smallBMP)
            If smallBMP IsNot Nothing Then
                最终画布g.DrawImageUnscaled(smallBMP, clb.Right - 加.Width, clb.Top)
                smallBMP.Dispose()
            End If
            最终画布g.Dispose()

        End If
    End Sub

End Class
