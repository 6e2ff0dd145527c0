''' <summary>
''' NoFocusButton.BaseBtn as its constructor builds it: 75 x 25, a pink BackColor and a Fixed3D
''' edge. Row 4 is near the top of the gradient and row 20 near its bottom.
''' </summary>
Public Class BaseBtnTests
    ''' <summary>
    ''' Each test gets a fresh button because xUnit builds a new instance of the test class per
    ''' test, so settings made in one test never reach the next.
    ''' </summary>
    Private ReadOnly btn As New NoFocusButton.BaseBtn()

    <Fact>
    Public Sub FaceIsAGradientPerMouseStateWithCentredTextAndPaintsItself()
        btn.FaceText = "OK"
        ' The handler draws a 2 x 2 lime square at (3, 3) on the face bitmap. The later check that
        ' pixel (3, 3) is lime shows the handler runs after the default face is drawn, since
        ' nothing paints over it.
        AddHandler btn.editDefaultFaceBMP, Sub(ByRef g As Graphics, ByRef bmp As Bitmap) g.FillRectangle(Brushes.Lime, 3, 3, 2, 2)
        Dim leave = Face(btn)
        ' In the leave state the face lightens downwards: green at row 4 is lower than at row 20.
        Assert.True(leave.GetPixel(5, 4).G < leave.GetPixel(5, 20).G)
        ' R + G + B below 100 inside the centred text box means the text is drawn dark on the
        ' leave face.
        Assert.True(DarkestIn(leave, New Rectangle(20, 6, 35, 12)) < 100)
        Assert.Equal(Color.Lime.ToArgb(), leave.GetPixel(3, 3).ToArgb())
        Dim painted As New Bitmap(75, 25)
        ' OnPaint draws the same face that makeFace builds for the leave state, so a bottom pixel
        ' of the painted canvas matches.
        Raise(btn, "OnPaint", New PaintEventArgs(Graphics.FromImage(painted), btn.ClientRectangle))
        Assert.Equal(leave.GetPixel(5, 20), painted.GetPixel(5, 20))

        Raise(btn, "OnMouseEnter", EventArgs.Empty)
        Dim enter = Face(btn)
        ' Entering flips the gradient, so the top becomes the lighter end.
        Assert.True(enter.GetPixel(5, 4).G > enter.GetPixel(5, 20).G)

        Raise(btn, "OnMouseDown", Mouse())
        Dim down = Face(btn)
        ' When pressed, the middle row turns strongly red with little green, and a text pixel
        ' above 600 shows the text turns light.
        Assert.True(down.GetPixel(5, 12).G < 100 AndAlso down.GetPixel(5, 12).R > 180)
        Assert.True(BrightestIn(down, New Rectangle(20, 6, 35, 12)) > 600)
    End Sub

    <Fact>
    Public Sub OnlyFaceOfMouseLeaveKeepsTheLeaveFace()
        ' With onlyFaceOfMouseLeave on, a press leaves MouseButtonState at MouseLeave and the face
        ' keeps the leave gradient, darker at the top.
        btn.onlyFaceOfMouseLeave = True
        Raise(btn, "OnMouseDown", Mouse())
        Assert.Equal("MouseLeave", btn.MouseButtonState)
        Assert.True(Face(btn).GetPixel(5, 4).G < Face(btn).GetPixel(5, 20).G)
    End Sub

    <Fact>
    Public Sub EdgeStylesDrawTheirEdgeColours()
        btn.FaceEdgeColor1 = Color.Red
        btn.FaceEdgeColor2 = Color.Green
        btn.FaceEdgeColor3 = Color.Blue
        btn.FaceEdgeColor4 = Color.Yellow
        Dim face = Ui.Face(btn)
        ' With the Fixed3D edge, read at the middle row 12, columns 0 and 74 carry colours 1 and 2
        ' (the outer ring), and columns 1 and 73 carry colours 3 and 4 (the inner ring).
        Assert.Equal({Color.Red, Color.Blue, Color.Yellow, Color.Green}.Select(Function(c) c.ToArgb()), {0, 1, 73, 74}.Select(Function(x) face.GetPixel(x, 12).ToArgb()))
        btn.FaceEdgeStyle = BorderStyle.FixedSingle
        face = Ui.Face(btn)
        Assert.Equal({Color.Red, Color.Green}.Select(Function(c) c.ToArgb()), {0, 74}.Select(Function(x) face.GetPixel(x, 12).ToArgb()))
        ' FixedSingle draws only the outer ring, so column 1 no longer shows colour 3.
        Assert.NotEqual(Color.Blue.ToArgb(), face.GetPixel(1, 12).ToArgb())
        Raise(btn, "OnMouseDown", Mouse())
        ' Pressing swaps the outer colours, so the left edge takes colour 2.
        Assert.Equal(Color.Green.ToArgb(), Ui.Face(btn).GetPixel(0, 12).ToArgb())
        btn.FaceEdgeStyle = BorderStyle.None
        Assert.NotEqual(Color.Green.ToArgb(), Ui.Face(btn).GetPixel(0, 12).ToArgb())
    End Sub

    <Fact>
    Public Sub FaceImagesReplaceTheGradientOfTheirState()
        Dim image As New Bitmap(75, 25)
        Graphics.FromImage(image).Clear(Color.Blue)
        btn.FaceOfMouseEnter = image
        ' A face image set for MouseEnter leaves the leave face alone and replaces the whole face
        ' only once the pointer enters.
        Assert.NotEqual(Color.Blue.ToArgb(), Face(btn).GetPixel(5, 12).ToArgb())
        Raise(btn, "OnMouseEnter", EventArgs.Empty)
        Assert.Equal(Color.Blue.ToArgb(), Face(btn).GetPixel(5, 12).ToArgb())
    End Sub

    <Fact>
    Public Sub DisabledAndShadowTextAddAnInvertedCopy()
        btn.FaceText = "OK"
        Dim text As New Rectangle(20, 6, 35, 12)
        ' 760 is near the 765 maximum of R + G + B. No near-white pixel sits in the text box until
        ' a shadow colour is set or the button is disabled.
        Assert.True(BrightestIn(Face(btn), text) < 760)
        btn.阴影颜色 = Color.Gray
        Assert.True(BrightestIn(Face(btn), text) >= 760)
        btn.阴影颜色 = Color.Empty
        btn.Enabled = False
        Assert.True(BrightestIn(Face(btn), text) >= 760)
    End Sub

    <Fact>
    Public Sub Gradient深度SetsHowFarTheGradientLightens()
        Dim depth = btn.gradient深度
        Try
            btn.gradient深度 = 10
            ' gradient深度 sets how far the lower rows lighten; at 10 the bottom row's green stays
            ' below 220.
            Assert.True(Face(btn).GetPixel(5, 20).G < 220)
        Finally
            ' The old value is put back even when the assertion throws, so the change does not
            ' outlast this test.
            btn.gradient深度 = depth
        End Try
    End Sub

    <Fact>
    Public Sub CornerRadiusAndShowWhichCornerShapeTheRegionOnEveryResize()
        btn.CornerRadius = 8
        ' Radius 8 cuts the top-left pixel while the middle (37, 12) stays; (119, 20) lies outside
        ' the 75 x 25 button.
        Assert.False(btn.Region.IsVisible(0, 0))
        Assert.True(btn.Region.IsVisible(37, 12))
        Assert.False(btn.Region.IsVisible(119, 20))
        ' Resizing rebuilds the region at 120 x 40: (119, 20) on the right edge is now inside,
        ' while the bottom-right corner is cut.
        btn.Size = New Size(120, 40)
        Assert.True(btn.Region.IsVisible(119, 20))
        Assert.False(btn.Region.IsVisible(119, 39))
        ' With showWhichCorner "A", the bottom-right corner stays square and the top-left stays
        ' rounded.
        btn.showWhichCorner = "A"
        Assert.True(btn.Region.IsVisible(119, 39))
        Assert.False(btn.Region.IsVisible(0, 0))
    End Sub

    Private Shared Function DarkestIn(ByVal bmp As Bitmap, ByVal area As Rectangle) As Integer
        Return Pixels(bmp, area).Min()
    End Function

    Private Shared Function BrightestIn(ByVal bmp As Bitmap, ByVal area As Rectangle) As Integer
        Return Pixels(bmp, area).Max()
    End Function

    ''' <summary>R + G + B of each pixel in area.</summary>
    Private Shared Function Pixels(ByVal bmp As Bitmap, ByVal area As Rectangle) As IEnumerable(Of Integer)
        ' Every x is paired with every y, so a 35 x 12 box yields 420 sums. CInt on R makes the
        ' sum Integer, so adding the Byte channels cannot overflow past 255.
        Return From x In Enumerable.Range(area.X, area.Width) From y In Enumerable.Range(area.Y, area.Height)
               Let c = bmp.GetPixel(x, y) Select CInt(c.R) + c.G + c.B
    End Function
End Class
