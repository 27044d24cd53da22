' Jobs 13-22: tone and colour.
Public Class ToneTests
    ''' <summary>
    ''' Writes a 41 by 30 picture of one colour, reads it into f and returns f, so it can wrap
    ''' Start.
    ''' </summary>
    Private Shared Function Flat(f As PhotBmPlay, r As Integer, g As Integer, b As Integer) As PhotBmPlay
        Bmp("flat.bmp", 41, 30, Function(x, y) Color.FromArgb(r, g, b))
        Read(f, "flat.bmp")
        Return f
    End Function

    ''' <summary>
    ''' Joins the non-empty entries of P3TxtTb with "|", so one Contains can search them all.
    ''' </summary>
    Private Shared Function P3(f As PhotBmPlay) As String
        Return String.Join("|", f.P3TxtTb.Where(Function(t) t IsNot Nothing))
    End Function

    <Fact>
    Sub GammaRaisesTheMidtonesAndRefusesText()
        Dim f = Flat(Start(), 64, 64, 64)
        f.TxtGamm0.Text = "2.0" : f.TxtGamm1.Text = "2.0" : f.TxtGamm2.Text = "2.0"
        f.ComGamma.PerformClick()
        ' The expected 128 agrees with 255*(64/255)^0.5 ≈ 127.7, rounded.
        Assert.Equal("128,128,128", Px(40, 29))
        f.TxtGamm0.Text = "abc"
        f.ComGamma.PerformClick()
        Assert.Equal("ｴﾗｰ:ｶﾞﾝﾏ補正", f.LabMssg.Text)
        f.TxtGamm0.Text = "1" : f.TxtGamm1.Text = "1" : f.TxtGamm2.Text = "1"
        f.ComGamma.PerformClick()
        ' A gamma of 1 for all three colours is skipped with a message of its own.
        Assert.Equal("ｶﾞﾝﾏが全て1.0の時は無処理。", f.LabMssg.Text)
    End Sub

    <Fact>
    Sub BrightnessAndContrastAfterAYes()
        Dim f = Flat(Start(), 200, 100, 20)
        f.TxtFct.Text = "1.5" : f.TxtSft.Text = "10"
        Answer = "NO"
        Dialogs(Sub() f.ComKaicho.PerformClick())
        Assert.Equal("200,100,20", Px(0, 0))
        Answer = "YES"
        Dialogs(Sub() f.ComKaicho.PerformClick())
        ' With factor 1.5 and shift 10, red rises to 247, green drops to 97 and blue reaches its
        ' floor of 0.
        Assert.Equal("247,97,0", Px(40, 29))
    End Sub

    <Fact>
    Sub LimiterClampsEachColour()
        Dim f = Start()
        ' Each column is a grey of 6*x, from 0 at x=0 to 240 at x=40.
        Bmp("g.bmp", 41, 30, Function(x, y) Color.FromArgb(6 * x, 6 * x, 6 * x))
        Read(f, "g.bmp")
        f.TxtRng_7.Text = "30" : f.TxtRng_8.Text = "200"
        f.ButtLimit.PerformClick()
        ' Only red is clamped to 30..200: red 0 rises to 30 and red 240 falls to 200, while green
        ' and blue keep 0 and 240.
        Assert.Equal({"30,0,0", "200,240,240"}, {Px(0, 0), Px(40, 0)})
        f.TxtRng_7.Text = "-1"
        f.ButtLimit.PerformClick()
        Assert.Equal("エラー：変更後の数値が不適切", f.LabMssg.Text)
    End Sub

    <Fact>
    Sub HistogramRangesAndColourAveraging()
        Dim f = Start()
        Bmp("h7.bmp", 7, 30, Function(x, y) Color.FromArgb(100 + 5 * x, 120, 140))   ' rows carry 3 padding bytes
        Read(f, "h7.bmp")
        f.CheckHst1.Checked = True
        ' The red range is 100..130, the smallest and largest of 100+5*x for x from 0 to 6.
        f.ComHstGrm.PerformClick()
        Assert.Equal({"100", "130"}, {f.TxtRng_1.Text, f.TxtRng_2.Text})
        Dim scale = CInt(Field(f, "HistDai"))
        ' ComHstDai1 doubles the HistDai scale, and ComHstDai0 brings it back.
        f.ComHstDai1.PerformClick()
        Assert.Equal(scale * 2, CInt(Field(f, "HistDai")))
        f.ComHstDai0.PerformClick()
        Assert.Equal(scale, CInt(Field(f, "HistDai")))
        f.TxtRng_3.Text = "0" : f.TxtRng_4.Text = "255" : f.TxtRng_5.Text = "0" : f.TxtRng_6.Text = "255"
        ' Red is stretched from 100..130 to 0..255 while green and blue keep full ranges, so x=0
        ' becomes 0 and x=6 becomes 255.
        f.ComHeikin.PerformClick()
        Assert.Equal({"0,120,140", "255,120,140"}, {Px(0, 0), Px(6, 29)})
        f.TxtRng_1.Text = "0" : f.TxtRng_2.Text = "200" : f.TxtRng_3.Text = "120" : f.TxtRng_4.Text = "120"
        f.ComHeikin.PerformClick()                      ' red alone is mapped; green's one level is left
        ' At x=3 red became (115-100)*255/30 ≈ 128 in the first step, and this step makes it
        ' 128*255/200 ≈ 163.
        Assert.Equal({"163,120,140", "R変更した。(現在,ｶﾞﾝﾏ補正は併用せず)"}, {Px(3, 0), f.LabMssg.Text})
        f.TxtRng_1.Text = ""
        f.ComHeikin.PerformClick()
        ' An empty bound gives the averaging error.
        Assert.Equal("平均化：ｴﾗｰ", f.LabMssg.Text)
    End Sub

    <Fact>
    Sub MonochromeUsesTheLumaWeights()
        Dim f = Flat(Start(), 60, 40, 195)
        f.ComWhitBlck.PerformClick()
        ' The weights give 0.299*60 + 0.587*40 + 0.114*195 ≈ 63.7, which rounds to 64.
        Assert.Equal("64,64,64", Px(40, 29))
    End Sub

    <Fact>
    Sub NormalizeFlattensALonePeak()
        Dim f = Start()
        ' One pixel of 200 sits at (20, 15) on a ground of 100.
        Bmp("p.bmp", 41, 30, Function(x, y) If(x = 20 And y = 15, Color.FromArgb(200, 200, 200), Color.FromArgb(100, 100, 100)))
        Read(f, "p.bmp")
        f.ComNormal.PerformClick()
        ' Byte 60 of row 15 is the blue byte of x=20, at 3 bytes a pixel. After one run it lies
        ' strictly between peak and ground, and the ground stays 100.
        Dim once = PhotStd.BmpTb2(15 * PhotStd.ScnHaba2 + 60)
        Assert.InRange(once, 101, 199)
        Assert.Equal("100,100,100", Px(5, 5))
        f.Check2.Checked = True                 ' fill mode: only into empty levels
        f.ComNormal.PerformClick()
        ' Fill mode moves the peak lower still, yet keeps it above 100.
        Assert.InRange(PhotStd.BmpTb2(15 * PhotStd.ScnHaba2 + 60), 101, once - 1)
    End Sub

    <Fact>
    Sub ToneCurve2AppliesTheCurveAndSkipsAStraightOne()
        Dim f = Flat(Start(), 10, 100, 200)
        ' With Nsokbak at 2 the curve counts as straight and nothing is done.
        PhotStd.Nsokbak = 2
        f.ComTonCurv2.PerformClick()
        Assert.Equal("カーブが直線の場合処理せず", f.LabMssg.Text)
        PhotStd.Nsokbak = 3
        ' With 3 and an inverted TonCrv0, each level v becomes 255-v, so 10,100,200 gives
        ' 245,155,55.
        For i = 0 To 255 : PhotStd.TonCrv0(i) = 255 - i : Next
        f.ComTonCurv2.PerformClick()
        Assert.Equal("245,155,55", Px(40, 29))
    End Sub

    <Fact>
    Sub ColourMenuKeepsOneColourAndDrawsTheGraphs()
        Dim f = Flat(Start(), 10, 100, 200)
        Menu(f, 7)
        ' Items 7 and 8 draw graphs and say so, while item 12 acts only in 16-bit mode.
        Assert.Contains("ガンマ指標グラフ", f.LabMssg.Text)
        Menu(f, 8)
        Assert.Contains("色別ガンマカーブ", f.LabMssg.Text)
        Menu(f, 12)
        Assert.Equal("not-16bit: nop", f.LabMssg.Text)
        Menu(f, 10)
        ' Item 10 keeps green alone, turning 10,100,200 into 0,100,0, and item 9 applied after it
        ' leaves black.
        Assert.Equal("0,100,0", Px(40, 29))
        Menu(f, 9)
        Assert.Equal("0,0,0", Px(40, 29))
    End Sub

    <Fact>
    Sub SixteenBitModeWorksOnTheWideTable()
        Dim f = Start()
        Raise(f.Check16b, "OnClick", EventArgs.Empty)   ' a user's click, which raises CheckStateChanged
        Flat(f, 64, 64, 64)
        ' Here the wide table holds 100 times the 8-bit level, so 64 gives 6400.
        Assert.Equal(6400, f.B16Tb2(0))
        f.TxtGamm0.Text = "2.0" : f.TxtGamm1.Text = "2.0" : f.TxtGamm2.Text = "2.0"
        f.ComGamma.PerformClick()
        Assert.Equal("128,128,128", Px(40, 29))
        ' Gamma 2.0 works on the wide table too, which ends near 12800, about 100 times 128.
        Assert.InRange(f.B16Tb2(0), 12700, 12800)
        Menu(f, 12)
        Assert.Contains("Lvl R128～128", P3(f))
        Menu(f, 9)
        ' Item 9 is refused in 16-bit mode.
        Assert.Equal("16bitﾃﾞｰﾀModeのとき選択できません。", f.LabMssg.Text)
        Bmp("c.bmp", 41, 30, Function(x, y) If((x + y) Mod 2 = 0, Color.FromArgb(100, 100, 100), Color.FromArgb(120, 120, 120)))
        Dialogs(Sub() Read(f, "c.bmp"))
        ' Normalizes a two-level checkerboard, and then 16-bit undo is switched off.
        Dialogs(Sub() f.ComNormal.PerformClick())
        Menu(f, 13)                                     ' 16-bit undo off: normalize keeps to the new picture
        Dialogs(Sub() Flat(f, 150, 150, 150))
        Dialogs(Sub() f.ComNormal.PerformClick())
        ' Normalizing a new flat 150 picture leaves every pixel at 150, so nothing carries over
        ' from the checkerboard.
        Assert.All(Enumerable.Range(0, 41 * 30).Select(Function(i) Px(i Mod 41, i \ 41)), Sub(p) Assert.Equal("150,150,150", p))
        Raise(f.Check16b, "OnClick", EventArgs.Empty)
        ' Switching 16-bit mode off shrinks the wide table to two elements.
        Assert.Equal(2, f.B16Tb2.Length)
    End Sub

    <Fact>
    Sub ExtensionPanelColourSlideAndColourDifference()
        Dim f = Flat(Start(), 100, 100, 100)
        f.ComSpeCom.PerformClick()
        f.TxtRGB0.Text = "10" : f.TxtRGB1.Text = "20" : f.TxtRGB2.Text = "30"
        ' The first click sets the background from the RGB boxes, and a second click goes back to
        ' 176,176,176.
        f.ComBkColr.PerformClick()
        Assert.Equal(Color.FromArgb(10, 20, 30).ToArgb(), f.BackColor.ToArgb())
        f.ComBkColr.PerformClick()
        Assert.Equal(Color.FromArgb(176, 176, 176).ToArgb(), f.BackColor.ToArgb())
        f.TxtRGB0.Text = "300"
        f.ComBkColr.PerformClick()
        ' A value over 255 is refused.
        Assert.Equal("R,G,B：色数値が不適当。", f.LabMssg.Text)

        f.TxtRGB0.Text = "0" : f.TxtRGB1.Text = "0" : f.TxtRGB2.Text = "0"
        f.TextSld0.Text = "1.5" : f.TextSld1.Text = "0" : f.TextSld2.Text = "100"
        Dialogs(Sub() f.ComSLide.PerformClick())
        ' The slide rises about 1.25 a column: 100 at column 1, 125 at column 21 and 149 at column
        ' 40.
        Assert.Equal({"100,100,100", "125,125,125", "149,149,149"}, {Px(1, 0), Px(21, 0), Px(40, 29)})

        Dialogs(Sub() Flat(f, 200, 128, 56))   ' the edited picture is dropped after a Yes
        f.Txtsaid.Text = "1.5" : f.Txtsai2.Text = "1"
        f.ComSaid.PerformClick()
        ' Green stays 128 while red and blue move 22 apart in opposite ways, 200 to 222 and 56 to
        ' 34.
        Assert.Equal("222,128,34", Px(40, 29))
    End Sub
End Class
