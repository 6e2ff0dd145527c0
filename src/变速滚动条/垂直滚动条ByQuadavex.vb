' Maps a row index (第几行, 0 to 行数) onto the Top and Height of 滑块 inside the strip between two end
' areas, each 滚动条箭头尺寸 pixels tall, and maps pixel positions back to rows. Setting any of the four
' row or size properties calls updateOther, which recomputes 滑块's bounds through 重置滑块Bounds.
' Button clicks, timer ticks and popup-menu actions go through 滚动, which clamps the row and raises
' 滚动Event before storing it. Dragging goes through 更新属性第几行 instead, so 滑块 is not repositioned
' while it moves. makeFace draws 滑块, 减 and 加 onto the base bitmap.
Imports AIPGroup
Imports 滚动条滑块
Imports 按钮背景图函数库
Imports Form系统按钮样式
Imports NoFocusButton

Public Class 垂直滚动条

	Public Sub New()
		MyBase.New()

		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()

		'在 InitializeComponent() 调用之后添加任何初始化
	End Sub

    ''' <summary>
    ''' The new size is stored on 滑块 before 重置滑块Bounds runs, because 拖动范围 reads it from there.
    ''' </summary>
    Public Sub setArrowSize(Optional ByVal i As Integer = 15)
        滑块.滚动条箭头尺寸 = i
        加.Height = i
        减.Height = i
        重置滑块Bounds()
    End Sub

	Private Sub 垂直滚动条_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Passing the client width keeps both end areas square.
        setArrowSize(ClientRectangle.Width)
	End Sub

	'下面, 等价情况下，尽量使用属性.
	Private 第几行Value As Integer = 0
	''' <summary>
	''' The setter does not clamp, so any value is stored before 滑块 is re-laid out.
	''' </summary>
	Public Property 第几行() As Integer
		Get
			Return 第几行Value
		End Get
		Set(ByVal Value As Integer)
			第几行Value = Value
			updateOther()
		End Set
	End Property

	Private 显示几行Value As Integer = 19
	Public Property 显示几行() As Integer
		Get
			Return 显示几行Value
		End Get
		Set(ByVal Value As Integer)
			显示几行Value = Value
			updateOther()
		End Set
	End Property

	Private 行数Value As Integer = 82
	Public Property 行数() As Integer
		Get
			Return 行数Value
		End Get
		Set(ByVal Value As Integer)
			行数Value = Value
			updateOther()
		End Set
	End Property

	Private 滑块最小尺寸Value As Integer = 5
	Protected Friend Property 滑块最小尺寸() As Integer
		Get
			Return 滑块最小尺寸Value
		End Get
		Set(ByVal Value As Integer)
			滑块最小尺寸Value = Value
			updateOther()
		End Set
	End Property

	''' <summary>
	''' Positions inside either end area are ignored. The scroll step is the row at 新位置 minus the
	''' row implied by 滑块.Top. For example, with height 200, size 15 and 行数 82, 拖动范围 is 170; 新位置 100
	''' gives 82*(85/170)=41, and with 滑块.Top at 15 the call is 滚动(41).
	''' </summary>
	Public Sub 滑块滚动到(ByVal 新位置 As Integer)

		Dim 滚动条箭头尺寸 As Integer = 滑块.滚动条箭头尺寸 ' 本控件其实是一个"单"滚动条，缩略了 "减" "加" 两个按钮, 旧的, 新的滑块最小值都该加上 滚动条箭头尺寸
		If 新位置 < 滚动条箭头尺寸 Then Exit Sub
		Dim 滑块最大可能值 As Integer = ClientRectangle.Height - 滚动条箭头尺寸, 旧的 As Integer, 新的 As Integer
		If 新位置 > 滑块最大可能值 Then Exit Sub

		新的 = CInt(行数Value * ((新位置 - 滚动条箭头尺寸) / 拖动范围()))
		If 新的 > 行数 Then 新的 = 行数
		If 新的 < 0 Then 新的 = 0

		旧的 = CInt(行数Value * ((滑块.Top - 滚动条箭头尺寸) / 拖动范围()))
		If 旧的 > 行数 Then 旧的 = 行数
		If 旧的 < 0 Then 旧的 = 0

		滚动(新的 - 旧的)

	End Sub

	Public Event 滚动Event(ByVal sender As Object, ByVal old第几行 As Integer, ByVal new第几行 As Integer)

	''' <summary>
	''' Zero steps, and steps toward a limit already reached, are no-ops. The event fires before the
	''' assignment, so handlers still read the old 第几行. For example, 第几行 80 with 行数 82 and step 5
	''' gives 85, which is clamped to 82.
	''' </summary>
	Public Sub 滚动(ByVal 几行 As Integer)

		Dim i As Integer
		If 几行 > 0 Then
			If 第几行 = 行数 Then Exit Sub
		ElseIf 几行 < 0 Then
			If 第几行 = 0 Then Exit Sub
		Else
			Exit Sub
		End If

		i = 第几行 + 几行
		If 几行 > 0 Then
			If i > 行数 Then i = 行数
		Else
			If i < 0 Then i = 0
		End If
		RaiseEvent 滚动Event(Me, 第几行, i)
		第几行 = i

	End Sub

	''' <summary>
	''' The two extreme positions snap exactly to 0 and 行数, which avoids rounding error at the ends.
	''' </summary>
	Public Sub 更新属性第几行(ByVal 滑块位置 As Integer)

		Dim 新的 As Integer

		'下面, 等价情况下，尽量使用属性.
		If 滑块位置 = 滑块.Top最小值() Then
			新的 = 0
		ElseIf 滑块位置 = 滑块.Top最大值() Then
			新的 = 行数
		Else
			Dim 滚动条箭头尺寸 As Integer = 滑块.滚动条箭头尺寸

			' 本控件其实是一个"单"滚动条，缩略了 "减" "加" 两个按钮, 旧的, 新的滑块最小值都该加上 滚动条箭头尺寸
			新的 = CInt(行数Value * ((滑块位置 - 滚动条箭头尺寸) / 拖动范围()))

			' 拖动太快了， 出错了
			If 新的 > 行数 Then 新的 = 行数
			If 新的 < 0 Then 新的 = 0
		End If

		If 新的 <> 第几行Value Then RaiseEvent 滚动Event(Me, 第几行Value, 新的) '绕过第几行属性通知第几行被改变

		' Writing 第几行Value directly skips updateOther, so the thumb being dragged is not
		' repositioned. The event fires only when the row changes.
		第几行Value = 新的
	End Sub

	''' <summary>
	''' Strip height minus both end areas.
	''' </summary>
	Public Function 拖动范围() As Integer
		Return ClientRectangle.Height - 2 * 滑块.滚动条箭头尺寸
	End Function

	''' <summary>
	''' Example: 拖动范围 170, 第几行 41, 行数 82 and 显示几行 19 give position 15+170*0.5=100 and length
	''' CInt(39.39)=39. The minimum size is applied first, then the range cap, and length is zeroed
	''' last whenever all rows fit.
	''' </summary>
	Public Sub 重置滑块Bounds()

		Dim 滑块位置 As Integer, 滑块长度 As Integer
		Dim 拖动范围 As Integer = Me.拖动范围()
		Dim 滚动条箭头尺寸 As Integer = 滑块.滚动条箭头尺寸

		' 本控件其实是一个"单"滚动条，缩略了 "减" "加" 两个按钮, 把滑块位置加上滚动条箭头尺寸,  而不直接加 加? 为了修改 滑块 时，不改变长度, 改变滚动条箭头尺寸 因为滑块起始位置要 +滚动条箭头尺寸
		' With no rows the thumb stays at the top and nothing is divided by 行数.
		滑块位置 = 滚动条箭头尺寸
		If 行数 <> 0 Then
			滑块位置 = CInt(滚动条箭头尺寸 + 拖动范围 * (第几行 / 行数))

			' 以下, 不直接用属性 滑块Top 也是为了修改滑块，不改变其他
			滑块长度 = CInt(拖动范围 * (显示几行 / 行数))
		End If
		If 滑块长度 < 滑块最小尺寸 Then 滑块长度 = 滑块最小尺寸
		If 滑块长度 > 拖动范围 Then 滑块长度 = 拖动范围
		If 显示几行 > 行数 Then 滑块长度 = 0

		滑块.Height = 滑块长度
		滑块.更新滑块(滑块位置)

	End Sub

    ''' <summary>
    ''' Every property setter routes through here, so an override changes what all of them do after
    ''' a value changes.
    ''' </summary>
    Public Overridable Sub updateOther()
        重置滑块Bounds()
    End Sub

#Region "鼠标事件"

	''' <summary>
	''' Only the left button sets the direction the timer uses: a press above 滑块.Top steps up, and
	''' any other press steps down.
	''' </summary>
	Private Sub 垂直滚动条_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
		If e.Button = MouseButtons.Left Then
			If e.Y < 滑块.Top Then Addi = -1 Else Addi = 1
		End If
	End Sub

	''' <summary>
	''' Keeps the last direction, 1 by default, until another left press changes it.
	''' </summary>
	Dim Addi As Integer = 1
    ''' <summary>
    ''' The timer is stopped once the row reaches the limit in the current direction. 滚动 still runs,
    ''' but it returns at that limit.
    ''' </summary>
    Private Sub 垂直滚动条_OnTimer(ByVal sender As Object) Handles MyBase.OnTimer
		If Addi < 0 Then
			If 第几行 = 0 Then Stop定时器()
        ElseIf 第几行 = 行数 Then
            Stop定时器()
        End If

		滚动(Addi)
    End Sub

	''' <summary>
	''' Jumps straight to the clicked y through the same pixel-to-row mapping used by the popup
	''' menu.
	''' </summary>
	Private Sub 垂直滚动条_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDoubleClick
		滑块滚动到(e.Y)
    End Sub
