''' <summary>
''' 变速滚动条.HorzScrollbar as its constructor builds it: 140 x 14, arrows 14 wide, so the track
''' is 112 pixels for 82 columns of which 19 show.
''' </summary>
Public Class HorzScrollbarTests
    Private ReadOnly bar As New 变速滚动条.HorzScrollbar()
    Private ReadOnly moves As New List(Of String)

    Public Sub New()
        ' Each 滚动Event is logged as old>new. The joined string therefore lists every move in order
        ' and shows when none was raised.
        AddHandler bar.滚动Event, Sub(s, oldValue, newValue) moves.Add(oldValue & ">" & newValue)
    End Sub

    <Fact>
    Public Sub ArrowClicksScrollByOneReportAndMoveTheThumb()
        Raise(bar.加, "OnClick", EventArgs.Empty)
        Raise(bar.加, "OnClick", EventArgs.Empty)
        Raise(bar.减, "OnClick", EventArgs.Empty)
        Assert.Equal("0>1 1>2 2>1", String.Join(" ", moves))
        ' The thumb width 26 matches 112 × 19 / 82 ≈ 25.95 rounded. Column 1 puts its left at 15,
        ' which is the 14-pixel arrow plus 112 / 82 ≈ 1.37.
        Assert.Equal(1, bar.第几列)
        Assert.Equal(15, bar.滑块.Left)
        Assert.Equal(26, bar.滑块.Width)
    End Sub

    <Fact>
    Public Sub ScrollStopsAtBothEndsAndReportsOnlyMoves()
        ' Steps past an end, or by zero, raise nothing. From 0, +100 stops at 82, the column count
        ' itself. From 82, -200 stops at 0, so only two moves are logged.
        bar.滚动(-1)
        bar.滚动(0)
        bar.滚动(100)
        bar.滚动(1)
        bar.滚动(-200)
        Assert.Equal("0>82 82>0", String.Join(" ", moves))
    End Sub

    <Fact>
    Public Sub HeldPressOnTheTrackRepeatsTowardsThePressAndStopsAtTheEnd()
        bar.第几列 = 80
        ' Holding at x 120 repeats +1 steps on the timer. The timer turns itself off at column 82,
        ' which ends PumpUntil.
        Raise(bar, "OnMouseDown", Mouse(120, 5))
        PumpUntil(Function() Not bar.Timer.Enabled)
        Assert.Equal("80>81 81>82", String.Join(" ", moves))
        ' A press at x 20 steps back towards it; after release the timer is off and the third
        ' logged move is 82>81.
        Raise(bar, "OnMouseDown", Mouse(20, 5))
        PumpUntil(Function() bar.第几列 < 82)
        Raise(bar, "OnMouseUp", Mouse(20, 5))
        Assert.False(bar.Timer.Enabled)
        Assert.Equal("82>81", moves(2))
    End Sub

    <Fact>
    Public Sub HeldArrowRepeatsTheClickUntilTheEndThenItsTimerStops()
        bar.第几列 = 79
        Raise(bar.加, "OnMouseDown", Mouse())
        PumpUntil(Function() Not bar.加.Timer.Enabled)
        Assert.Equal("79>80 80>81 81>82", String.Join(" ", moves))
        Assert.False(bar.加.Timer.Enabled)
    End Sub

    <Fact>
    Public Sub DraggingTheThumbSetsTheColumnAndItsEndsGiveExactlyZeroAndAll()
        ' A 30-pixel drag moves the thumb from 14 to 44, and 30 × 82 / 112 ≈ 21.96 gives column
        ' 22.
        Drag(bar.滑块, New Point(200, 200), New Point(230, 200))
        Assert.Equal(44, bar.滑块.Left)
        Assert.Equal(22, bar.第几列)
        ' Drags far past either end clamp the thumb at its limits, where the column is exactly 82
        ' or 0.
        Drag(bar.滑块, New Point(300, 200), New Point(600, 200))
        Assert.Equal(bar.滑块.Left最大值(), bar.滑块.Left)
        Assert.Equal(82, bar.第几列)
        Drag(bar.滑块, New Point(600, 200), New Point(100, 200))
        Assert.Equal(0, bar.第几列)
    End Sub

    <Fact>
    Public Sub DoubleClickJumpsToTheTrackPointButNotFromTheArrows()
        ' x 5 and x 135 fall on the 14-pixel arrows and move nothing. x 70 is 56 pixels into the
        ' track, and 56 × 82 / 112 = 41.
        Raise(bar, "OnMouseDoubleClick", Mouse(5, 5))
        Raise(bar, "OnMouseDoubleClick", Mouse(135, 5))
        Assert.Empty(moves)
        Raise(bar, "OnMouseDoubleClick", Mouse(70, 5))
        Assert.Equal("0>41", String.Join(" ", moves))
    End Sub

    <Fact>
    Public Sub ThumbKeepsItsMinimumIsCappedByTheTrackAndVanishesWhenAllFits()
        bar.列数 = 1000
        bar.显示几列 = 1
        ' One of 1000 columns would give a thumb under one pixel wide, so the 5-pixel minimum
        ' applies.
        Assert.Equal(5, bar.滑块.Width)
        bar.Size = New Size(30, 14)
        ' At width 30 the track is 30 − 28 = 2 pixels, which caps the thumb below its minimum.
        Assert.Equal(2, bar.滑块.Width)
        bar.显示几列 = 1001
        ' Showing more columns than exist hides the thumb, and the face still builds with a
        ' zero-width thumb.
        Assert.Equal(0, bar.滑块.Width)
        Assert.NotNull(Face(bar))
        bar.列数 = 0
        Assert.Equal(0, bar.滑块.Width)
        Assert.Equal(bar.滑块.Left最小值(), bar.滑块.Left)
    End Sub

    <Fact>
    Public Sub ResizeKeepsTheArrowsSquare()
        bar.Size = New Size(200, 20)
        Assert.Equal(20, bar.加.Width)
        Assert.Equal(20, bar.减.Width)
        ' The track is 200 − 2 × 20 = 160 pixels.
        Assert.Equal(160, bar.拖动范围())
    End Sub

    <Fact>
    Public Sub FaceDrawsTheThumbAndBothArrowsOverTheHatch()
        bar.第几列 = 41
        Dim whole = Face(bar)
        Assert.Equal(Face(bar.滑块).GetPixel(3, 7), whole.GetPixel(bar.滑块.Left + 3, 7))
        Assert.Equal(Face(bar.减).GetPixel(3, 7), whole.GetPixel(3, 7))
        Assert.Equal(Face(bar.加).GetPixel(3, 7), whole.GetPixel(bar.Width - bar.加.Width + 3, 7))
        ' Column 41 puts the thumb's left at 14 + 56 = 70, so x 20 lies on the hatch, where
        ' neighbouring pixels differ.
        Assert.NotEqual(whole.GetPixel(20, 7), whole.GetPixel(21, 7))
    End Sub
End Class
