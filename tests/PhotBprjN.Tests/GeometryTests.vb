' Jobs 23-31: geometry, filters and picture handling.
Public Class GeometryTests
    <Fact>
    Sub ARightClickOnPict2ReleasesTheClipFrameAndTheButtons()
        Dim f = Start()
        Bmp("a.bmp", 40, 30, Function(x, y) Color.FromArgb(2 * x, 3 * y, 80))
        Read(f, "a.bmp")
        f.ComSpeCom.PerformClick()
        f.ComClip.PerformClick()
        Assert.False(f.ButtRot.Enabled)
        Mouse(f.Pict2, "OnMouseDown", 5, 5, MouseButtons.Right)
        Assert.True(f.ComBReadImg.Enabled And f.ButtRot.Enabled)
        f.ComWhitBlck.PerformClick()          ' an edit, so that there is something to undo
        f.ComClip.PerformClick()
        f.ComUndo.PerformClick()
        Assert.StartsWith("ｸﾘｯﾋﾟﾝｸﾞ解除した。", f.LabMssg.Text)
        Assert.True(f.ComBReadImg.Enabled And f.ButtRot.Enabled)
    End Sub

    <Fact>
    Sub CompositeAveragesOnlyThePixelsBothPicturesHold()
        Dim f = Start()
        Bmp("t.bmp", 64, 48, Function(x, y) Color.FromArgb(100, 100, 100))
        Bmp("r.bmp", 41, 29, Function(x, y) Color.FromArgb(200, 200, 200))   ' rows carry padding
        Read(f, "t.bmp")
        f.ComSpeCom.PerformClick()
        f.TxtBmpFnam.Text = "r.bmp"
        f.ComRead2.PerformClick()
        f.ComSgose1.PerformClick()
        Assert.Equal({"150,150,150", "100,100,100", "100,100,100"}, {Px(40, 28), Px(41, 0), Px(0, 29)})
    End Sub
End Class
