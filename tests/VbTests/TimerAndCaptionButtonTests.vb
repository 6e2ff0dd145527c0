''' <summary>
''' Checks the timer-repeat button and the caption buttons, driving them only through their
''' protected On… methods via Ui.Raise. The timer tests pump the message loop with PumpUntil so the
''' Windows Forms timer can tick. They read the pointer position that the test sets through
''' Cursor.Position. The caption test clicks both window buttons twice and compares the FaceText
''' glyph and the 还原状态 flag after each round. It then sets the arrow directions and presses the
''' resize grip.
''' </summary>
Public Class TimerButtonTests
    Private ReadOnly btn As New NoFocusButton.有定时器的按钮() With {.使用定时器 = True}

    <Fact>
    Public Sub HeldLeftButtonRaisesOnTimerUntilRelease()
        Dim ticks = 0
        AddHandler btn.OnTimer, Sub(sender) ticks += 1
        Raise(btn, "OnMouseDown", Mouse())
        PumpUntil(Function() ticks >= 2)
        Raise(btn, "OnMouseUp", Mouse())
        Assert.True(ticks >= 2)
        ' Release disables the timer even after it has ticked at least twice.
        Assert.False(btn.Timer.Enabled)
    End Sub

    <Fact>
    Public Sub DragShortensTheIntervalByTheAccelerationPerPixelDownToOneAndReleaseRestoresIt()
        btn.加速度 = 3
        Drag(btn, New Point(100, 100), New Point(102, 103), hold:=True)
        Assert.Equal(300, btn.Timer.Interval)
        Cursor.Position = New Point(100, 150)
        Raise(btn, "OnMouseMove", Mouse())
        ' A 50-pixel move from the press point at 3 per pixel matches 300 − 150. The larger move
        ' would fall below zero and is held at 1.
        Assert.Equal(150, btn.Timer.Interval)
        Cursor.Position = New Point(400, 150)
        Raise(btn, "OnMouseMove", Mouse())
        Assert.Equal(1, btn.Timer.Interval)
        Raise(btn, "OnMouseUp", Mouse())
        ' Release restores the interval the drag started from.
        Assert.Equal(300, btn.Timer.Interval)
        Assert.False(btn.Timer.Enabled)
    End Sub

    <Fact>
    Public Sub OnlyTheLeftButtonWith使用定时器StartsTheTimer()
        Raise(btn, "OnMouseDown", Mouse(button:=MouseButtons.Right))
        Assert.False(btn.Timer.Enabled)
        btn.使用定时器 = False
        Raise(btn, "OnMouseDown", Mouse())
        Assert.False(btn.Timer.Enabled)
    End Sub
End Class

Public Class CaptionButtonTests
    <Fact>
    Public Sub CaptionButtonsToggleAndShowTheirGlyphs()
        Dim maximize As New Form系统按钮样式.最大化按钮()
        Dim minimize As New Form系统按钮样式.最小化按钮()
        Dim glyphs As New List(Of String) From {maximize.FaceText, minimize.FaceText}
        For i = 1 To 2
            Raise(maximize, "OnClick", EventArgs.Empty)
            Raise(minimize, "OnClick", EventArgs.Empty)
            glyphs.Add(maximize.FaceText & minimize.FaceText & maximize.还原状态 & minimize.还原状态)
        Next
        ' Each round of clicks toggles both glyphs and 还原状态, so the second round returns to the
        ' starting "1" and "0".
        Assert.Equal("1 0 22TrueTrue 10FalseFalse", String.Join(" ", glyphs))

        Dim arrow As New Form系统按钮样式.滚动条箭头按钮()
        glyphs.Clear()
        For Each direction In {arrow.箭头, 2, 3, 1, 0}
            arrow.箭头 = direction
            glyphs.Add(arrow.FaceText)
        Next
        Assert.Equal("53465", String.Concat(glyphs))

        Dim grip As New Form系统按钮样式.控件右下角缩放器()
        Raise(grip, "OnMouseDown", Mouse())
        Assert.Equal("o MouseLeave", grip.FaceText & " " & grip.MouseButtonState)
    End Sub
End Class
