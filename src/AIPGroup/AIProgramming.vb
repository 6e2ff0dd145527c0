''' <summary>
''' Base class of the library's controls: a UserControl whose look is a bitmap made by makeFace.
''' </summary>
Public Class AIProgramming
    Inherits UserControl

    Protected faceAutoPaintValue As Boolean
    ''' <summary>
    ''' While on, the control's own painting draws the face through paintFace.
    ''' </summary>
    Public Property faceAutoPaint() As Boolean
        Get
            Return faceAutoPaintValue
        End Get
        Set(ByVal value As Boolean)
            faceAutoPaintValue = value
            Me.Invalidate()
        End Set
    End Property

    Public Event makeCodesEvent(ByVal sender As Object, ByRef returnCodes As ArrayList, ByVal src As String, ByVal fileDir As String, ByRef fileList As ArrayList, ByVal codesType As String)

    ''' <summary>
    ''' Subclasses draw their face into returnBMP, creating it when it is Nothing.
    ''' </summary>
    Public Overridable Sub makeFace(ByRef returnBMP As Bitmap)
    End Sub

    Public Sub paintFace(ByVal g As Graphics)
        Dim face As Bitmap = Nothing
        makeFace(face)
        If face IsNot Nothing Then
            g.DrawImageUnscaled(face, 0, 0)
            face.Dispose()
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If faceAutoPaintValue Then
            paintFace(e.Graphics)
        End If
        MyBase.OnPaint(e)
    End Sub
End Class
