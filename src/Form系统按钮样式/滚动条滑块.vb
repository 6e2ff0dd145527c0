''' <summary>
''' The scrollbar thumb's button style; like 控件右下角缩放器, it adds nothing to BaseBtn.
''' </summary>
Public Class 滚动条滑块
    Inherits NoFocusButton.BaseBtn

End Class
