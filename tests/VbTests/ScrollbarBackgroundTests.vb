Public Class ScrollbarBackgroundTests
    ''' <summary>
    ''' BaseOfScrollbar paints its own face (faceAutoPaint is off): the hatch in 网纹Color1 and
    ''' 网纹Color2, or BackgroundImage once use网纹 is off and an image is set.
    ''' </summary>
    <Fact>
    Public Sub PaintShowsTheHatchOrTheBackgroundImage()
        Dim bar As New 变速滚动条.BaseOfScrollbar()
        bar.网纹Color1 = Color.Red
        bar.网纹Color2 = Color.Blue
        Dim hatch = Paint(bar)
        Assert.Equal(New Integer() {Color.Red.ToArgb(), Color.Blue.ToArgb()}, New Integer() {hatch.GetPixel(0, 0).ToArgb(), hatch.GetPixel(1, 0).ToArgb()}.OrderByDescending(Function(c) c And &HFF0000).ToArray())
        bar.use网纹 = False
        Assert.Equal(hatch.GetPixel(0, 0), Paint(bar).GetPixel(0, 0))
        Dim image As New Bitmap(bar.Width, bar.Height)
        Graphics.FromImage(image).Clear(Color.Lime)
        bar.BackgroundImage = image
        Assert.Equal(Color.Lime.ToArgb(), Paint(bar).GetPixel(10, 10).ToArgb())
    End Sub

    Private Shared Function Paint(ByVal bar As Control) As Bitmap
        Dim canvas As New Bitmap(bar.Width, bar.Height)
        Raise(bar, "OnPaint", New PaintEventArgs(Graphics.FromImage(canvas), bar.ClientRectangle))
        Return canvas
    End Function
End Class
