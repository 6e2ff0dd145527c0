''' <summary>
''' 变速滚动条.VertScrollbar as its constructor builds it: 15 x 128, arrows 15 high, so the track
''' is 98 pixels for 82 rows of which 19 show.
''' </summary>
Public Class VertScrollbarTests
    Private ReadOnly bar As New 变速滚动条.VertScrollbar()
    Private ReadOnly moves As New List(Of String)

    Public Sub New()
        ' Each 滚动Event is logged as old>new, so the assertions see every move in order.
        AddHandler bar.滚动Event, Sub(s, oldValue, newValue) moves.Add(oldValue & ">" & newValue)
    End Sub

    <Fact>
    Public Sub ArrowClicksScrollByOneReportAndMoveTheThumb()
        Raise(bar.加, "OnClick", EventArgs.Empty)
        Raise(bar.加, "OnClick", EventArgs.Empty)
        Raise(bar.减, "OnClick", EventArgs.Empty)
        Assert.Equal("0>1 1>2 2>1", String.Join(" ", moves))
        Assert.Equal(1, bar.第几行)
        ' The thumb height 23 matches 98 × 19 / 82 ≈ 22.7 rounded. Row 1 puts its top at 15 + 98 /
        ' 82 ≈ 16.2, so 16.
        Assert.Equal(16, bar.滑块.Top)
        Assert.Equal(23, bar.滑块.Height)
    End Sub

    <Fact>
    Public Sub ScrollStopsAtBothEndsAndReportsOnlyMoves()
        bar.滚动(-1)
        bar.滚动(0)
        bar.滚动(100)
        bar.滚动(1)
        bar.滚动(-200)
        ' Only the clamped jumps to 82 and back to 0 are reported. Zero steps and steps past an
        ' end raise nothing.
        Assert.Equal("0>82 82>0", String.Join(" ", moves))
    End Sub

    <Fact>
    Public Sub HeldPressOnTheTrackRepeatsTowardsThePressAndStopsAtTheEnd()
        bar.第几行 = 80
        ' Holding at y 100 repeats +1 steps until row 82, where the timer stops itself.
        Raise(bar, "OnMouseDown", Mouse(5, 100))
        PumpUntil(Function() Not bar.Timer.Enabled)
        Assert.Equal("80>81 81>82", String.Join(" ", moves))
        ' A press at y 20 steps back towards it; after release the timer is off and the third
        ' logged move is 82>81.
        Raise(bar, "OnMouseDown", Mouse(5, 20))
        PumpUntil(Function() bar.第几行 < 82)
        Raise(bar, "OnMouseUp", Mouse(5, 20))
        Assert.False(bar.Timer.Enabled)
        Assert.Equal("82>81", moves(2))
    End Sub

    <Fact>
    Public Sub DraggingTheThumbSetsTheRowAndItsEndsGiveExactlyZeroAndAll()
        ' A 49-pixel drag moves the top from 15 to 64, and 49 × 82 / 98 = 41.
        Drag(bar.滑块, New Point(200, 200), New Point(200, 249))
        Assert.Equal(64, bar.滑块.Top)
        Assert.Equal(41, bar.第几行)
        ' Drags far past either end clamp the thumb at its limits, where the row is exactly 82 or
        ' 0.
        Drag(bar.滑块, New Point(200, 10), New Point(200, 400))
        Assert.Equal(bar.滑块.Top最大值(), bar.滑块.Top)
        Assert.Equal(82, bar.第几行)
        Drag(bar.滑块, New Point(200, 400), New Point(200, 10))
        Assert.Equal(0, bar.第几行)
    End Sub

    <Fact>
    Public Sub DoubleClickJumpsToTheTrackPointButNotFromTheArrows()
        ' y 5 and y 120 fall on the 15-pixel arrows and move nothing. y 64 is 49 pixels into the
        ' track, which gives row 41.
        Raise(bar, "OnMouseDoubleClick", Mouse(5, 5))
        Raise(bar, "OnMouseDoubleClick", Mouse(5, 120))
        Assert.Empty(moves)
        Raise(bar, "OnMouseDoubleClick", Mouse(5, 64))
        Assert.Equal("0>41", String.Join(" ", moves))
    End Sub

    <Fact>
    Public Sub ThumbKeepsItsMinimumIsCappedByTheTrackAndVanishesWhenAllFits()
        bar.行数 = 1000
        bar.显示几行 = 1
        ' One of 1000 rows keeps the 5-pixel minimum. At height 32 the track is 32 − 30 = 2
        ' pixels, which caps the thumb.
        Assert.Equal(5, bar.滑块.Height)
        bar.Size = New Size(15, 32)
        Assert.Equal(2, bar.滑块.Height)
        bar.显示几行 = 1001
        ' Showing more rows than exist hides the thumb. With no rows, the thumb also sits at its
        ' top limit.
        Assert.Equal(0, bar.滑块.Height)
        Assert.NotNull(Face(bar))
        bar.行数 = 0
        Assert.Equal(0, bar.滑块.Height)
        Assert.Equal(bar.滑块.Top最小值(), bar.滑块.Top)
    End Sub

    <Fact>
    Public Sub ResizeKeepsTheArrowsSquare()
        bar.Size = New Size(20, 200)
        Assert.Equal(20, bar.加.Height)
        Assert.Equal(20, bar.减.Height)
        ' The track is 200 − 2 × 20 = 160 pixels.
        Assert.Equal(160, bar.拖动范围())
    End Sub

    <Fact>
    Public Sub FaceDrawsTheThumbAndBothArrowsOverTheHatch()
        bar.第几行 = 41
        Dim whole = Face(bar)
        Assert.Equal(Face(bar.滑块).GetPixel(7, 3), whole.GetPixel(7, bar.滑块.Top + 3))
        Assert.Equal(Face(bar.减).GetPixel(7, 3), whole.GetPixel(7, 3))
        Assert.Equal(Face(bar.加).GetPixel(7, 3), whole.GetPixel(7, bar.Height - bar.加.Height + 3))
        ' Row 41 puts the thumb's top at 15 + 49 = 64, so y 20 lies on the hatch, where
        ' neighbouring pixels differ.
        Assert.NotEqual(whole.GetPixel(7, 20), whole.GetPixel(8, 20))
    End Sub
End Class