#End Region

#Region "减加滑块"

	Private Sub 减_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 减.Click
		If 第几行 = 0 Then 减.Stop定时器()
		滚动(-1)
	End Sub

	Private Sub 加_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 加.Click
		If 第几行 = 行数 Then 加.Stop定时器()
		滚动(1)
	End Sub

	''' <summary>
	''' Only the current mouse value is used. The press position is ignored.
	''' </summary>
	Private Sub 滑块_滑块被拖动(ByVal sender As Object, ByVal MouseDownValue As Integer, ByVal MouseNowValue As Integer) Handles 滑块.滑块被拖动
		更新属性第几行(MouseNowValue)
    End Sub
#End Region

#Region "超出活动范围时，属性特殊：是一个整数"

    Public Sub 滚动至此OfPopupMenuItem(ByVal 滑块新位置 As Integer)
        滑块滚动到(滑块新位置)
    End Sub

    Public Sub 顶部OfPopupMenuItem()
        第几行 = 0
    End Sub

    Public Sub 底部OfPopupMenuItem()
        第几行 = 行数
    End Sub

    Public Sub 向上翻页OfPopupMenuItem()
        滚动(-1 * 显示几行)
    End Sub

    ''' <summary>
    ''' Math.Abs makes this always step downward, even if 显示几行 is negative.
    ''' </summary>
    Public Sub 向下翻页OfPopupMenuItem()
        滚动(Math.Abs(显示几行))
    End Sub

    Public Sub 向上滚动OfPopupMenuItem()
        滚动(-1)
    End Sub

    Public Sub 向下滚动OfPopupMenuItem()
        滚动(1)
    End Sub
