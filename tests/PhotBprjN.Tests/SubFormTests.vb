' Jobs 32-34: the sub-forms, driven inside their modal loops.
Public Class SubFormTests
    <Fact>
    Sub LevelFrmMapsTheHistogramRangesOntoTheMainPictureAndRefusesBadRanges()
        Dim f = Start()
        ' With no picture read, the level form does not open and only a message is shown.
        f.ButtLvlSlid.PerformClick()
        Assert.Equal("画像が読まれて無いので処理不能。", f.LabMssg.Text)
        ' Gradient gives red 50..130 across x, green 30..117 down y and blue 80..149, which are
        ' exactly the ranges the histogram must find.
        Bmp("a.bmp", 41, 30, Gradient)
        Read(f, "a.bmp")
        Dialogs(Sub() f.ButtLvlSlid.PerformClick(),
                Sub(l As LevelFrm)
                    l.ComHstGrm.PerformClick()
                    ' ButtBFcopy copies the found ranges into the main form's TxtRng boxes. All
                    ' output ranges are set to 0..255 before ComHose applies the mapping.
                    l.ButtBFcopy.PerformClick()
                    l.TextBox2L.Text = "0" : l.TextBox2R.Text = "255" : l.TextBox4L.Text = "0"
                    l.TextBox4R.Text = "255" : l.TextBox6L.Text = "0" : l.TextBox6R.Text = "255"
                    l.ComHose.PerformClick()
                End Sub)
        Assert.Equal({"50", "130", "30", "117", "80", "149"}, {f.TxtRng_1.Text, f.TxtRng_2.Text, f.TxtRng_3.Text, f.TxtRng_4.Text, f.TxtRng_5.Text, f.TxtRng_6.Text})
        ' Each colour is stretched from its range to 0..255: red (70-50)*255/80 ≈ 64, green
        ' (45-30)*255/87 ≈ 44 and blue (95-80)*255/69 ≈ 55.
        Assert.Equal("64,44,55", Px(10, 5))               ' (70,45,95) mapped linearly

        Dim before = Px(10, 5), said = ""                 ' a refused correction leaves the picture
        Dialogs(Sub() f.ButtLvlSlid.PerformClick(),
                Sub(l As LevelFrm)
                    ' A left bound above the right one is refused, and the picture stays as it
                    ' was.
                    l.TextBox1L.Text = "200" : l.TextBox1R.Text = "100"
                    l.ComHose.PerformClick()
                End Sub)
        Assert.Equal(before, Px(10, 5))
        Dialogs(Sub() f.ButtLvlSlid.PerformClick(),
                Sub(l As LevelFrm)
                    ' An empty bound gives the averaging error in the form's own message and
                    ' likewise changes nothing.
                    l.TextBox1L.Text = "0" : l.TextBox1R.Text = "255" : l.TextBox2L.Text = ""
                    l.ComHose.PerformClick()
                    said = l.LabMssg.Text
                End Sub)
        Assert.Equal(before, Px(10, 5))
        Assert.True(said.Contains("平均化：ｴﾗｰ"), said)

        Dim failed As Exception = Nothing                 ' the histogram of a 7-wide picture, then of black and white
        ' For a 7-wide picture, whose rows are padded, and for a picture of only two levels, the
        ' histogram must not throw and must report red's full range.
        For Each p In {"h7.bmp", "bw.bmp"}
            Bmp(p, 7, 30, If(p = "bw.bmp", Function(x, y) If(x < 3, Color.Black, Color.White), Function(x, y) Color.FromArgb(100 + 5 * x, 120, 140)))
            Dialogs(Sub() Read(f, p))
            Dialogs(Sub() f.ButtLvlSlid.PerformClick(),
                    Sub(l As LevelFrm)
                        Try : l.ComHstGrm.PerformClick() : Catch ex As Exception : failed = ex : End Try
                        said = l.LabMssg.Text
                    End Sub)
            Assert.Null(failed)
            Assert.StartsWith(If(p = "bw.bmp", "Red:0-255", "Red:100-130"), said)
        Next
    End Sub

    <Fact>
    Sub ToneCurveFromAPointDraggedOnTheCurve()
        Dim f = Start()
        f.ComTonCurv.PerformClick()
        Assert.Equal("画像が読まれて無いので処理不能。", f.LabMssg.Text)
        Bmp("g.bmp", 41, 30, Function(x, y) Color.FromArgb(128, 128, 128))
        ' A flat grey of 128 means every pixel follows the curve at level 128.
        Read(f, "g.bmp")
        Dialogs(Sub() f.ComTonCurv.PerformClick(),
                Sub(s As SplineFrm)
                    Mouse(s.Pict3, "OnMouseDown", 130, 129)    ' the point (128,128) on the straight curve
                    Mouse(s.Pict3, "OnMouseMove", 130, 79)     ' dragged up to (128,178)
                    Mouse(s.Pict3, "OnMouseUp", 130, 79)
                    ' With no single colour chosen, the curve goes to TonCrv0, and each channel of
                    ' every pixel becomes its value at 128, rounded.
                    s.ComHose.PerformClick()
                End Sub)
        Assert.InRange(PhotStd.TonCrv0(128), 177, 179)
        Assert.Equal(CInt(PhotStd.TonCrv0(128) + 0.5) & "," & CInt(PhotStd.TonCrv0(128) + 0.5) & "," & CInt(PhotStd.TonCrv0(128) + 0.5), Px(0, 0))
        Dialogs(Sub() f.ComTonCurv.PerformClick(),
                Sub(s As SplineFrm)
                    s.Option1.Checked = True                    ' the red curve alone
                    Mouse(s.Pict3, "OnMouseDown", 130, 129)
                    ' On Pict3 a level is 257 minus y, and x is the level plus 2, so y 179 gives
                    ' 78 for the red curve alone.
                    Mouse(s.Pict3, "OnMouseMove", 130, 179)
                    Mouse(s.Pict3, "OnMouseUp", 130, 179)
                    s.ComHose.PerformClick()
                End Sub)
        Assert.InRange(PhotStd.TonCrv1(128), 77, 79)
        ' The green curve is left straight, so it is still 128 at 128.
        Assert.Equal(128, PhotStd.TonCrv2(128), 0)
    End Sub

    <Fact>
    Sub LensCurvePointsSavedReadAndApplied()
        Dim f = Start()
        Bmp("a.bmp", 41, 30, Gradient)
        Read(f, "a.bmp")
        f.ComSpeCom.PerformClick()
        f.TextWaiRt.Text = "5"
        ' A rate of 5 is refused before anything is drawn.
        f.ComWaiInv.PerformClick()
        Assert.Equal("歪率が不適切：処理せず。", f.LabMssg.Text)
        f.TextWaiRt.Text = "0.1" : f.TextWaiBk.Text = "2"
        f.ComWaiGrph.PerformClick()
        Assert.StartsWith("歪曲率=", f.LabMssg.Text)
        Dim said = "", saved = ""
        Dialogs(Sub() f.ComWaiCurv.PerformClick(),
                Sub(l As Lens2Spline)
                    ' LArc holds each point with its x in row 0 and its level in row 1. The middle
                    ' point is found on Pict3 with the same +2 and 257-minus offsets, then dragged
                    ' 30 pixels to the right.
                    Dim arc = CType(Field(l, "LArc"), Short(,)), n = CInt(Field(l, "NArc")) \ 2
                    Mouse(l.Pict3, "OnMouseDown", arc(0, n) + 2, 257 - arc(1, n))
                    Mouse(l.Pict3, "OnMouseMove", arc(0, n) + 32, 257 - arc(1, n))
                    Mouse(l.Pict3, "OnMouseUp", arc(0, n) + 32, 257 - arc(1, n))
                    l.TextBox1.Text = "lens1"
                    ' The curve is written as "lens1" and read back as lens1.dat after a reset,
                    ' and the form reports 3 points.
                    l.ButtYwrite.PerformClick()
                    l.ComReset.PerformClick()
                    l.TextBox1.Text = "lens1.dat"
                    l.ButtYread.PerformClick()
                    said = l.LabMss2.Text
                    saved = File.ReadAllText(Path.Combine(Dir, "lens1.dat"))
                    File.WriteAllText(Path.Combine(Dir, "short.dat"), "2.50,3,191,0,200,128")   ' two fields short
                    l.TextBox1.Text = "short.dat"
                    ' Any exception message is kept, but the text must end with the form's message
                    ' that the point count contradicts the contents.
                    Try : l.ButtYread.PerformClick() : Catch ex As Exception : said &= ex.Message : End Try
                    said &= l.LabMssg.Text
                    l.TextBox1.Text = "lens1.dat"
                End Sub,
                Sub(l As Lens2Spline) l.ButtDel.PerformClick())  ' deletes lens1.dat after a Yes
        Assert.StartsWith("3点", said)
        Assert.EndsWith("ファイルの内容（点数）が矛盾", said)
        ' The field after the first comma of the saved file is the point count, 3.
        Assert.StartsWith(",3,", saved.Substring(saved.IndexOf(","c)))
        Assert.False(File.Exists(Path.Combine(Dir, "lens1.dat")))
        ' The bound works out to 191.5 - 32 + 5 = 164.5, which the dragged curve must pass at 128.
        Assert.True(PhotStd.CrvTb(128) > 191.5 + 128 * -2 * 32 / 256 + 5, PhotStd.CrvTb(128).ToString())
        Dim before = Px(0, 0)
        ' With the new curve in place, ComWaiInv changes pixel (0, 0).
        Dialogs(Sub() f.ComWaiInv.PerformClick())
        Assert.True(before <> Px(0, 0), f.LabMssg.Text)
    End Sub
End Class
