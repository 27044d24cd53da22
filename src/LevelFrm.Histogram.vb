' Lets the user inspect and stretch the per-channel brightness levels of a loaded picture. On
' load, subSyksyo shrinks the source pixels in BmpTb2 into the display buffer BmpSpTb1, using the
' row stride ScnSpHaba that subPutB1Pre measures, and keeps an untouched copy in BmpSpTb0.
' ComHstGrm_Click counts levels into HistTb, draws red, green and blue curves in Pict3 through the
' drawP3 helpers, and sets RedFr through BluTo to the lowest and highest occupied levels.
' subHisDai redraws the same table at another vertical scale. subHeikin remaps each channel's
' pixels linearly from one range to another, then subPutBits pushes BmpSpTb1 back into SplPict.
Option Strict Off
Option Explicit On
Partial Friend Class LevelFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the source range per channel from TextBox1/3/5 into RedFr..BluTo and the target range
    ''' from TextBox2/4/6, validates both, works out which channels actually change, then rewrites
    ''' BmpSpTb1 in place.
    ''' </summary>
    Private Sub subHeikin()
        Dim jj As Integer
        Dim ll As Integer
        Dim rr As Integer

        On Error GoTo errhand

        Dim BluFr2 As Integer
        Dim BluTo2 As Integer
        Dim II As Integer
        Dim J0 As Integer
        Dim BluHaba As Integer
        Dim GrnHaba As Integer
        Dim RedHaba As Integer
        Dim III As Integer
        Dim I0 As Integer
        Dim BluRange As Single
        Dim GrnRange As Single
        Dim PixIdx As Integer
        Dim LoopX As Integer
        Dim LoopY As Integer
        Dim str1 As String

        str1 = ""

        ' CInt raises an error on non-numeric text, which jumps to errhand and appends the error
        ' message there.
        RedFr = CInt(TextBox1L.Text)
        RedTo = CInt(TextBox1R.Text)
        GrnFr = CInt(TextBox3L.Text)
        GrnTo = CInt(TextBox3R.Text)
        BluFr = CInt(TextBox5L.Text)
        BluTo = CInt(TextBox5R.Text)

        Dim RedRange As Single
        ' A range is To minus From and must lie in 1..255, so equal endpoints are rejected here
        ' and can never cause a division by zero in the pixel loop.
        RedRange = RedTo - RedFr
        GrnRange = GrnTo - GrnFr
        BluRange = BluTo - BluFr
        Dim kaisual As Single
        If RedRange < 1 Or 255 < RedRange Or _
           GrnRange < 1 Or 255 < GrnRange Or _
           BluRange < 1 Or 255 < BluRange Then

            LabMssg.Text = LabMssg.Text & "エラー：変更前の数値が不適切"
            Exit Sub
        End If

        III = CInt(TextBox2L.Text) '               0 と 255を確認
        I0 = CInt(TextBox2R.Text)
        II = CInt(TextBox4L.Text)
        J0 = CInt(TextBox4R.Text)
        BluFr2 = CInt(TextBox6L.Text)
        BluTo2 = CInt(TextBox6R.Text)

        ' Only the outer ends are checked here; whether To exceeds From on the target side is
        ' caught by the width test below.
        If III < 0 Or 255 < I0 Or _
           II < 0 Or 255 < J0 Or _
           BluFr2 < 0 Or 255 < BluTo2 Then

            LabMssg.Text = LabMssg.Text & "エラー：変更後の数値が不適切"
            Exit Sub
        End If

        RedHaba = I0 - III '       範囲を確認
        GrnHaba = J0 - II
        BluHaba = BluTo2 - BluFr2

        If RedHaba < 1 Or 255 < RedHaba Or
           GrnHaba < 1 Or 255 < GrnHaba Or
           BluHaba < 1 Or 255 < BluHaba Then

            LabMssg.Text = LabMssg.Text & "エラー：変更後の数値が不適切"
            Exit Sub
        End If


        If 0 < RedFr Or RedTo < 255 Then : rr = 1 : End If
        If 0 < GrnFr Or GrnTo < 255 Then : ll = 1 : End If
        If 0 < BluFr Or BluTo < 255 Then : jj = 1 : End If

        If 0 < III Or I0 < 255 Then : rr = 1 : End If
        If 0 < II Or J0 < 255 Then : ll = 1 : End If
        If 0 < BluFr2 Or BluTo2 < 255 Then : jj = 1 : End If

        If RedFr = III And RedTo = I0 Then : rr = 0 : End If
        If GrnFr = II And GrnTo = J0 Then : ll = 0 : End If
        If BluFr = BluFr2 And BluTo = BluTo2 Then : jj = 0 : End If

        If rr = 1 Then : str1 = str1 & "R" : End If
        If ll = 1 Then : str1 = str1 & "G" : End If
        If jj = 1 Then : str1 = str1 & "B" : End If

        Shape1.Width = 0

        ' An empty str1 means every channel maps onto itself, so the buffer and picture are left
        ' untouched.
        If str1 = "" Then
            LabMssg.Text = LabMssg.Text & "変更ﾅｼ。"
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        ' LoopX walks the full stride in 3-byte steps, so any padding bytes at the end of a row
        ' are remapped along with the pixels.
        For LoopY = 0 To TheHgt - 1
            For LoopX = 0 To ScnSpHaba - 3 Step 3
                PixIdx = LoopY * ScnSpHaba + LoopX

                ' Byte +2 is red, because a 24bpp GDI+ bitmap stores each pixel as B, G, R. The
                ' mapping is (v − From)·Haba/Range + target From, clamped to 0..255 and rounded
                ' half up. Example: red 20..220 to 0..255 maps v = 120 to 100·255/200 = 127.5,
                ' which becomes 128, and maps v = 10 to −12.75, which becomes 0.
                kaisual = (CSng(BmpSpTb1(PixIdx + 2)) - RedFr) * RedHaba / RedRange + III
                If kaisual < 0 Then : kaisual = 0 : End If
                If 255 < kaisual Then : kaisual = 255 : End If
                BmpSpTb1(PixIdx + 2) = Fix(kaisual + 0.5)

                kaisual = (CSng(BmpSpTb1(PixIdx + 1)) - GrnFr) * GrnHaba / GrnRange + II
                If kaisual < 0 Then : kaisual = 0 : End If
                If 255 < kaisual Then : kaisual = 255 : End If
                BmpSpTb1(PixIdx + 1) = Fix(kaisual + 0.5)

                kaisual = (CSng(BmpSpTb1(PixIdx)) - BluFr) * BluHaba / BluRange + BluFr2
                If kaisual < 0 Then : kaisual = 0 : End If
                If 255 < kaisual Then : kaisual = 255 : End If
                BmpSpTb1(PixIdx) = Fix(kaisual + 0.5)

            Next LoopX
        Next LoopY

        ' Only BmpSpTb1 is changed, so BmpSpTb0 still holds the unadjusted downsampled image.
        subPutBits()

        LabMssg.Text = LabMssg.Text & ":" & str1 & "変更した。"

        Me.Cursor = Cursors.Default
        Exit Sub

errhand:
        Me.Cursor = Cursors.Default
        LabMssg.Text = LabMssg.Text & "平均化：ｴﾗｰ"
        Exit Sub
    End Sub

    Private Sub ComHstDai0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComHstDai0.Click
        subHisDai(0)
    End Sub
    Private Sub ComHstDai1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComHstDai1.Click
        subHisDai(1)
    End Sub
    ''' <summary>
    ''' Redraws the curves from the stored HistTb without recounting. ArgIdx 0 halves HistDai,
    ''' making the curves taller; 1 doubles it, making them flatter; 2 resets it to the largest
    ''' count among levels 1..254.
    ''' </summary>
    Private Sub subHisDai(ByRef ArgIdx As Short)
        'グラフの縮小・拡大
        On Error GoTo errhand
        Me.Cursor = Cursors.WaitCursor

        Dim Yoko As Integer
        Dim yoko1 As Integer
        Dim yoko2 As Integer


        Dim Vrtcl1 As Integer
        Dim Vrtcl2 As Integer
        Dim Vrtcl3 As Integer

        Dim yoko4 As Integer
        ' The frame spans x 1..258 and y 10..115, with its baseline at y = 115. A count equal to
        ' HistDai rises 100 px, to y = 15, and level n is plotted at x = n + 2.
        Vrtcl1 = 115

        drawP3Clear()
        drawP3DrwLin(RGB(128, 128, 128), 1, 1, 115, 258, 115)
        drawP3DrwLin(RGB(128, 128, 128), 1, 258, 115, 258, 10)
        drawP3DrwLin(RGB(128, 128, 128), 1, 258, 10, 1, 10)
        drawP3DrwLin(RGB(128, 128, 128), 1, 1, 10, 1, 115)

        If ArgIdx = 0 Then '   縮小
            HistDai = CInt(HistDai * 0.5)
        ElseIf ArgIdx = 1 Then ' 拡大
            HistDai = HistDai * 2
        ElseIf ArgIdx = 2 Then ' 中寄
            ' Levels 0 and 255 are left out so that large pure-black or pure-white areas do not
            ' flatten the rest of the curve.
            HistDai = 0
            For yoko4 = 1 To 254
                If HistTb(yoko4, 0) > HistDai Then : HistDai = HistTb(yoko4, 0) : End If
                If HistTb(yoko4, 1) > HistDai Then : HistDai = HistTb(yoko4, 1) : End If
                If HistTb(yoko4, 2) > HistDai Then : HistDai = HistTb(yoko4, 2) : End If
            Next
        End If
        If HistDai < 1 Then HistDai = 1

        ' Counts above HistDai would rise beyond the top frame line at y = 10, so points are
        ' clamped to y = 12. Example: HistDai 500 and count 1000 give 115 − 200 = −85, which is
        ' clamped to 12.
        Vrtcl2 = Vrtcl1 - ((HistTb(0, 0) * 100) / HistDai)
        If Vrtcl2 < 12 Then : Vrtcl2 = 12 '   重要：これは上の距離で決まるはず
        End If
        For yoko4 = 1 To 255
            Vrtcl3 = Vrtcl1 - ((HistTb(yoko4, 0) * 100) / HistDai)
            If Vrtcl3 < 12 Then : Vrtcl3 = 12 : End If
            ' Each segment joins the previous level's point, held in Vrtcl2, to the current one,
            ' so every channel draws as one continuous polyline.
            drawP3DrwLin(RGB(255, 0, 0), 1, yoko4 - 1 + 2, Vrtcl2, yoko4 + 2, Vrtcl3)
            Vrtcl2 = Vrtcl3
        Next
        Vrtcl2 = Vrtcl1 - ((HistTb(0, 1) * 100) / HistDai)
        If Vrtcl2 < 12 Then : Vrtcl2 = 12 '   重要：これは上の距離で決まるはず
        End If
        For yoko4 = 1 To 255
            Vrtcl3 = Vrtcl1 - ((HistTb(yoko4, 1) * 100) / HistDai)
            If Vrtcl3 < 12 Then : Vrtcl3 = 12 : End If
            drawP3DrwLin(RGB(0, 255, 0), 1, yoko4 - 1 + 2, Vrtcl2, yoko4 + 2, Vrtcl3)
            Vrtcl2 = Vrtcl3
        Next
        Vrtcl2 = Vrtcl1 - ((HistTb(0, 2) * 100) / HistDai)
        If Vrtcl2 < 12 Then : Vrtcl2 = 12     '   重要：これは上の距離で決まるはず
        End If
        For yoko4 = 1 To 255
            Vrtcl3 = Vrtcl1 - ((HistTb(yoko4, 2) * 100) / HistDai)
            If Vrtcl3 < 12 Then : Vrtcl3 = 12 : End If
            drawP3DrwLin(RGB(0, 0, 255), 1, yoko4 - 1 + 2, Vrtcl2, yoko4 + 2, Vrtcl3)
            Vrtcl2 = Vrtcl3
        Next

        ' Short ticks in the strip above the frame mark each channel's current From and To, as
        ' last set by the histogram scan or by subHeikin.
        drawP3DrwLin(RGB(255, 0, 0), 1, RedFr + 2, 0, RedFr + 2, 10)
        drawP3DrwLin(RGB(255, 0, 0), 1, RedTo + 2, 0, RedTo + 2, 10)
        drawP3DrwLin(RGB(0, 255, 0), 1, GrnFr + 2, 0, GrnFr + 2, 10)
        drawP3DrwLin(RGB(0, 255, 0), 1, GrnTo + 2, 0, GrnTo + 2, 10)
        drawP3DrwLin(RGB(0, 0, 255), 1, BluFr + 2, 0, BluFr + 2, 10)
        drawP3DrwLin(RGB(0, 0, 255), 1, BluTo + 2, 0, BluTo + 2, 10)
        Me.Cursor = Cursors.Default

        ' The widths are inclusive, so the range 0..255 reports 256.
        Yoko = RedTo - RedFr + 1 : yoko1 = GrnTo - GrnFr + 1 : yoko2 = BluTo - BluFr + 1

        LabMssg.Text = _
        "Red: " & RedFr & " - " & RedTo & "  幅：" & Yoko & vbCrLf & _
        "Grn: " & GrnFr & " - " & GrnTo & "  幅：" & yoko1 & vbCrLf & _
        "Blu: " & BluFr & " - " & BluTo & "  幅：" & yoko2
        drawP3Print(LabMssg.Text, RGB(0, 0, 0), 0, 120)

        Exit Sub
