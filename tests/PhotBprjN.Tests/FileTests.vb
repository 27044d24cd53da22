Imports System.Drawing.Imaging

' Jobs 5-7: read, reference draw and save, in folders named with upper-case letters.
Public Class FileTests
    ''' <summary>
    ''' The checks after each Read look at the shared PhotStd size fields and Px, so they see the
    ''' picture just read.
    ''' </summary>
    <Fact>
    Sub ReadsA24BitAGreyAndAJpegPicture()
        Dim f = Start()
        Bmp("Grad.bmp", 41, 30, Gradient)
        Read(f, "Grad.bmp")
        Assert.Equal({41, 30}, {PhotStd.BmpWdt2, PhotStd.BmpHgt2})
        Assert.Equal("130,117,149", Px(40, 29))

        ' An 8-bit indexed grey picture whose palette entry i is grey i, so a byte written as
        ' x*20+y reads back as that grey: at (9,5) it is 9*20+5 = 185.
        Using g As New Bitmap(10, 6, PixelFormat.Format8bppIndexed)
            Dim pal = g.Palette
            For i = 0 To 255 : pal.Entries(i) = Color.FromArgb(i, i, i) : Next
            g.Palette = pal
            Dim d = g.LockBits(New Rectangle(0, 0, 10, 6), ImageLockMode.WriteOnly, g.PixelFormat)
            ' y copies row so the lambda below captures a plain local rather than the loop
            ' variable.
            For row = 0 To 5 : Dim y = row
                ' Rows are addressed by Stride, not by width: 10 one-byte pixels sit in a row
                ' padded to 12 bytes.
                Runtime.InteropServices.Marshal.Copy(Enumerable.Range(0, 10).Select(Function(x) CByte(x * 20 + y)).ToArray(), 0, d.Scan0 + y * d.Stride, 10)
            Next
            g.UnlockBits(d)
            g.Save(Path.Combine(Dir, "Grey.bmp"), ImageFormat.Bmp)
        End Using
        Read(f, "Grey.bmp")
        Assert.Equal({10, 6}, {PhotStd.BmpWdt2, PhotStd.BmpHgt2})
        Assert.Equal("185,185,185", Px(9, 5))

        ' JPEG is lossy, so the flat colour 200,100,50 is checked at the middle pixel to within 5
        ' on each channel rather than exactly.
        Using j As New Bitmap(16, 8)
            Graphics.FromImage(j).Clear(Color.FromArgb(200, 100, 50))
            j.Save(Path.Combine(Dir, "Flat.jpg"), ImageFormat.Jpeg)
        End Using
        Read(f, "Flat.jpg")
        Assert.Equal({16, 8}, {PhotStd.BmpWdt2, PhotStd.BmpHgt2})
        Dim c = Px(8, 4).Split(","c).Select(AddressOf Integer.Parse).ToArray()
        Assert.InRange(c(0), 195, 205) : Assert.InRange(c(1), 95, 105) : Assert.InRange(c(2), 45, 55)

        ' An empty name must be refused with a message asking for a file name.
        f.TxtBmpFnam.Text = ""
        f.ComBReadImg.PerformClick()
        Assert.Equal("ﾌｧｲﾙ名を指定して下さい。", f.LabMssg.Text)
    End Sub

    ''' <summary>
    ''' The width is zeroed first so that a size left in the shared PhotStd by an earlier test
    ''' cannot make the last check pass; the read must end at the single no-licence box.
    ''' </summary>
    <Fact>
    Sub WithoutALicenceNothingIsRead()
        Dim f = Start(licensed:=False)
        Bmp("a.bmp", 8, 8, Gradient)
        PhotStd.BmpWdt2 = 0
        Dialogs(Sub() Read(f, "a.bmp"))
        Assert.Equal({"使用ライセンスがありません。"}, Boxes)
        Assert.Equal(0, PhotStd.BmpWdt2)
    End Sub

    ''' <summary>
    ''' Reference draw must report the size of a file in a folder other than the start folder, and
    ''' "no image" for a name that is not there.
    ''' </summary>
    <Fact>
    Sub ReferenceDrawShowsTheSizeOfAFileInAnUpperCaseFolder()
        Dim f = Start()
        Directory.CreateDirectory(Path.Combine(Dir, "Pics"))
        Bmp(Path.Combine("Pics", "Grad.bmp"), 41, 30, Gradient)
        f.TxtInpDir.Text = Path.Combine(Dir, "Pics")
        f.TxtBmpFnam.Text = "Grad.bmp"
        f.ButtRefDrw.PerformClick()
        Assert.Contains("ｻｲｽﾞ 41×30", f.LabMssg.Text)
        f.TxtBmpFnam.Text = "None.bmp"
        f.ButtRefDrw.PerformClick()
        Assert.Equal("画像なし", f.LabMssg.Text)
    End Sub

    <Fact>
    Sub SavesBmpTifAndJpgAndAsksBeforeReplacing()
        Dim f = Start()
        Directory.CreateDirectory(Path.Combine(Dir, "Pics"))
        Bmp(Path.Combine("Pics", "Grad.bmp"), 41, 30, Gradient)
        Read(f, Path.Combine("Pics", "Grad.bmp"))
        f.TxtInpDir.Text = Path.Combine(Dir, "Pics")
        ' BMP and TIF are lossless, so the far-corner pixel must come back exactly as it was read
        ' from Grad.bmp; Using frees each file again.
        For Each name In {"Out.bmp", "Out.tif"}
            f.TxtBmpFnam.Text = name
            f.ComSaveImg.PerformClick()
            Using b As New Bitmap(Path.Combine(Dir, "Pics", name))
                Assert.Equal(Color.FromArgb(130, 117, 149), b.GetPixel(40, 29))
            End Using
        Next

        ' Setting 8 (on in the shipped ini) turns jpg into bmp; off, jpg asks its quality.
        f.TxtBmpFnam.Text = "Q.jpg"
        Dialogs(Sub() f.ComSaveImg.PerformClick())
        Assert.True(File.Exists(Path.Combine(Dir, "Pics", "Q.bmp")))
        PhotStd.IntSett(8) = 0
        f.TxtBmpFnam.Text = "Q.jpg"
        ' 95 is the answer given to the quality prompt.
        Typed = "95"
        Dialogs(Sub() f.ComSaveImg.PerformClick())
        Assert.Contains(Boxes, Function(b) b.Contains("jpg_Quality"))
        ' The raw format GUID shows the file was written as JPEG and not merely named .jpg.
        Using b As New Bitmap(Path.Combine(Dir, "Pics", "Q.jpg"))
            Assert.Equal(ImageFormat.Jpeg.Guid, b.RawFormat.Guid)
        End Using

        Boxes.Clear()
        Dim before = File.GetLastWriteTimeUtc(Path.Combine(Dir, "Pics", "Out.bmp"))
        ' More than a second passes so that a replacing write is sure to get a different
        ' last-write time.
        Threading.Thread.Sleep(1100)
        f.TxtBmpFnam.Text = "Out.bmp"
        ' Declining the replace prompt must leave the file untouched: exactly one box, the one
        ' asking whether to replace, and the old time.
        Answer = "NO"
        Dialogs(Sub() f.ComSaveImg.PerformClick())
        Assert.Contains("置き換えますか", Boxes.Single())
        Assert.Equal(before, File.GetLastWriteTimeUtc(Path.Combine(Dir, "Pics", "Out.bmp")))
        Answer = "YES"
        Dialogs(Sub() f.ComSaveImg.PerformClick())
        Assert.NotEqual(before, File.GetLastWriteTimeUtc(Path.Combine(Dir, "Pics", "Out.bmp")))
    End Sub
End Class
