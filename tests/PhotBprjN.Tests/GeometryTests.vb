' Jobs 23-31: geometry, filters and picture handling.
Public Class GeometryTests
    ''' <summary>
    ''' Starts the form with a Gradient picture of w by h read in; at the default 41 wide a row
    ''' needs 123 bytes, padded to 124.
    ''' </summary>
    Private Shared Function Loaded(Optional w As Integer = 41, Optional h As Integer = 30) As PhotBmPlay
        Dim f = Start()
        Bmp("a.bmp", w, h, Gradient)
        Read(f, "a.bmp")
        Return f
    End Function

    ''' <summary>
    ''' The colour Gradient gives at (x,y), in the same R,G,B text Px returns, so a pixel can be
    ''' followed to wherever a transform moves it.
    ''' </summary>
    Private Shared Function Expected(x As Integer, y As Integer) As String
        Dim c = Gradient(x, y)
        Return c.R & "," & c.G & "," & c.B
    End Function

    <Fact>
    Sub RotateAndFlipThroughTheChoiceList()
        Dim f = Loaded()
        f.ButtRot.PerformClick()
        ' Rotating before a way is chosen gives this message asking for one.
        Assert.Equal("回転方法を設定して下さい。", f.LabMssg.Text)
        f.ButtRotRef.PerformClick()
        f.ListBox2.SelectedIndex = 0                       ' -90
        Raise(f.ListBox2, "OnClick", EventArgs.Empty)
        f.ButtRot.PerformClick()
        Assert.Equal({30, 41}, {PhotStd.BmpWdt2, PhotStd.BmpHgt2})
        ' After -90 the picture is 30 wide and 41 high, and the source top-left lands bottom-left
        ' at (0, 41-1 = 40).
        Assert.Equal(Expected(0, 0), Px(0, 40))
        For Each i In {1, 2, 3, 4}                         ' +90 back, then 180, left-right, up-down
            f.ListBox2.SelectedIndex = i
            Raise(f.ListBox2, "OnClick", EventArgs.Empty)
            f.ButtRot.PerformClick()
        Next
        Assert.Equal({41, 30}, {PhotStd.BmpWdt2, PhotStd.BmpHgt2})
        Assert.Equal(Expected(0, 0), Px(0, 0))             ' 180 then both flips is the identity
    End Sub

    <Fact>
    Sub ShrinkKeepsTheAspectAndQuickShrinkFollowsTheDisplay()
        Dim f = Loaded(40, 30)
        f.TextSyuk.Text = "20"
        Raise(f.TextSyuk, "OnKeyUp", New KeyEventArgs(Keys.D0))
        ' Key-up keeps the aspect: 20 * 30 / 40 = 15.
        Assert.Equal("15", f.TextSyuk2.Text)
        Dialogs(Sub() f.ComBsykBmp.PerformClick())
        Assert.Equal({20, 15}, {PhotStd.BmpWdt2, PhotStd.BmpHgt2})
        f.TextSyuk.Text = "30"
        ' The picture is now 20 wide, so 30 would enlarge it and is refused.
        f.ComBsykBmp.PerformClick()
        Assert.Equal("縮小後のﾋﾟｸｾﾙ値が不適当。", f.LabMssg.Text)
        f.ComSpeCom.PerformClick()
        f.ButtTeiSyk.PerformClick()
        Assert.StartsWith("表示分母に従って簡易縮小するが", f.LabMssg.Text)
        f.ButtHyojRef.PerformClick()
        f.ListBox3.SelectedIndex = 2                       ' 1/2
        Raise(f.ListBox3, "OnClick", EventArgs.Empty)
        Dialogs(Sub() f.ButtTeiSyk.PerformClick())
        ' Half of 20×15 is 10×7, the odd height rounded down.
        Assert.Equal({10, 7}, {PhotStd.BmpWdt2, PhotStd.BmpHgt2})
    End Sub

    <Fact>
    Sub SharpenersRaiseAnEdgeAndRefuseText()
        Dim f = Start()
        Bmp("e.bmp", 41, 30, Function(x, y) If(x < 20, Color.FromArgb(100, 100, 100), Color.FromArgb(150, 150, 150)))
        Read(f, "e.bmp")
        ' The edge lies between x=19 (100) and x=20 (150); each sharpener must overshoot on both
        ' sides of it and leave x=5 at 100, and Undo restores the edge for the next button.
        For Each button In {f.ComSharp, f.ComSharp4, f.ComUnShrp}
            Dialogs(Sub() button.PerformClick())
            ' Index row*ScnHaba2 + x*3 is the first byte of pixel (x,row), ScnHaba2 being the byte
            ' count of one row.
            Assert.True(PhotStd.BmpTb2(10 * PhotStd.ScnHaba2 + 20 * 3) > 150, button.Name & ": " & f.LabMssg.Text)
            Assert.True(PhotStd.BmpTb2(10 * PhotStd.ScnHaba2 + 19 * 3) < 100, button.Name)
            Assert.Equal(100, PhotStd.BmpTb2(10 * PhotStd.ScnHaba2 + 5 * 3))
            f.ComUndo.PerformClick()
        Next
        ' A non-number in the unsharp box gives the unsharp-mask error.
        f.TextUnShp.Text = "x"
        f.ComUnShrp.PerformClick()
        Assert.Equal("ｴﾗｰ:ｱﾝｼｬｰﾌﾟﾏｽｸ", f.LabMssg.Text)
    End Sub

    <Fact>
    Sub ClipToTheFrameMovedByButtonsAndDrags()
        Dim f = Loaded()
        f.ComSpeCom.PerformClick()
        f.ComClipGo.PerformClick()
        ' Going without a shown frame only reports nop.
        Assert.Equal("nop", f.LabMssg.Text)
        f.ComClip.PerformClick()                           ' frame (10,10)-(31,20)
        f.Option1.Checked = True
        f.ComClipX1.PerformClick()                         ' left edge to 9
        f.Option2.Checked = True
        f.ComClipY2.PerformClick()                         ' bottom edge to 21
        ' Pressed nearest the right edge, the drag moves that edge 5 to the right; the result then
        ' starts at source (9,10), the moved left edge and the top.
        Mouse(f.Pict2, "OnMouseDown", 30, 15)              ' nearest the right edge
        Mouse(f.Pict2, "OnMouseMove", 35, 15)
        Dialogs(Sub() f.ComClipGo.PerformClick())
        Assert.Equal({27, 12}, {PhotStd.BmpWdt2, PhotStd.BmpHgt2})
        Assert.Equal(Expected(9, 10), Px(0, 0))
        f.ComClip.PerformClick()
        f.ComClipOff.PerformClick()
        Assert.Equal("クリップ位置：解除", f.LabMssg.Text)
        Assert.True(f.ButtRot.Enabled)
        ' the two other ways out of a shown frame re-enable the buttons too
        f.ComClip.PerformClick()
        ' Showing a frame disables ButtRot; a right-click on the picture and Undo each enable the
        ' buttons again, as ClipOff does.
        Assert.False(f.ButtRot.Enabled)
        Mouse(f.Pict2, "OnMouseDown", 5, 5, MouseButtons.Right)
        Assert.True(f.ComBReadImg.Enabled And f.ButtRot.Enabled)
        f.ComClip.PerformClick()
        f.ComUndo.PerformClick()                           ' undoes the clip above
        Assert.StartsWith("ｸﾘｯﾋﾟﾝｸﾞ解除した。", f.LabMssg.Text)
        Assert.True(f.ComBReadImg.Enabled And f.ButtRot.Enabled)
    End Sub

    <Fact>
    Sub AffineBasePointsRotationAndStretch()
        Dim f = Loaded()
        f.ComSpeCom.PerformClick()
        f.ComAGoTrans.PerformClick()
        ' The transform is refused while no base points are set.
        Assert.Equal("基準点_未定義：処理せず", f.LabMssg.Text)
        f.ComBaseAfin.PerformClick()                       ' corners 12 inside the picture
        Assert.Equal(12, f.AfinPnt(0, 0))
        ' Dragging 3 to the right from the top-left zone moves corner 0's x from 12 to 15 and
        ' leaves its y at 12, so AfinPnt(0,k) holds x and AfinPnt(1,k) holds y.
        Mouse(f.Pict3, "OnMouseDown", 20, 20)              ' the tablet's top-left zone
        Mouse(f.Pict3, "OnMouseMove", 23, 20)
        Assert.Equal({15, 12}, {f.AfinPnt(0, 0), f.AfinPnt(1, 0)})
        Dialogs(Sub() f.ComAGoTrans.PerformClick())        ' a keystone: the top edge is shorter
        Assert.StartsWith("(x,y)min=", f.LabMssg.Text)
        Assert.NotEqual(Expected(0, 0), Px(0, 0))
        f.ComBaseClr.PerformClick()
        Assert.Equal({0, 0}, {f.AfinPnt(0, 0), f.AfinPnt(0, 2)})
        ' The picture is read again so the rotation starts from the untouched gradient.
        Dialogs(Sub() Read(f, "a.bmp"))
        f.TextRot.Text = "10"
        f.ComARot.PerformClick()
        Assert.StartsWith("内輪の幅", f.LabMssg.Text)
        Dialogs(Sub() f.ComAGoTrans.PerformClick())
        Assert.NotEqual(Expected(20, 0), Px(20, 0))
        Dim wide = PhotStd.BmpWdt2
        f.TextKdai_0.Text = "2.0"
        Dialogs(Sub() f.ComAGoKdai.PerformClick())
        ' A horizontal factor of 2.0 on its own doubles the width.
        Assert.Equal(wide * 2, PhotStd.BmpWdt2)
        ' TextKdai_0 still holds 2.0, so with both factors set the enlargement is refused.
        f.TextKdai_1.Text = "2.0"
        f.ComAGoKdai.PerformClick()
        Assert.Equal("拡大率を指示するとき、縦か横か一方のみ", f.LabMssg.Text)
    End Sub

    <Fact>
    Sub CompositeAveragesOnlyThePixelsBothPicturesHold()
        Dim f = Start()
        Bmp("t.bmp", 64, 48, Function(x, y) Color.FromArgb(100, 100, 100))
        Bmp("r.bmp", 41, 29, Function(x, y) Color.FromArgb(200, 200, 200))   ' rows carry padding
        f.ComSpeCom.PerformClick()
        ' Compositing is refused while no target picture has been read.
        f.ComRead2.PerformClick()
        Assert.Equal("対象の画像が読まれていない：処理せず", f.LabMssg.Text)
        Read(f, "t.bmp")
        f.TxtBmpFnam.Text = "r.bmp"
        f.ComRead2.PerformClick()
        f.ComSgose1.PerformClick()
        ' The 41×29 picture lies on the 64×48 one at the top-left: (40,28), its last pixel,
        ' averages (100+200)/2 = 150, while (41,0) and (0,29), just outside it, stay 100; the
        ' padding byte of its 124-byte rows must not count as a pixel.
        Assert.Equal({"150,150,150", "100,100,100", "100,100,100"}, {Px(40, 28), Px(41, 0), Px(0, 29)})
    End Sub

    <Fact>
    Sub TextPictureAndMarking()
        Dim f = Start()
        Menu(f, 16)
        ' Marking needs the text picture to be made first.
        Assert.StartsWith("先に文字Bmp作っておく必要があります。", f.LabMssg.Text)
        Typed = "ABC"
        Dialogs(Sub() Menu(f, 15))
        Assert.StartsWith("任意文字書いたBmp作成処理：実行した。", f.LabMssg.Text)
        ' ReNewCnt counts one change after the text picture is made.
        Assert.True(PhotStd.BmpWdt2 > 5 And f.ReNewCnt = 1)
        Bmp("p.bmp", 400, 300, Function(x, y) Color.FromArgb(128, 128, 128))
        Dialogs(Sub() Read(f, "p.bmp"))
        f.TextUnShp.Text = "1"                             ' the mark's scale
        Dialogs(Sub() Menu(f, 16))
        Assert.StartsWith("ﾏｰｷﾝｸﾞ終了", f.LabMssg.Text)
        ' Marking raises some bytes of the grey 128 by 25; the later check with TextShap8 at 30
        ' finds 128+30, so that box sets the amount.
        Assert.Contains(PhotStd.BmpTb2.Take(PhotStd.ScnHaba2 * 300), Function(b) b = 128 + 25)
        f.TextShap8.Text = "abc"                           ' a typing mistake
        Dialogs(Sub() Menu(f, 16))
        Assert.Equal("処理ｴﾗｰ：単純な原因：TextBox値変えてreTry．", f.LabMssg.Text)
        Dialogs(Sub() Read(f, "p.bmp"))                    ' the program is free again
        f.TextShap8.Text = "30"
        Dialogs(Sub() Menu(f, 16))
        ' After the error the program must take new work: the next mark shows no "application
        ' busy." box.
        Assert.DoesNotContain("application busy.", Boxes)
        Assert.Contains(PhotStd.BmpTb2.Take(PhotStd.ScnHaba2 * 300), Function(b) b = 128 + 30)
        Bmp("著作権1.bmp", 20, 10, Function(x, y) If(x < 5, Color.Black, Color.White))
        Dialogs(Sub() Read(f, "著作権1.bmp"))              ' a copyright file makes the mark table
        Assert.Contains("(すかしMark作った)", f.LabMssg.Text)
        ' The mark table takes 1 for black: column 4, the last black one, against column 5, white,
        ' on row 9, the last row.
        Assert.Equal({1, 0}, {CInt(f.BytTbl(4, 9)), CInt(f.BytTbl(5, 9))})
    End Sub

    <Fact>
    Sub ClipboardCopyAndThePasteRefusals()
        Dim f = Start()
        Menu(f, 19)
        ' Copying with no picture read is refused.
        Assert.Equal("cannot copy", f.LabMssg.Text)
        Bmp("a.bmp", 41, 30, Gradient)
        Read(f, "a.bmp")
        Menu(f, 19)
        Assert.Equal("画像をｸﾘｯﾌﾟﾎﾞｰﾄﾞに上げた。", f.LabMssg.Text)
        Clipboard.Clear()
        ' Pasting from an empty clipboard is refused.
        Menu(f, 20)
        Assert.Equal("Clipboardに画像なし", f.LabMssg.Text)
    End Sub

    <Fact>
    Sub DisplayScaleMovesAndErase()
        Dim f = Loaded()
        f.ButtHyojRef.PerformClick()
        Assert.True(f.ListBox3.Visible)
        f.ListBox3.SelectedIndex = 2
        Raise(f.ListBox3, "OnClick", EventArgs.Empty)
        ' At 1/2 the 41-wide picture shows 20 wide, rounded down.
        Assert.Equal({"1/2", "20"}, {f.TextHyoj.Text, CStr(f.Pict2.Width)})
        f.ComSpeCom.PerformClick()
        Dim top = f.Pict2.Top, left = f.Pict2.Left
        ' Each move button shifts the picture 100 pixels.
        f.ButtP2D.PerformClick() : f.ButtP2R.PerformClick()
        Assert.Equal({top + 100, left + 100}, {f.Pict2.Top, f.Pict2.Left})
        f.ButtP2U.PerformClick() : f.ButtP2L.PerformClick()
        Assert.Equal({top, left}, {f.Pict2.Top, f.Pict2.Left})
        f.ButtP1up.PerformClick()
        ' A lower child index is nearer the front, so P1up brings Pict1 above Pict2.
        Assert.True(f.Controls.GetChildIndex(f.Pict1) < f.Controls.GetChildIndex(f.Pict2))
        f.ButtP2up.PerformClick()
        Assert.True(f.Controls.GetChildIndex(f.Pict2) < f.Controls.GetChildIndex(f.Pict1))
        ' The buttonless move sets the start; the next move, 10 right and 20 down from it, drags
        ' the picture by that much.
        Mouse(f.Pict2, "OnMouseMove", 5, 5, MouseButtons.None)     ' a drag of the picture
        Mouse(f.Pict2, "OnMouseMove", 15, 25)
        Assert.Equal({top + 20, left + 10}, {f.Pict2.Top, f.Pict2.Left})
        ' A right-click on the form opens ListBox1 at the click's x.
        Mouse(f, "OnMouseDown", 300, 40, MouseButtons.Right)       ' the right-click menu
        Assert.True(f.ListBox1.Visible And f.ListBox1.Left = 300)
        f.ButtPcReDrw.PerformClick()
        f.ComP3Cls.PerformClick()
        ' Clearing Pict3 sets its text count back to -1.
        Assert.Equal(-1, f.P3TxCnt)
        f.ComWhitBlck.PerformClick()
        Answer = "NO"
        ' Declining the erase prompt keeps the picture; accepting it empties the picture to width
        ' 0, and that cannot be undone.
        Dialogs(Sub() Menu(f, 18))
        Assert.Equal("画像消去：キャンセル", f.LabMssg.Text)
        Answer = "YES"
        Dialogs(Sub() Menu(f, 18))
        Assert.Equal({"画像消去した（unDo不可）", "0"}, {f.LabMssg.Text, CStr(PhotStd.BmpWdt2)})
    End Sub
End Class
