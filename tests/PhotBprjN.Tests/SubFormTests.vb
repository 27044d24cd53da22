' Jobs 32-34: the sub-forms, driven inside their modal loops.
Public Class SubFormTests
    <Fact>
    Sub LevelFrmRefusesBadRangesAndLeavesThePicture()
        Dim f = Start()
        Bmp("a.bmp", 40, 30, Function(x, y) Color.FromArgb(50 + 2 * x, 30 + 3 * y, 80 + x + y))
        Read(f, "a.bmp")
        Dim before = Px(10, 5), said = ""
        Dialogs(Sub() f.ButtLvlSlid.PerformClick(),
                Sub(l As LevelFrm)
                    l.TextBox1L.Text = "200" : l.TextBox1R.Text = "100"
                    l.ComHose.PerformClick()
                End Sub)
        Assert.Equal(before, Px(10, 5))
        Dialogs(Sub() f.ButtLvlSlid.PerformClick(),
                Sub(l As LevelFrm)
                    l.TextBox1L.Text = "0" : l.TextBox1R.Text = "255" : l.TextBox2L.Text = ""
                    l.ComHose.PerformClick()
                    said = l.LabMssg.Text
                End Sub)
        Assert.Equal(before, Px(10, 5))
        Assert.True(said.Contains("平均化：ｴﾗｰ"), said)
    End Sub
End Class