errhand:
        Me.Cursor = Cursors.Default
        LabMssg.Text = "ｴﾗｰ"
    End Sub
    ''' <summary>
    ''' Recounts the histogram from the currently displayed buffer BmpSpTb1, so the counts reflect
    ''' any adjustments already applied. TheWdt = 0 means no image has been prepared.
    ''' </summary>
    Private Sub ComHstGrm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComHstGrm.Click
        Dim II As Integer
        Dim III As Integer
        Dim I0 As Integer
        Dim rvDistb(9) As Integer
        Dim Vrtcl1 As Integer
        Dim rr As Integer
        Dim ll As Integer
        Dim jj As Integer
        Dim kk As Integer
        Dim gg As Integer
        Dim bb As Integer
        Dim IchiBuf As Integer

        '-------------       画像表示中の処理のみ
        If TheWdt = 0 Then
            LabMssg.Text = "no Data : no Processing" : Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Vrtcl1 = 115

        drawP3Clear()
        drawP3DrwLin(RGB(128, 128, 128), 1, 1, 115, 258, 115)
        drawP3DrwLin(RGB(128, 128, 128), 1, 258, 115, 258, 10)
        drawP3DrwLin(RGB(128, 128, 128), 1, 258, 10, 1, 10)
        drawP3DrwLin(RGB(128, 128, 128), 1, 1, 10, 1, 115)

        ' HistTb is indexed by level and channel, with channel 0 = red, 1 = green and 2 = blue. It
        ' is cleared before counting because it persists between clicks.
        HistDai = 0
        For III = 0 To 255
            HistTb(III, 0) = 0 : HistTb(III, 1) = 0 : HistTb(III, 2) = 0
        Next

        For II = 0 To TheHgt - 1
            ' Unlike subHeikin, this loop stops at TheWdt*3 − 3, so row padding bytes are not
            ' counted.
            For I0 = 0 To TheWdt * 3 - 3 Step 3
                jj = BmpSpTb1(II * ScnSpHaba + I0 + 2)
                ll = BmpSpTb1(II * ScnSpHaba + I0 + 1)
                kk = BmpSpTb1(II * ScnSpHaba + I0)

                HistTb(jj, 0) = HistTb(jj, 0) + 1
                HistTb(ll, 1) = HistTb(ll, 1) + 1
                HistTb(kk, 2) = HistTb(kk, 2) + 1
            Next
        Next

        For III = 1 To 254
            If HistTb(III, 0) > HistDai Then : HistDai = HistTb(III, 0) : End If
            If HistTb(III, 1) > HistDai Then : HistDai = HistTb(III, 1) : End If
            If HistTb(III, 2) > HistDai Then : HistDai = HistTb(III, 2) : End If
        Next
        ' When every pixel is 0 or 255, the maximum over 1..254 is 0; forcing HistDai to 1 avoids
        ' dividing by zero.
        If HistDai = 0 Then HistDai = 1 ' only levels 0 and 255

        For III = 1 To 255
            ' Unlike subHisDai, no clamp is applied here, so a count above HistDai (for example at
            ' level 0 or 255) plots above the frame.
            drawP3DrwLin(RGB(255, 0, 0), 1, III - 1 + 2, Vrtcl1 - HistTb(III - 1, 0) * 100 / HistDai, III + 2, Vrtcl1 - HistTb(III, 0) * 100 / HistDai)
        Next
        For III = 1 To 255
            drawP3DrwLin(RGB(0, 255, 0), 1, III - 1 + 2, Vrtcl1 - HistTb(III - 1, 1) * 100 / HistDai, III + 2, Vrtcl1 - HistTb(III, 1) * 100 / HistDai)
        Next
        For III = 1 To 255
            drawP3DrwLin(RGB(0, 0, 255), 1, III - 1 + 2, Vrtcl1 - HistTb(III - 1, 2) * 100 / HistDai, III + 2, Vrtcl1 - HistTb(III, 2) * 100 / HistDai)
        Next

        ' One pass scans from both ends. III rising finds the first occupied level as From, and
        ' IchiBuf = 255 − III falling finds the last as To, with −1 meaning not yet found.
        ' Example: red occupying 12..240 gives RedFr 12, RedTo 240 and a width of 229.
        RedFr = -1 : RedTo = -1 : GrnFr = -1 : GrnTo = -1 : BluFr = -1 : BluTo = -1
        For III = 0 To 255
            If RedFr = -1 And HistTb(III, 0) > 0 Then : RedFr = III : End If
            If GrnFr = -1 And HistTb(III, 1) > 0 Then : GrnFr = III : End If
            If BluFr = -1 And HistTb(III, 2) > 0 Then : BluFr = III : End If

            IchiBuf = 255 - III
            If RedTo = -1 And HistTb(IchiBuf, 0) > 0 Then : RedTo = IchiBuf : End If
            If GrnTo = -1 And HistTb(IchiBuf, 1) > 0 Then : GrnTo = IchiBuf : End If
            If BluTo = -1 And HistTb(IchiBuf, 2) > 0 Then : BluTo = IchiBuf : End If
        Next

        ' The results go to the TxtRng boxes, which are separate from the TextBox fields that
        ' subHeikin reads.
        TxtRng_1.Text = CStr(RedFr) : TxtRng_2.Text = CStr(RedTo)
        TxtRng_3.Text = CStr(GrnFr) : TxtRng_4.Text = CStr(GrnTo)
        TxtRng_5.Text = CStr(BluFr) : TxtRng_6.Text = CStr(BluTo)

        drawP3DrwLin(RGB(255, 0, 0), 1, RedFr + 2, 0, RedFr + 2, 10)
        drawP3DrwLin(RGB(255, 0, 0), 1, RedTo + 2, 0, RedTo + 2, 10)
        drawP3DrwLin(RGB(0, 255, 0), 1, GrnFr + 2, 0, GrnFr + 2, 10)
        drawP3DrwLin(RGB(0, 255, 0), 1, GrnTo + 2, 0, GrnTo + 2, 10)
        drawP3DrwLin(RGB(0, 0, 255), 1, BluFr + 2, 0, BluFr + 2, 10)
        drawP3DrwLin(RGB(0, 0, 255), 1, BluTo + 2, 0, BluTo + 2, 10)
        Me.Cursor = Cursors.Default

        rr = RedTo - RedFr + 1 : gg = GrnTo - GrnFr + 1 : bb = BluTo - BluFr + 1
        LabMssg.Text = _
        "Red:" & RedFr & "-" & RedTo & " 幅:" & rr & vbCrLf & _
        "Grn:" & GrnFr & "-" & GrnTo & " 幅:" & gg & vbCrLf & _
        "Blu:" & BluFr & "-" & BluTo & " 幅:" & bb
        drawP3Print(LabMssg.Text, RGB(0, 0, 0), 0, 117)

        Shape1.Width = 0
    End Sub

    ' --------------------------------------グラフ
    Private Sub subPutBits()
        Dim bmp As Bitmap = New Bitmap(TheWdt, TheHgt, System.Drawing.Imaging.PixelFormat.Format24bppRgb)

        'Bitmapデータをロックする
        'ロック範囲
        Dim rect As New System.Drawing.Rectangle(0, 0, bmp.Width, bmp.Height)
        'ロック
        Dim bmpDate As System.Drawing.Imaging.BitmapData = bmp.LockBits(rect, System.Drawing.Imaging.ImageLockMode.ReadWrite, bmp.PixelFormat)

        'Bitmapの先頭アドレスを取得
        Dim ptr As IntPtr = bmpDate.Scan0


        'Bitmapデータを操作する
        'Marshalクラスから、IntPtrに転送
        Dim iBytes As Integer = ScnSpHaba * TheHgt
        Runtime.InteropServices.Marshal.Copy(BmpSpTb1, 0, ptr, iBytes)

        'ロック解除
        bmp.UnlockBits(bmpDate)

        ' Disposing the previous image before replacing it releases that bitmap's GDI+ resources.
        If SplPict.Image IsNot Nothing Then SplPict.Image.Dispose()
        SplPict.Image = Nothing
        SplPict.Image = bmp

    End Sub
    ''' <summary>
    ''' Creates a bitmap only to read its row stride into ScnSpHaba; the bitmap itself is not kept.
    ''' GDI+ pads each row to a multiple of 4 bytes, so a width of 101 needs 303 bytes but gets a
    ''' stride of 304.
    ''' </summary>
    Private Sub subPutB1Pre()
        Dim bmp As Bitmap = New Bitmap(TheWdt, TheHgt, System.Drawing.Imaging.PixelFormat.Format24bppRgb)

        'Bitmapデータをロックする
        'ロック範囲
        Dim rect As New System.Drawing.Rectangle(0, 0, bmp.Width, bmp.Height)
        'ロック
        Dim bmpDate As System.Drawing.Imaging.BitmapData = bmp.LockBits(rect, System.Drawing.Imaging.ImageLockMode.ReadWrite, bmp.PixelFormat)
        'スキャンラインの取得
        'ScnSpHabaは、３の倍数か、４の倍数である。
        ScnSpHaba = bmpDate.Stride

        'Bitmapの先頭アドレスを取得
        Dim ptr As IntPtr = bmpDate.Scan0

        'ロック解除
        bmp.UnlockBits(bmpDate)

    End Sub

    ''' <summary>
    ''' ScnHaba2 = 0 means no source image is available, so nothing else is set up.
    ''' </summary>
    Private Sub LevelFrm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If ScnHaba2 = 0 Then
            LabMssg.Text = "画像が読まれて無いので処理不能：戻って下さい。"
            Call Beep()
            Exit Sub
        End If

        ShapWdth = Shape1.Width

        Call subSyksyo()

        ' The designer size is saved first. The form then grows to fit SplPict plus a margin,
        ' never shrinks below that saved size, and is capped to the screen's working area measured
        ' from its current Left and Top.
        OrgWdt = Width
        OrgHgt = Height

        Width = SplPict.Left + SplPict.Width + 15
        If Width < OrgWdt Then : Width = OrgWdt : End If
        If Width > My.Computer.Screen.WorkingArea.Width - Left - 10 Then
            Width = My.Computer.Screen.WorkingArea.Width - Left - 10
        End If

        Height = SplPict.Top + SplPict.Height + 35
        If Height < OrgHgt Then : Height = OrgHgt : End If
        If Height > My.Computer.Screen.WorkingArea.Height - Top - 10 Then
            Height = My.Computer.Screen.WorkingArea.Height - Top - 10
        End If

        LabichL(1) = 4 : LabichL(2) = 4 : LabichL(3) = 4 : LabichL(4) = 4 : LabichL(5) = 4 : LabichL(6) = 4
        LabichR(1) = 256 : LabichR(2) = 256 : LabichR(3) = 256 : LabichR(4) = 256 : LabichR(5) = 256 : LabichR(6) = 256
        LabichLold(1) = 4 : LabichLold(2) = 4 : LabichLold(3) = 4 : LabichLold(4) = 4 : LabichLold(5) = 4 : LabichLold(6) = 4
        LabichRold(1) = 256 : LabichRold(2) = 256 : LabichRold(3) = 256 : LabichRold(4) = 256 : LabichRold(5) = 256 : LabichRold(6) = 256
        TxtRng_1.Text = "0" : TxtRng_2.Text = "255"
        TxtRng_3.Text = "0" : TxtRng_4.Text = "255"
        TxtRng_5.Text = "0" : TxtRng_6.Text = "255"
        HoseShta = 0
        LabHosei.Visible = False

        ' The timer fires once after loading finishes and prints the instructions.
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Chooses a reduction factor from the longer side; each later If overrides the earlier ones,
    ''' so the largest threshold exceeded wins. Example: 3000×2000 exceeds 2880, giving 6 and a
    ''' display of 500×333.
    ''' </summary>
    Private Sub subSyksyo()
        Dim Zairitsu As Single
        Dim Saidai As Integer

        TheWdt = BmpWdt2
        TheHgt = BmpHgt2

        If TheWdt > TheHgt Then '  デスプレーサイズが幅なら幅
            Saidai = TheWdt
        Else
            Saidai = TheHgt
        End If

        Zairitsu = 1
        If Saidai > 720 Then : Zairitsu = 1.5 : End If
        If Saidai > 960 Then : Zairitsu = 2 : End If
        If Saidai > 1440 Then : Zairitsu = 3 : End If
        If Saidai > 1920 Then : Zairitsu = 4 : End If
        If Saidai > 2880 Then : Zairitsu = 6 : End If
        If Saidai > 3840 Then : Zairitsu = 8 : End If
        If Saidai > 5760 Then : Zairitsu = 12 : End If
        If Saidai > 7680 Then : Zairitsu = 16 : End If

        ' Fix truncates, so 1000 / 1.5 gives 666.67, which becomes 666 pixels.
        TheWdt = Fix(TheWdt / Zairitsu)
        TheHgt = Fix(TheHgt / Zairitsu)

        SplPict.Width = TheWdt
        SplPict.Height = TheHgt

        ' Must run after TheWdt and TheHgt are set and before the ReDim, because the buffer size
        ' depends on the stride it measures.
        Call subPutB1Pre()

        Dim iekinSiz As Integer
        iekinSiz = ScnSpHaba * TheHgt
        ReDim BmpSpTb1(iekinSiz - 1)

        For j As Integer = 0 To TheHgt - 1
            For i As Integer = 0 To TheWdt - 1
                ' Nearest-pixel sampling reads the source with its own stride ScnHaba2 and 3 bytes
                ' per pixel. CInt rounds half to even, so with a factor of 1.5, i = 1 samples
                ' source column 2 and i = 3 samples column 4.
                Dim xx As Integer = CInt(j * Zairitsu) * ScnHaba2 + CInt(i * Zairitsu) * 3
                BmpSpTb1(j * ScnSpHaba + i * 3) = BmpTb2(xx)
                BmpSpTb1(j * ScnSpHaba + i * 3 + 1) = BmpTb2(xx + 1)
                BmpSpTb1(j * ScnSpHaba + i * 3 + 2) = BmpTb2(xx + 2)
            Next
        Next
        subPutBits()
        LabMssg.Text = "(Wdt,Hgt)=" & TheWdt & "," & TheHgt & " ScnSpHaba=" & ScnSpHaba

        LabBairi.Text = "表示倍率：1/" & Zairitsu

        ' BmpSpTb0 gets its own array, so later edits to BmpSpTb1 leave it unchanged.
        ReDim BmpSpTb0(iekinSiz - 1)
        Array.Copy(BmpSpTb1, BmpSpTb0, ScnSpHaba * TheHgt)
    End Sub

    Private Sub LevelFrm_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer first makes this a one-shot. The final print repeats the size
        ' message left in LabMssg by subSyksyo.
        Timer1.Enabled = False
        KStart = 1

        drawP3Clear()
        drawP3Print("ここでは,RGB各色のﾚﾍﾞﾙをUp/Downする", &H202020, -1, -1)
        drawP3Print("手順", &H202020, -1, -1)
        drawP3Print("・[ﾋｽﾄｸﾞﾗﾑ]→[copy_paste]で情報を転記", &H202020, -1, -1)
        drawP3Print("・各色のFrom/ToﾚﾍﾞﾙをUp/Downする", &H202020, -1, -1)
        drawP3Print(" (From:補正前輝度ﾚﾝｼﾞ、To:後輝度ﾚﾝｼﾞ)", &H202020, -1, -1)
        drawP3Print("別の手順", &H202020, -1, -1)
        drawP3Print("・[中寄]ﾎﾞﾀﾝを１-２度ｸﾘｯｸ", &H202020, -1, -1)
        drawP3Print("・[←Dn][Up→]ﾎﾞﾀﾝでﾚﾍﾞﾙをUp/Downする", &H202020, -1, -1)
        drawP3Print("（その他の手順でも構わない）", &H202020, -1, -1)
        drawP3Print(" ", &H202020, -1, -1)
        drawP3Print(LabMssg.Text, &H202020, -1, -1)

        ComHstGrm.Focus()
    End Sub

    Private Sub Pict3_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pict3.MouseDown
        Dim XY As String
        ' The x offset of 2 matches the n + 2 plotting of levels, so x reads as a level. The y
        ' value counts upward from just below the baseline at 115.
        XY = "(ｸﾞﾗﾌ上) x=" & e.X - 2 & " y=" & 116 - e.Y
        drawP3Print(XY, &H202020, -1, -1)
    End Sub

    Private Sub Pict3_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pict3.MouseMove
        Me.Cursor = Cursors.Cross
    End Sub

    Private Sub SplPict_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SplPict.MouseDown
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        Dim r1 As Integer
        Dim g1, b1 As Integer

        ' The displayed image is copied into a new Bitmap to read one pixel, and that copy is
        ' disposed straight away. The Single coordinates convert implicitly under Option Strict
        ' Off.
        Dim bmp As New Bitmap(SplPict.Image)
        Dim pixel As System.Drawing.Color

        pixel = bmp.GetPixel(X, Y)
        bmp.Dispose()
        r1 = pixel.R
        g1 = pixel.G
        b1 = pixel.B

        LabMssg.Text = "(R,G,B)=" & r1 & "," & g1 & "," & b1
        ' Packing the colour as r + g·256 + b·65536 gives the same layout as RGB(), so the square
        ' is drawn in the sampled colour, with the text written at x 16 on the row
        ' P3TlocY(P3TxCnt).
        drawP3Print("■", r1 + (g1 * 256) + (b1 * 65536), -1, -1)
        drawP3Print(LabMssg.Text, &H202020, 16, P3TlocY(P3TxCnt))
    End Sub
    Private Sub SplPict_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SplPict.MouseMove
        Me.Cursor = Cursors.Cross
    End Sub
End Class
