Imports RoundRectRegion.circleCornerShape

Public Class RoundRectRegionTests
    ''' <summary>
    ''' The rectangle is 100 x 40 at the origin, so (99, 39) is its bottom-right pixel.
    ''' </summary>
    Private Shared ReadOnly rect As New Rectangle(0, 0, 100, 40)

    <Fact>
    Public Sub EveryRegionHelperCutsTheCornersAndKeepsTheMiddle()
        ' 圆角化矩形控件 is checked through the Region it leaves on a label sized to rect.
        Dim label As New Label() With {.Size = rect.Size}
        圆角化矩形控件(label)
        For Each rgn In {RoundCornerRect(rect, 8), RoundCornerRgn(100, 40, 8), 圆角矩形Region(rect), roundRectRGN(rect),
                         controlEasyRoundRegion(rect), controlEasyRoundRegion(rect, 20), RectRegionWithoutCorner(rect, 8),
                         horzRoundRectRGN(rect, 8, 0, 0), label.Region}
            ' Each region must exclude all four corner pixels and include the centre (50, 20).
            Assert.Equal("False False False False True", Visible(rgn, 0, 0, 0, 39, 99, 39, 99, 0, 50, 20))
        Next
    End Sub

    <Fact>
    Public Sub OnlyTheChosenCornersAreCut()
        For Each rgn In {RoundCornerRect(rect, 8, "5"), RoundCornerRgn(100, 40, 8, "5"), 圆角矩形Region(rect, 8, "A"), roundRectRGN(rect, 8, "A"),
                         controlEasyRoundRegion(rect, 8, "a"), RectRegionWithoutCorner(rect, 8, "5")}
            ' Corner strings "5", "A" and "a" each leave only the top-left pixel cut. The other
            ' corners are probed one pixel in, at 38 and 98.
            Assert.Equal("False True True True", Visible(rgn, 0, 0, 0, 38, 98, 38, 98, 0))
        Next
    End Sub

    <Fact>
    Public Sub GetRCPointsClampsTheRadiusAndFallsBackToRadiusThree()
        ' Radii 1, 25, 4.5, 7 and 17 give 3, 19, 4, 8 and 18 points.
        Assert.Equal(New Integer() {3, 19, 4, 8, 18}, {1, 25, 4.5, 7, 17}.Select(Function(r) GetRCPoints(r).Count).ToArray())
    End Sub

    <Fact>
    Public Sub TheRCPointsWalksTheOutlineWithSharpCornersWhereNotVisible()
        Dim outline = TheRCPoints(New PointF(0, 0), New PointF(10, 10), 2, "5")
        ' Corner "5" rounds only the top-left, walked as (2, 0), (1, 0), (0, 2). The other three
        ' corners are single sharp points.
        Assert.Equal("{X=2, Y=0} {X=1, Y=0} {X=0, Y=2} {X=0, Y=10} {X=10, Y=10} {X=10, Y=0}", String.Join(" ", outline.Cast(Of PointF)().Select(Function(p) p.ToString())))
        ' With every corner rounded, each contributes three points, 12 in all.
        Assert.Equal(12, TheRCPoints(New PointF(0, 0), New PointF(10, 10), 2).Count)
    End Sub

    <Fact>
    Public Sub ABCD5678AppendsTheDigitsOfTheLetters()
        Dim corners = "aB"
        ABCD5678(corners)
        ' The string passed in is changed in place, gaining "6" after "aB".
        Assert.Equal("aB6", corners)
    End Sub

    ''' <summary>Whether each point, given as x, y pairs, lies in rgn.</summary>
    Private Shared Function Visible(ByVal rgn As Region, ByVal ParamArray xy() As Integer) As String
        ' xy is read in pairs, so an odd trailing value is ignored.
        Return String.Join(" ", Enumerable.Range(0, xy.Length \ 2).Select(Function(i) rgn.IsVisible(xy(2 * i), xy(2 * i + 1)).ToString()))
    End Function
End Class