#End Region

	''' <summary>
	''' 滑块 is drawn first, so 减 at the top and 加 at the bottom paint over it where they overlap.
	''' Each temporary bitmap is disposed right after it is drawn.
	''' </summary>
	Public Overrides Sub makeFace(ByRef returnBMP As Bitmap)
		MyBase.makeFace(returnBMP)
		If returnBMP Is Nothing Then Exit Sub

		Dim g As Graphics = Graphics.FromImage(returnBMP), tmpBmp As Bitmap = Nothing
		Dim rctBCR As Rectangle = Me.ClientRectangle

		滑块.makeFace(tmpBmp)
		If Not tmpBmp Is Nothing Then g.DrawImageUnscaled(tmpBmp, 滑块.Left, 滑块.Top) : tmpBmp.Dispose()

		tmpBmp = Nothing
		减.makeFace(tmpBmp)
		If Not tmpBmp Is Nothing Then g.DrawImageUnscaled(tmpBmp, rctBCR.Left, rctBCR.Top) : tmpBmp.Dispose()

		tmpBmp = Nothing
		加.makeFace(tmpBmp)
		If Not tmpBmp Is Nothing Then g.DrawImageUnscaled(tmpBmp, rctBCR.Left, rctBCR.Bottom - 加.Height) : tmpBmp.Dispose()

		g.Dispose()
	End Sub

End Class
