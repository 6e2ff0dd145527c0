Imports AIPGroup
Imports 滚动条滑块
Imports 按钮背景图函数库
Imports Form系统按钮样式
Imports NoFocusButton

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 垂直滚动条
	Inherits BaseOfScrollbar

	'Control 重写 Dispose 以清理组件列表。
	<DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer

    Public WithEvents 减 As Form系统按钮样式.滚动条箭头按钮
	Public WithEvents 加 As Form系统按钮样式.滚动条箭头按钮
    Public WithEvents 滑块 As 滚动条滑块.滑块按钮

	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.滑块 = New 滚动条滑块.滑块按钮
		Me.减 = New Form系统按钮样式.滚动条箭头按钮
		Me.加 = New Form系统按钮样式.滚动条箭头按钮
		Me.SuspendLayout()
		'
		'滑块
		'
		Me.滑块.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.滑块.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(231, Byte), Integer))
		Me.滑块.CornerRadius = 0
		Me.滑块.faceAutoPaint = True
		Me.滑块.FaceEdgeColor1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(231, Byte), Integer))
		Me.滑块.FaceEdgeColor2 = System.Drawing.Color.Black
		Me.滑块.FaceEdgeColor3 = System.Drawing.Color.White
		Me.滑块.FaceEdgeColor4 = System.Drawing.Color.Silver
		Me.滑块.FaceEdgeStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.滑块.FaceOfMouseDown = Nothing
		Me.滑块.FaceOfMouseEnter = Nothing
		Me.滑块.FaceOfMouseLeave = Nothing
		Me.滑块.FaceText = ""
		Me.滑块.Location = New System.Drawing.Point(0, 15)
		Me.滑块.MouseButtonState = "MouseLeave"
		Me.滑块.Name = "滑块"
		Me.滑块.onlyFaceOfMouseLeave = False
		Me.滑块.showWhichCorner = "ABCD"
		Me.滑块.Size = New System.Drawing.Size(15, 28)
		Me.滑块.TabIndex = 2
		Me.滑块.使用定时器 = False
		Me.滑块.加速度 = CType(7, Byte)
		Me.滑块.拖动方向 = 滚动条滑块.滑块按钮.HorzOrVert.垂直
		Me.滑块.滚动条箭头尺寸 = 15
		Me.滑块.阴影颜色 = System.Drawing.Color.Empty
		'
		'减
		'
		Me.减.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(231, Byte), Integer))
		Me.减.CornerRadius = 0
		Me.减.Dock = System.Windows.Forms.DockStyle.Top
		Me.减.faceAutoPaint = True
		Me.减.FaceEdgeColor1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(231, Byte), Integer))
		Me.减.FaceEdgeColor2 = System.Drawing.Color.Black
		Me.减.FaceEdgeColor3 = System.Drawing.Color.White
		Me.减.FaceEdgeColor4 = System.Drawing.Color.Silver
		Me.减.FaceEdgeStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.减.FaceOfMouseDown = Nothing
		Me.减.FaceOfMouseEnter = Nothing
		Me.减.FaceOfMouseLeave = Nothing
		Me.减.FaceText = "5"
		Me.减.Font = New System.Drawing.Font("Marlett", 9!)
		Me.减.Location = New System.Drawing.Point(0, 0)
		Me.减.MouseButtonState = "MouseLeave"
		Me.减.Name = "减"
		Me.减.onlyFaceOfMouseLeave = False
		Me.减.showWhichCorner = "ABCD"
		Me.减.Size = New System.Drawing.Size(15, 15)
		Me.减.TabIndex = 0
		Me.减.使用定时器 = True
		Me.减.加速度 = CType(7, Byte)
		Me.减.箭头 = Form系统按钮样式.滚动条箭头按钮.箭头方向.向上
		Me.减.阴影颜色 = System.Drawing.Color.Empty
		'
		'加
		'
		Me.加.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(231, Byte), Integer))
		Me.加.CornerRadius = 0
		Me.加.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.加.faceAutoPaint = True
		Me.加.FaceEdgeColor1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(231, Byte), Integer))
		Me.加.FaceEdgeColor2 = System.Drawing.Color.Black
		Me.加.FaceEdgeColor3 = System.Drawing.Color.White
		Me.加.FaceEdgeColor4 = System.Drawing.Color.Silver
		Me.加.FaceEdgeStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.加.FaceOfMouseDown = Nothing
		Me.加.FaceOfMouseEnter = Nothing
		Me.加.FaceOfMouseLeave = Nothing
		Me.加.FaceText = "6"
		Me.加.Font = New System.Drawing.Font("Marlett", 9!)
		Me.加.Location = New System.Drawing.Point(0, 113)
		Me.加.MouseButtonState = "MouseLeave"
		Me.加.Name = "加"
		Me.加.onlyFaceOfMouseLeave = False
		Me.加.showWhichCorner = "ABCD"
		Me.加.Size = New System.Drawing.Size(15, 15)
		Me.加.TabIndex = 1
		Me.加.使用定时器 = True
		Me.加.加速度 = CType(7, Byte)
		Me.加.箭头 = Form系统按钮样式.滚动条箭头按钮.箭头方向.向下
		Me.加.阴影颜色 = System.Drawing.Color.Empty
		'
		'垂直滚动条
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.Controls.Add(Me.滑块)
		Me.Controls.Add(Me.减)
		Me.Controls.Add(Me.加)
		Me.Name = "垂直滚动条"
		Me.Size = New System.Drawing.Size(15, 128)
		Me.use网纹 = False
		Me.加速度 = CType(7, Byte)
		Me.ResumeLayout(False)

	End Sub

End Class
