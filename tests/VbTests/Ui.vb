Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Raises events as Windows Forms does, through the controls' protected On… methods.
''' </summary>
Friend Module Ui
    Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    Function Mouse(Optional ByVal x As Integer = 0, Optional ByVal y As Integer = 0, Optional ByVal button As MouseButtons = MouseButtons.Left) As MouseEventArgs
        Return New MouseEventArgs(button, 1, x, y, 0)
    End Function

    ''' <summary>
    ''' Presses the left button on c with the pointer at the screen point from, moves it to the
    ''' point to (the controls read the pointer's screen position) and, unless hold, releases it.
    ''' </summary>
    Sub Drag(ByVal c As Control, ByVal from As Point, ByVal [to] As Point, Optional ByVal hold As Boolean = False)
        Cursor.Position = from
        Raise(c, "OnMouseDown", Mouse())
        Cursor.Position = [to]
        Raise(c, "OnMouseMove", Mouse())
        If Not hold Then Raise(c, "OnMouseUp", Mouse())
    End Sub

    Function Face(ByVal c As AIPGroup.AIProgramming) As Bitmap
        Dim bmp As Bitmap = Nothing
        c.makeFace(bmp)
        Return bmp
    End Function

    Sub PumpUntil(ByVal done As Func(Of Boolean), Optional ByVal ms As Integer = 3000)
        Dim watch = Stopwatch.StartNew()
        While Not done() AndAlso watch.ElapsedMilliseconds < ms
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
    End Sub
End Module
