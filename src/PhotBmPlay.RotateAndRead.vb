' Loads an image file into byte buffers, shows it, and rotates or mirrors the working copy, which
' can also have a 16-bit shadow copy. subGetBits decodes the file into BmpTb0 (24-bit) or BmpTbx
' (8-bit indexed) and sets ColrBytes. subPutBits then expands 8-bit data to three bytes per pixel
' and shows BmpTb0 in Pict1, and unless only a reference image is being read, ComBReadImg_Click
' copies it into BmpTb2 for Pict2. Every buffer is row-major with three bytes per pixel and rows
' padded to a stride (ScnHaba1, ScnHaba2, ScnHaba4 or ScnHabax), so pixel (x, y) starts at y *
' stride + x * 3. Rotations read BmpTb4 and write BmpTb2, and subPutBits2 then shows BmpTb2 in
' Pict2; B16Tb2 holds each BmpTb2 byte times 100, with B16Flag recording whether it is current.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class PhotBmPlay
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Applies the transform whose text in TextBRot exactly matches a ListBox2 entry, and that
    ''' entry's index picks the case below: 0 for -90, 1 for +90 and 2 for 180 degrees, 3 for a
    ''' left-right and 4 for a top-bottom mirror. Pixels are read from BmpTb4 with stride ScnHaba4
    ''' and written to BmpTb2 with stride ScnHaba2. Only the three colour bytes of each pixel are
    ''' moved, so row padding is never copied from the source.
    ''' </summary>
    Private Sub ButtRot_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtRot.Click

        ' Any runtime error jumps to ErrHnd, which resets the cursor and SagyoChu but leaves
        ' BmpTb2 in whatever partial state the loops had reached.
        On Error GoTo ErrHnd

        '90度回転の配列添字等
        Dim w0, w1, jj, i1, j, kk, ii, ai, mm As Integer
        Dim a1 As String

        a1 = TextBRot.Text
        ' ii stays -1 when nothing matches; with duplicate entries the last match wins, because
        ' the loop does not stop early.
        ii = -1
        For jj = 0 To ListBox2.Items.Count - 1
            If a1 = ListBox2.Items(jj) Then ii = jj
        Next jj


        If ii = -1 Then
            LabMssg.Text = "回転方法を設定して下さい。"
            Exit Sub
        End If

        ' subForUndo runs before any buffer is touched, and a KundoFuka of 1 aborts the whole
        ' transform.
        subForUndo(KundoFuka)
        If KundoFuka = 1 Then Exit Sub

        ProcTimr = DateAndTime.Timer()

        '上の行を外すと画像表示が一つおち,bug
        subUpdCnt()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


        If ii = 0 Then
            '**** -90度回転の場合 ****************
            BmpHgt2 = BmpWdt4
            ' For a quarter turn the output width is the source height and the output height is
            ' the source width. subPutB2pre must run next so that ScnHaba2 fits the new width
            ' before BmpTb2 is sized from it. Example: a 5 x 3 source gives a 3 x 5 output whose
            ' 9-byte rows are padded to a stride of 12.
            BmpWdt2 = BmpHgt4
            subPutB2pre()
            '-----
            ReDim BmpTb2((ScnHaba2 * BmpHgt2) - 1)  '配列長さ再設定

            ' Output row j takes source column j, output column i1 takes source row i1, and rows
            ' fill from the bottom up. Source pixel (x, y) lands at column y, row W - 1 - x, where
            ' W is the source width. With a 4-wide source, the top-left pixel ends at row 3,
            ' column 0 (the bottom-left corner), so the image turns counter-clockwise.
            For j = 0 To BmpHgt2 - 1    '上から 
                w0 = BmpHgt2 - j - 1    '左端から
                For i1 = 0 To BmpWdt2 - 1
                    '書き込み先i,w0
                    w1 = BmpTb4((i1 * ScnHaba4) + (j * 3))
                    kk = BmpTb4((i1 * ScnHaba4) + (j * 3) + 1)
                    mm = BmpTb4((i1 * ScnHaba4) + (j * 3) + 2)
                    '書き込み
                    BmpTb2((w0 * ScnHaba2) + (i1 * 3)) = w1
                    BmpTb2((w0 * ScnHaba2) + (i1 * 3) + 1) = kk
                    BmpTb2((w0 * ScnHaba2) + (i1 * 3) + 2) = mm
                Next i1
                '処理中表示
                If j Mod 400 = 0 Then
                    ' Every 400 rows the UI gets a chance to repaint, and Shape1 is drawn as a
                    ' progress bar in proportion to the rows done. For example, with ShapWdth 300
                    ' and 1200 rows, row 400 gives a width of 100. The wait cursor is applied
                    ' again at each of these points.
                    System.Windows.Forms.Application.DoEvents()
                    Shape1.Width = CInt((ShapWdth * j) / BmpHgt2)
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                End If
            Next j

            ' The rebuilt buffer goes into a new bitmap for Pict2 and subDspP2Img follows; the
            ' 180-degree and mirror cases below call only subPutBits2.
            subPutBits2()
            subDspP2Img()
            LabMssg.Text = "画像:－90度回転した。"

        ElseIf ii = 1 Then
            '**** ＋90度回転の場合 ****************
            BmpHgt2 = BmpWdt4
            BmpWdt2 = BmpHgt4
            subPutB2pre()
            '-----
            ReDim BmpTb2((ScnHaba2 * BmpHgt2) - 1)  '配列長さ再設定

            For j = 0 To BmpHgt2 - 1    '上から 
                ' Source pixel (x, y) is written to row x, column H - 1 - y, where H is the source
                ' height. With a 2-high source the top-left pixel goes to row 0, column 1 (the
                ' top-right corner), so the image turns clockwise.
                For i1 = 0 To BmpWdt2 - 1
                    '書き込み先w1,j
                    w0 = BmpWdt2 - i1 - 1    '右端から
                    '移し元i,j
                    w1 = BmpTb4((i1 * ScnHaba4) + (j * 3))
                    kk = BmpTb4((i1 * ScnHaba4) + (j * 3) + 1)
                    mm = BmpTb4((i1 * ScnHaba4) + (j * 3) + 2)
                    '書き込み
                    BmpTb2((j * ScnHaba2) + (w0 * 3)) = w1
                    BmpTb2((j * ScnHaba2) + (w0 * 3) + 1) = kk
                    BmpTb2((j * ScnHaba2) + (w0 * 3) + 2) = mm
                Next i1
                '処理中表示
                If j Mod 400 = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                    Shape1.Width = CInt((ShapWdth * j) / BmpHgt2)
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                End If
            Next j
            subPutBits2()
            subDspP2Img()
            LabMssg.Text = "画像:＋90度回転した。"


        ElseIf ii = 2 Then
            '**** 180度回転の場合 ****************
            For j = 0 To BmpHgt2 - 1    '上から 
                ' The 180-degree turn and both mirrors keep the current size, so BmpTb2 and
                ' ScnHaba2 are reused without resizing. The loop bounds come from BmpWdt2 and
                ' BmpHgt2, so BmpTb4 is expected to hold an image of that same size. Source (x, y)
                ' goes to (W - 1 - x, H - 1 - y); in a 4 x 2 image the pixel at (0, 0) moves to
                ' (3, 1).
                w0 = BmpHgt2 - j - 1    '左端から
                For i1 = 0 To BmpWdt2 - 1
                    w1 = BmpWdt2 - i1 - 1    '右端から
                    '書き込み先w1,w0
                    '移し元i,j
                    ai = BmpTb4((j * ScnHaba4) + (i1 * 3))
                    kk = BmpTb4((j * ScnHaba4) + (i1 * 3) + 1)
                    mm = BmpTb4((j * ScnHaba4) + (i1 * 3) + 2)
                    '書き込み
                    BmpTb2((w0 * ScnHaba2) + (w1 * 3)) = ai
                    BmpTb2((w0 * ScnHaba2) + (w1 * 3) + 1) = kk
                    BmpTb2((w0 * ScnHaba2) + (w1 * 3) + 2) = mm
                Next i1
                '処理中表示
                If j Mod 400 = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                    Shape1.Width = CInt((ShapWdth * j) / BmpHgt2)
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                End If
            Next j
            subPutBits2()
            LabMssg.Text = "画像:180度回転した。"

        ElseIf ii = 3 Then

            '**** 左右反転の場合 **********************************************
            For j = 0 To BmpHgt2 - 1    '上から 
                For i1 = 0 To BmpWdt2 - 1
                    ' Each row stays in place while column x moves to W - 1 - x, so in a 5-wide
                    ' row column 1 goes to column 3 and the middle column 2 keeps its position.
                    w1 = BmpWdt2 - i1 - 1    '右端から
                    '書き込み先w1,j
                    '移し元i,j
                    ai = BmpTb4((j * ScnHaba4) + (i1 * 3))
                    kk = BmpTb4((j * ScnHaba4) + (i1 * 3) + 1)
                    mm = BmpTb4((j * ScnHaba4) + (i1 * 3) + 2)
                    '書き込み
                    BmpTb2((j * ScnHaba2) + (w1 * 3)) = ai
                    BmpTb2((j * ScnHaba2) + (w1 * 3) + 1) = kk
                    BmpTb2((j * ScnHaba2) + (w1 * 3) + 2) = mm
                Next i1
                '処理中表示
                If j Mod 400 = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                    Shape1.Width = CInt((ShapWdth * j) / BmpHgt2)
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                End If
            Next j
            subPutBits2()
            LabMssg.Text = "画像:左右反転した。"


        ElseIf ii = 4 Then

            '**** 上下反転の場合 ************************
            For j = 0 To BmpHgt2 - 1    '上から 
                ' Columns stay in place while row y moves to H - 1 - y; with an odd height the
                ' middle row is copied to its own position.
                w0 = BmpHgt2 - j - 1    '下から
                For i1 = 0 To BmpWdt2 - 1
                    '書き込み先i,w0
                    '移し元i,j
                    w1 = BmpTb4((j * ScnHaba4) + (i1 * 3))
                    kk = BmpTb4((j * ScnHaba4) + (i1 * 3) + 1)
                    mm = BmpTb4((j * ScnHaba4) + (i1 * 3) + 2)
                    '書き込み
                    BmpTb2((w0 * ScnHaba2) + (i1 * 3)) = w1
                    BmpTb2((w0 * ScnHaba2) + (i1 * 3) + 1) = kk
                    BmpTb2((w0 * ScnHaba2) + (i1 * 3) + 2) = mm
                Next i1
                '処理中表示
                If j Mod 400 = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                    Shape1.Width = CInt((ShapWdth * j) / BmpHgt2)
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                End If
            Next j
            subPutBits2()
            LabMssg.Text = "画像:上下反転した。"

        Else
            ' This branch is reached only when ListBox2 has more than five entries and a later one
            ' matched; no pixels change, but the tail below still runs.
            LabMssg.Text = "回転方法不明：無処理"

        End If

        ' In the common tail the progress bar returns to full width and SagyoChu is cleared. The
        ' size boxes then show BmpWdt2 and BmpHgt2, which after a quarter turn are the swapped
        ' dimensions.
        Shape1.Width = ShapWdth
        Me.Cursor = System.Windows.Forms.Cursors.Default
        SagyoChu = 0

        TextSyuk.Text = BmpWdt2.ToString
        TextSyuk2.Text = BmpHgt2.ToString

        Exit Sub

ErrHnd:
        Me.Cursor = System.Windows.Forms.Cursors.Default

        LabMssg.Text = "(ComRot)error"
        SagyoChu = 0


    End Sub

    ''' <summary>
    ''' The six boxes are enabled or disabled together, based on TxtRng_7's current Enabled state
    ''' rather than on Check1's value. Disabling also resets them to alternating 0 and 255, one low
    ''' and one high byte value per pair.
    ''' </summary>
    Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.CheckStateChanged
        If TxtRng_7.Enabled = False Then
            TxtRng_7.Enabled = True
            TxtRng_8.Enabled = True
            TxtRng_9.Enabled = True
            TxtRng_10.Enabled = True
            TxtRng_11.Enabled = True
            TxtRng_12.Enabled = True
        Else
            TxtRng_7.Enabled = False
            TxtRng_8.Enabled = False
            TxtRng_9.Enabled = False
            TxtRng_10.Enabled = False
            TxtRng_11.Enabled = False
            TxtRng_12.Enabled = False
            TxtRng_7.Text = "0"
            TxtRng_8.Text = "255"
            TxtRng_9.Text = "0"
            TxtRng_10.Text = "255"
            TxtRng_11.Text = "0"
            TxtRng_12.Text = "255"
        End If

    End Sub
    ''' <summary>
    ''' Chk6Lvl mirrors the check box: 1 when checked, 0 otherwise.
    ''' </summary>
    Private Sub CheckLvl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckLvl.CheckedChanged
        If CheckLvl.Checked = True Then
            Chk6Lvl = 1
        Else
            Chk6Lvl = 0
        End If

    End Sub

    ''' <summary>
    ''' subComEna2 gets True when 16-bit mode is off and False when it is on, before any other step.
    ''' After that, buffers are touched only when BmpWdt2 is at least 4. B16Flag makes each
    ''' direction a no-op if that mode is already in effect, so a repeated event neither rebuilds
    ''' nor discards B16Tb2 twice.
    ''' </summary>
    Private Sub Check16b_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check16b.CheckStateChanged

        If Check16b.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            subComEna2(True)    'UnDo無
        Else
            subComEna2(False)    'UnDo有
        End If
        If BmpWdt2 < 4 Then Exit Sub '弾く
        If Check16b.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            '戻し
            If B16Flag = 0 Then Exit Sub
            ' Leaving 16-bit mode shrinks B16Tb2 to two elements without writing its values back,
            ' so BmpTb2 keeps its 8-bit data. Undo is disabled and B16Kakcho is reset along with
            ' the flag.
            ReDim B16Tb2(1)
            LabMssg.Text = "16bitDataを 8bitDataに戻した" & vbCrLf & "（これはunDoできない）"
            drawP3Print(LabMssg.Text, RGB(32, 32, 32), -1, -1)
            ComUndo.Enabled = False
            B16Kakcho = 0
            B16Flag = 0
        Else
            If B16Flag = 1 Then Exit Sub
            '開始設定
            subB16Set()
            ' subB16Set has been shrinking Shape1 as a progress bar, so its full width is restored
            ' here.
            Shape1.Width = ShapWdth     '表示予定の原型Pict
            drawP3Print("8bitData→16bitData化した", RGB(32, 32, 32), -1, -1)
            B16Flag = 1
        End If
    End Sub


    Private Sub Check4_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check4.CheckStateChanged

    End Sub


    ''' <summary>
    ''' Draws the file named by TxtInpDir and TxtBmpFnam into the third display through subP3drwBmp
    ''' and reports how long that took.
    ''' </summary>
    Private Sub ButtRefDrw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtRefDrw.Click
        Dim a1, b1, e1 As String

        If TxtBmpFnam.Text = "" Then Exit Sub

        ' e1 comes back empty when nothing was drawn, otherwise it holds the size text.
        b1 = TxtInpDir.Text & "\" & TxtBmpFnam.Text
        e1 = ""
        drawP3Clear()
        ProcTimr = DateAndTime.Timer()

        subP3drwBmp(b1, e1)

        ' Timer counts seconds, so the difference is the elapsed time, narrowed to Single; Format
        ' "0.00" then shows, for example, 1.234 as 1.23.
        ProcTimr = CSng(DateAndTime.Timer - ProcTimr)
        a1 = Format(ProcTimr, "0.00")
        If e1 = "" Then
            LabMssg.Text = "画像なし"
        Else
            LabMssg.Text = "上は「参照Draw」画像　(" & a1 & "sec)" & vbCrLf & "ｻｲｽﾞ " & e1
            ' A draw that takes over one second adds a hint that this reference drawing can be
            ' turned off in the settings.
            If ProcTimr > 1 Then LabMssg.Text &= vbCrLf & "参照Draw遅いなら、設定で無効も可能"
        End If

    End Sub

    ''' <summary>
    ''' Loads the chosen file. Normally the file becomes both the original (Pict1, BmpTb0) and the
    ''' working image (Pict2, BmpTb2). When Img1OnlyFlg is 1, it only replaces what Pict1 shows, and
    ''' Pict1Fnam is put back to the earlier name.
    ''' </summary>
    Private Sub ComBReadImg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComBReadImg.Click


        On Error GoTo ErrHnd

        Dim XScrnBtoB As Integer
        Dim w1 As Integer
        Dim e1 As String
        Dim m1 As Integer
        Dim a2 As Integer

        ' Loading stops at once when LiceSw contains "NO" or when SagyoChu is 1.
        If LiceSw.Contains("NO") Then
            MsgBox("使用ライセンスがありません。")
            Exit Sub
        End If

        If SagyoChu = 1 Then
            MsgBox("application busy.")
            Exit Sub
        End If


        ' An empty folder box fires ComRefInDir's click first; a file name must still be present
        ' afterwards.
        If TxtInpDir.Text = "" Then ComRefInDir.PerformClick()
        If TxtBmpFnam.Text = "" Then
            LabMssg.Text = "ﾌｧｲﾙ名を指定して下さい。"
            Exit Sub
        End If

        '更新された画像を放棄して読みだし

        If ReNewCnt > 0 And BmpWdt2 > 4 And Img1OnlyFlg = 0 And IntSett(3) = 1 Then   '確認ON
            ' The discard prompt appears only when all of these hold: ReNewCnt is above 0, a
            ' loaded image is wider than 4 pixels, a full load is requested, and IntSett(3) is 1.
            ' When IntSett(4) is also 1, the file about to be loaded is drawn first as a preview.
            ' VB's And evaluates all four tests, so IntSett needs an element 3 even when ReNewCnt
            ' is 0.
            Dim w0 As String = TxtInpDir.Text & "\" & TxtBmpFnam.Text
            If IntSett(4) = 1 Then      '参照Drawも有効
                Dim ee1 As String = ""
                subP3drwBmp(w0, ee1)
                If ee1 <> "" Then
                    LabMssg.Text = "上は「読込予定」画像 (" & ee1 & ")"
                End If
            End If
            ' The case-insensitive comparison with Pict1Fnam only chooses between the reload
            ' wording and the different-file wording; answering No to either prompt cancels the
            ' load.
            If LCase(w0) = LCase(Pict1Fnam) Then
                If funMsgBox("現画像は更新されています。" & vbCrLf & vbCrLf _
                    & "Saveせず、Fileから読み直しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    LabMssg.Text = "読み直しCancelした。"
                    Exit Sub
                End If
            Else
                If funMsgBox("現画像は更新されています。" & vbCrLf & vbCrLf _
    & "Saveせずに、別画像を読込ますか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    LabMssg.Text = "読込Cancelした。"
                    Exit Sub
                End If
            End If
            drawP3Clear()

            LabMssg.Text = ""
        End If

        ' Every load moves the drawing origin back to 0, 0.
        DOrgX = 0       '原点復帰
        DOrgY = 0

        '変数,方針を初期化

        e1 = ""
        LabMssg.Text = ""

        Pict1.Image = Nothing
        drawP1Clear()
        If Img1OnlyFlg = 0 Then
            Pict2.Image = Nothing
            drawP2Clear()

        End If

        Pict1.SizeMode = PictureBoxSizeMode.AutoSize    '元に戻す(その他でDrawする倍率)
        Pict2.SizeMode = PictureBoxSizeMode.AutoSize    '元に戻す

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


        ' In reference-only mode the current Pict1Fnam is kept in e1, so it can be restored on
        ' each exit below, including the unsupported-format exit and ErrHnd.
        If Img1OnlyFlg = 1 Then e1 = Pict1Fnam              '戻り用


        '**読込***************************************************

        Pict1Fnam = TxtInpDir.Text & "\" & TxtBmpFnam.Text

        ' subGetBits sets BmpWdt1, BmpHgt1 and ColrBytes. A ColrBytes of 0 means the format is
        ' neither 24-bit RGB nor 8-bit indexed, and the load stops there with the pictures already
        ' cleared. A value of 1 means 8-bit data that subPutBits will widen.
        subGetBits()    'BmpWdt1,BmpHgt1セット
        drawP3Clear()
        drawP3Print("---- Picture Information ----", RGB(0, 0, 0), -1, -1)
        drawP3Print("(Wdt,Hgt)=" & CStr(BmpWdt1) & " " & CStr(BmpHgt1), RGB(0, 0, 0), -1, -1)
        drawP3Print("ColorBytes=" & CStr(ColrBytes), RGB(0, 0, 0), -1, -1)
        'ColrBytes=0 : 処理対象外,1 :白&黒, 3 : フルカラー
        If ColrBytes = 0 Then
            drawP3Print("これは(画像補正)対象外のPixelFormat", RGB(0, 0, 0), -1, -1)
            LabMssg.Text &= " ←（画像補正）対象外のPixelFormat"
            Me.Cursor = System.Windows.Forms.Cursors.Default
            If Img1OnlyFlg = 1 Then Pict1Fnam = e1
            Exit Sub
        ElseIf ColrBytes = 1 Then   '白黒
            drawP3Print("ColorBytes=1の時、", RGB(160, 0, 0), -1, -1)
            drawP3Print("ColorBytes=3(FullColor)として処理", RGB(160, 0, 0), -1, -1)
        End If


        ' subPutBits must follow subGetBits because it reads ColrBytes, BmpTbx and ScnHabax. It
        ' also sets ScnHaba1, which the copy into BmpTb2 below reuses.
        subPutBits()                                        'BmpTb0→  Pict1

        TextSyuk.Text = CStr(BmpWdt1)                       '画像Size:幅 
        TextSyuk2.Text = CStr(BmpHgt1)                      '画像Size:高さ

        ' Img1OnlyFlg is saved here and restored right after the branch below.
        a2 = Img1OnlyFlg
        ' XScrnBtoB takes the longer side, which later picks the display scale.
        If BmpWdt1 > BmpHgt1 Then XScrnBtoB = BmpWdt1 Else XScrnBtoB = BmpHgt1
        If CInt(SeiGen) < 990101 Then

        End If

        If Img1OnlyFlg = 0 Then
            '画像情報更新  画像1 
            Pict2Fnam = ""                      '「保存された」印はない
            drawP2Clear()
            '画像作業Bmpデータ
            '        「 BmpWdt2,BmpTb2(),ScnHaba2」

            '"maisu /画像幅,高さは同じ"
            BmpWdt2 = BmpWdt1
            BmpHgt2 = BmpHgt1
            '画像src
            Pict2.Image = Pict1.Image
            ' The working image starts as an exact copy with the same size and stride.
            ' VB6.CopyArray gives it a separate array, so edits to BmpTb2 leave BmpTb0 unchanged.
            ' Pict2 shares Pict1's Bitmap object until subPutBits2 replaces it.
            ScnHaba2 = ScnHaba1
            m1 = ScnHaba2 * BmpHgt1
            ReDim BmpTb2(m1 - 1)
            BmpTb2 = VB6.CopyArray(BmpTb0)

            If Check4.Checked Then  '画面調整 
                Pict1.Top = Pct1Top
                Pict1.Left = Pct1Lft
                Pict2.Left = Pict1.Left
                ' Pict2 goes 19 pixels below Pict1 when two images plus 20 pixels fit in the
                ' client height; for example, a 300-high image needs 620. Otherwise Pict2 is
                ' placed 240 pixels below Pict1's top.
                If BmpHgt2 * 2 + 20 < Me.ClientRectangle.Height Then
                    Pict2.Top = Pict1.Top + Pict1.Height + 19
                Else
                    Pict2.Top = Pict1.Top + 240
                End If
            End If

            If GazoJoui = 0 Then
                PictCom1.BringToFront()
                PictCom2.BringToFront()

            End If

            LabMssg.Text &= "Loadした。"

            ' The 16-bit shadow follows Check16b for the new image: it is dropped when the box is
            ' unchecked and rebuilt from the fresh BmpTb2 when checked.
            If Check16b.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                '戻し
                ReDim B16Tb2(1)
                B16Flag = 0
            Else
                '開始設定
                subB16Set()
                Shape1.Width = ShapWdth     '表示予定の原型Pict
                B16Flag = 1
            End If

            ' A fresh load has no edits, so the edit counter, its label and B16Kakcho are cleared.
            ReNewCnt = 0
            LabUpdCnt.Text = ""
            B16Kakcho = 0       '拡張20180226

            '著作権の場合，透かし込み
            If Mid(TxtBmpFnam.Text, 1, 3) = "著作権" Then
                ' A file name whose first three characters are 著作権 makes subMkSukash run on the
                ' working image.
                subMkSukash()
            End If

        Else
            ' For a reference-only read, Pict1 now shows the new file but Pict1Fnam reverts to the
            ' name saved in e1. BmpTb2, Pict2 and the edit counter are left as they were.
            Pict1Fnam = e1
            LabMssg.Text &= "参照読み込みだけした。"
        End If
        Img1OnlyFlg = a2

        If Check4.Checked Then  'first 2 picturebox & fallFullSize
            '画面にFitするか調査
            w1 = 0

            ' Successive thresholds on the longer side pick a ListBox3 index from 0 to 7, with
            ' each later test overriding the earlier ones. For example, 3000 pixels passes 2880
            ' but not 3600, giving index 4.
            If XScrnBtoB > 1080 Then w1 = 1

            If XScrnBtoB > 1440 Then w1 = 2

            If XScrnBtoB > 2160 Then w1 = 3

            If XScrnBtoB > 2880 Then w1 = 4

            If XScrnBtoB > 3600 Then w1 = 5

            If XScrnBtoB > 4320 Then w1 = 6

            If XScrnBtoB > 5760 Then w1 = 7

            ListBox3.SelectedIndex = w1
            TextHyoj.Text = ListBox3.Text
        End If
        ListBox3.Visible = False

        ' Removing "1/" from TextHyoj leaves the divisor, so a text of "1/2" gives 2; any divisor
        ' above 1.4 makes subBsyksyo run.
        HyojBnbo = CSng(Replace(TextHyoj.Text, "1/", ""))
        LabMssg.Text &= " HyojBnbo=" & CStr(HyojBnbo)

        If HyojBnbo > 1.4 Then
            subBsyksyo()
        End If

        ' Undo starts disabled for a freshly loaded image, and TeiSykFlg is cleared.
        ComUndo.Enabled = False     'UnDo機能
        TeiSykFlg = 0
        If ButtHyojRef.Enabled = False Then ButtHyojRef.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Sub

' Any failure in reading, decoding or copying ends here. The cursor is reset, and in
' reference-only mode Pict1Fnam is restored.
ErrHnd:

        LabMssg.Text = "Error：原因はFileが無い,または" & vbCrLf _
            & "Image(bmp/tif/jpg)でない,など"
        Me.Cursor = System.Windows.Forms.Cursors.Default
        If Img1OnlyFlg = 1 Then Pict1Fnam = e1

    End Sub

    ''' <summary>
    ''' Decodes Pict1Fnam and copies its raw pixel rows, padding included, into BmpTb0 for 24-bit
    ''' RGB or BmpTbx for 8-bit indexed data. Backslashes are first turned into the platform's
    ''' directory separator. The bitmap is locked in its own pixel format, so no conversion takes
    ''' place, and it is unlocked and disposed on both branches.
    ''' </summary>
    Private Sub subGetBits()
        'Pict1Fnam-->BmpTb0  &  BmpWdt1,BmpHgt1,ScnHabax
        'BmpWdt1,BmpHgt1,ScnHabax/BmpTb0()読込0～

        Dim bmp0 As Bitmap = New Bitmap(Pict1Fnam.Replace("\"c, IO.Path.DirectorySeparatorChar))      'dispose/finalize必要
        Dim bmpDt1 As System.Drawing.Imaging.BitmapData
        BmpWdt1 = bmp0.Width
        BmpHgt1 = bmp0.Height

        Dim ptr1 As IntPtr
        Dim rect0 As Rectangle
        rect0 = New Rectangle(0, 0, BmpWdt1, BmpHgt1)
        bmpDt1 = bmp0.LockBits(rect0, _
                     Drawing.Imaging.ImageLockMode.ReadWrite, bmp0.PixelFormat)
        Dim te1 As Integer
        ptr1 = bmpDt1.Scan0     'PictData先頭ポインタ
        ColrBytes = 0
        If bmpDt1.PixelFormat = Imaging.PixelFormat.Format24bppRgb Then ColrBytes = 3
        If bmpDt1.PixelFormat = Imaging.PixelFormat.Format8bppIndexed Then ColrBytes = 1
        If ColrBytes = 0 Then
            LabMssg.Text &= "(" & bmpDt1.PixelFormat.ToString & ")"
            bmp0.UnlockBits(bmpDt1)

        Else
            ' Stride is one row's byte length rounded up to a multiple of 4. A 5-pixel 24-bit row
            ' is 15 bytes with a stride of 16, so the copy is 16 times the height.
            ScnHabax = bmpDt1.Stride    'bmpDt1.Width * 3の4倍数
            te1 = ScnHabax * BmpHgt1
            ' For 8-bit indexed files the bytes are palette indexes, and subPutBits uses each one
            ' directly as a grey level.
            If ColrBytes = 1 Then   '256徹白黒8bit/pixel
                'bmx処理用
                ReDim BmpTbx(te1 - 1)
                System.Runtime.InteropServices.Marshal.Copy(ptr1, BmpTbx, 0, te1)
            Else        'フルカラー24bit/Pixel
                'bm0処理用
                ReDim BmpTb0(te1 - 1)
                System.Runtime.InteropServices.Marshal.Copy(ptr1, BmpTb0, 0, te1)
            End If
            bmp0.UnlockBits(bmpDt1)

        End If
        bmp0.Dispose()

    End Sub

    ''' <summary>
    ''' Builds a new 24-bit bitmap from BmpTb0 and makes it Pict1's image; the bitmap is not
    ''' disposed, since Pict1 keeps using it. ScnHaba1 equals the stride subGetBits read for a
    ''' 24-bit file of the same width, so the layouts match.
    ''' </summary>
    Private Sub subPutBits()
        'BmpWdt1,BmpHgt1/BmpTb0 読込0～ -->Pict1

        Dim bmp0 As Bitmap = New Bitmap(BmpWdt1, BmpHgt1, Imaging.PixelFormat.Format24bppRgb)   'dispose必要
        Dim bmpDt1 As System.Drawing.Imaging.BitmapData
        Dim k1 As Integer
        Dim ptr1 As IntPtr
        Dim rect0 As Rectangle
        rect0 = New Rectangle(0, 0, bmp0.Width, bmp0.Height)
        bmpDt1 = bmp0.LockBits(rect0, _
                     Drawing.Imaging.ImageLockMode.ReadWrite, bmp0.PixelFormat)
        Dim te1 As Integer

        ptr1 = bmpDt1.Scan0     'PictData先頭ポインタ
        ScnHaba1 = bmpDt1.Stride    'bmpDt1.Width * 3の4倍数
        te1 = ScnHaba1 * BmpHgt1

        ' Output byte k1 of each row takes source byte k1 \ 3, so bytes 0 to 2 repeat pixel 0 and
        ' bytes 3 to 5 repeat pixel 1, giving equal values in all three channels. With a width of
        ' 5, the 16-byte output row reads source bytes 0 to 5; byte 5 lies in the 8-byte source
        ' row's padding.
        If ColrBytes = 1 Then '256徹白黒を24bitフルカラーへ変換
            ReDim BmpTb0(te1 - 1)
            Dim j1 As Integer
            For j1 = 0 To BmpHgt1 - 1
                For k1 = 0 To ScnHaba1 - 1
                    BmpTb0((j1 * ScnHaba1) + k1) = BmpTbx((j1 * ScnHabax) + (k1 \ 3))
                Next k1
            Next j1
            ' From here on, the image is handled as three bytes per pixel.
            ColrBytes = 3   '表示に使うので
        End If
        'BmpTb0/BmpWdt1/BmpHgt1-->Pict1
        System.Runtime.InteropServices.Marshal.Copy(BmpTb0, 0, ptr1, te1)
        bmp0.UnlockBits(bmpDt1)

        Pict1.Image = Nothing
        Pict1.Image = bmp0

    End Sub
    ''' <summary>
    ''' Only measures a stride. It locks a blank 24-bit bitmap of BmpWdt2 x BmpHgt2, stores the
    ''' stride GDI+ gives that width in ScnHaba2, and discards the bitmap. It must run after BmpWdt2
    ''' changes and before BmpTb2 is sized or filled.
    ''' </summary>
    Private Sub subPutB2pre()
        'BmpTb2配列の枠取り用:枠だけ転送 0～ 
        'ScnHaba2/BmpWdt2/BmpHgt2, 
        Dim bmp0 As Bitmap = New Bitmap(BmpWdt2, BmpHgt2, Imaging.PixelFormat.Format24bppRgb)   'dispose必要
        Dim bmpDt1 As System.Drawing.Imaging.BitmapData
        Dim ptr1 As IntPtr
        Dim rect0 As Rectangle
        rect0 = New Rectangle(0, 0, bmp0.Width, bmp0.Height)
        bmpDt1 = bmp0.LockBits(rect0, _
                     Drawing.Imaging.ImageLockMode.ReadWrite, bmp0.PixelFormat)

        ptr1 = bmpDt1.Scan0     'PictData先頭ポインタ
        ScnHaba2 = bmpDt1.Stride  'bmpDt1.Width * 3の4倍数
        bmp0.UnlockBits(bmpDt1)
        bmp0.Dispose()

    End Sub
    ''' <summary>
    ''' Copies ScnHaba2 * BmpHgt2 bytes of BmpTb2 into a new 24-bit bitmap and shows it in Pict2.
    ''' BmpTb2 must therefore hold at least that many bytes, and ScnHaba2 must be the stride of a
    ''' BmpWdt2-wide 24-bit row.
    ''' </summary>
    Private Sub subPutBits2()
        'BmpTb2()-->Pict2 (相手はPict1でなくPict2)
        'BmpWdt2,BmpHgt2,ScnHaba2/BmpTb2

        Dim bmp0 As Bitmap = New Bitmap(BmpWdt2, BmpHgt2, Imaging.PixelFormat.Format24bppRgb)
        Dim bmpDt1 As System.Drawing.Imaging.BitmapData

        Dim ptr1 As IntPtr
        Dim rect0 As Rectangle
        rect0 = New Rectangle(0, 0, bmp0.Width, bmp0.Height)
        bmpDt1 = bmp0.LockBits(rect0, _
                     Drawing.Imaging.ImageLockMode.ReadWrite, bmp0.PixelFormat)
        Dim te1 As Integer
        ptr1 = bmpDt1.Scan0     'PictData先頭ポインタ
        te1 = ScnHaba2 * BmpHgt2
        System.Runtime.InteropServices.Marshal.Copy(BmpTb2, 0, ptr1, te1)
        bmp0.UnlockBits(bmpDt1)

        Pict2.Image = Nothing
        Pict2.Image = bmp0

    End Sub


    ''' <summary>
    ''' Builds B16Tb2 with BmpTb2's layout and each colour byte multiplied by 100, so 200 becomes
    ''' 20000 and 255 becomes 25500; padding entries keep their default. It returns unchanged when
    ''' BmpWdt2 is below 4, and it moves Shape1 as a progress bar every 100 rows.
    ''' </summary>
    Private Sub subB16Set()
        '8bit/color->16bit/color

        Dim bb, aa, jj As Integer

        If BmpWdt2 < 4 Then Exit Sub

        LabMssg.Text &= " その後,16bit化"
        ReDim B16Tb2(ScnHaba2 * BmpHgt2 - 1)

        For bb = 0 To BmpHgt2 - 1
            For jj = 0 To BmpWdt2 - 1
                aa = bb * ScnHaba2 + jj * 3
                B16Tb2(aa) = BmpTb2(aa) * 100
                B16Tb2(aa + 1) = BmpTb2(aa + 1) * 100
                B16Tb2(aa + 2) = BmpTb2(aa + 2) * 100
            Next jj
            If bb Mod 100 = 0 Then
                System.Windows.Forms.Application.DoEvents()
                Shape1.Width = CInt((ShapWdth * bb) / BmpHgt2)
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            End If
        Next bb

    End Sub
    ''' <summary>
    ''' Writes B16Tb2 back into BmpTb2: divide by 100, add 0.5, truncate with Fix, then clamp to 0
    ''' to 255. So 12349 gives 123.99 and then 123, 12350 gives 124, and 30000 gives 300, clamped to
    ''' 255. A value of -80 gives -0.3, which Fix turns into 0.
    ''' </summary>
    Private Sub subB16to8()


        Dim w2, mm, kk, bb, aa, jj As Integer


        For bb = 0 To BmpHgt2 - 1
            For jj = 0 To BmpWdt2 - 1
                aa = bb * ScnHaba2 + jj * 3
                w2 = CInt(Fix(B16Tb2(aa) / 100 + 0.5))
                mm = CInt(Fix(B16Tb2(aa + 1) / 100 + 0.5))
                kk = CInt(Fix(B16Tb2(aa + 2) / 100 + 0.5))
                If w2 < 0 Then w2 = 0
                If mm < 0 Then mm = 0
                If kk < 0 Then kk = 0
                If w2 > 255 Then w2 = 255
                If mm > 255 Then mm = 255
                If kk > 255 Then kk = 255
                BmpTb2(aa) = w2
                BmpTb2(aa + 1) = mm
                BmpTb2(aa + 2) = kk
            Next jj
            If bb Mod 100 = 0 Then
                System.Windows.Forms.Application.DoEvents()
                Shape1.Width = CInt((ShapWdth * bb) / BmpHgt2)
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            End If
        Next bb

    End Sub

End Class
