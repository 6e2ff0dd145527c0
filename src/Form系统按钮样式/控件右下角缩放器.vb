''' <summary>
''' Holds no members of its own; the class body here is empty.
''' </summary>
Public Class 控件右下角缩放器

End Class
