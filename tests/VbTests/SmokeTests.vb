<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
Public Class SmokeTests
    <Fact>
    Public Sub Horz()
        Dim bar As New 变速滚动条.HorzScrollbar()
        bar.Size = New Size(140, 14)
        Dim hits As Integer = 0
        AddHandler bar.滚动Event, Sub(s, o, n) hits += 1
        bar.滚动(1)
        Assert.Equal(1, bar.第几列)
        Dim bmp As Bitmap = Nothing
        bar.makeFace(bmp)
        Assert.NotNull(bmp)
    End Sub
End Class
