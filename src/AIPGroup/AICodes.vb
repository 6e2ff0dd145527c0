''' <summary>
''' Base class of the library's helper classes (buttonGradientBackground, BorderOfControl,
''' circleCornerShape, exactGraphicsPath).
''' </summary>
Public Class AICodes
    ''' <summary>
    ''' user32's GetDC: the device context of a window, or of the whole screen for 0. It needs
    ''' Windows and cannot run elsewhere.
    ''' </summary>
    Public Declare Function GetDC Lib "user32" (ByVal hWnd As Integer) As IntPtr
End Class
