' Jobs 13-22: tone and colour.
Public Class ToneTests
    <Fact>
    Sub HistogramCountsOnlyThePixelsOfARow()
        Dim f = Start()
        Bmp("h7.bmp", 7, 30, Function(x, y) Color.FromArgb(100 + x, 120, 140))   ' rows carry 3 padding bytes
        Read(f, "h7.bmp")
        f.CheckHst1.Checked = True
        f.ComHstGrm.PerformClick()
        Assert.Equal({"100", "106"}, {f.TxtRng_1.Text, f.TxtRng_2.Text})
    End Sub
End Class
