' Keeps a one-step undo for the working image and offers two per-channel tone operations on it:
' clamping each colour to a range, and linearly mapping one level range onto another. Both
' operations first call subForUndo. It copies the 8-bit buffer BmpTb2 and its sizes into BmpTb4
' and, in 16-bit mode, writes B16Tb2 to a file in the working directory. ComUndo_Click copies them
' back once and then disables itself. When B16Flag is 1 an operation edits B16Tb2 and rebuilds the
' 8-bit buffer with subB16to8; otherwise it edits BmpTb2 directly, and then subPutBits2 shows the
' result. SagyoChu is the shared busy flag: subForUndo sets it once its checks pass, and the
' operation clears it at its end or in its error handler.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form
	


    ''' <summary>
    ''' Reports through argUDfuka, which starts at 1 and becomes 0 only on the two paths that let
    ''' the caller continue: a finished snapshot, or the 16-bit no-undo mode. The caller must stop
    ''' while it is still 1.
    ''' </summary>
    Private Sub subForUndo(ByRef argUDfuka As Integer)
        On Error GoTo ErrHnd
        Dim TmpTimr As Single

        argUDfuka = 1
        ' Fewer than 4 pixels wide counts as no image, and the exit leaves the busy flag as it
        ' was.
        If BmpWdt2 < 4 Then
            LabMssg.Text = "画像データが無いので処理不能"
            Exit Sub
        End If
        If SagyoChu = 1 Then
            MsgBox("application busy.")
            Exit Sub
        End If
        ' Busy flag set here, never in the callers, and cleared by each caller when it finishes.
        ' DoEvents in their loops can deliver another click, and this check turns it away.
        SagyoChu = 1

        ' In 16-bit mode with B16Undo at 0 nothing is saved, yet argUDfuka becomes 0 and SagyoChu
        ' stays 1. The caller therefore goes ahead with an edit that this call did not snapshot.
        If B16Flag = 1 And B16Undo = 0 Then 'undo無し
            drawP3Print("16bit時undo無ﾓｰﾄﾞ", 2105376, -1, -1)
            argUDfuka = 0
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        TmpTimr = VB.Timer
        ' The sizes are copied with the pixels because ComUndo_Click restores them together.
        ' BmpWdt4 also serves there as the marker that a snapshot exists.
        BmpWdt4 = BmpWdt2
        BmpHgt4 = BmpHgt2
        ScnHaba4 = ScnHaba2
        ' The copy covers height rows of ScnHaba2 bytes each; for example, a stride of 300 and a
        ' height of 200 give 60000 bytes.
        ReDim BmpTb4(ScnHaba4 * BmpHgt4 - 1)
        Array.Copy(BmpTb2, BmpTb4, ScnHaba4 * BmpHgt4)
        TmpTimr = VB.Timer - TmpTimr
        ' The copy time is reported only when it took more than one second.
        If TmpTimr > 1 Then
            drawP3Print("(forUndo)copy_8bit_data_time=" & Format(TmpTimr, "0.000"), 2105376, -1, -1)
        End If

        If B16Flag = 1 Then
            LabMssg.Text = "16bitﾃﾞｰﾀ書込中(forUndo)"
            drawP3Print("(forUndo)put16bit_dt", 2105376, -1, -1)
            Shape1.Width = CInt(ShapWdth * 0.1)
            TmpTimr = VB.Timer

            Dim TmpByte16(), TmpByte88() As Byte
            Dim TmpFileNmb As String
            ' A relative path, so the file is written to the current working directory, and
            ' ComUndo_Click reads it back under the same name.
            TmpFileNmb = ".\b16tb2.bin"

            Dim SmpInfo As System.IO.FileInfo
            SmpInfo = My.Computer.FileSystem.GetFileInfo(TmpFileNmb) 'open前にcheck
            ' Any earlier snapshot file is deleted before the new one is written.
            If SmpInfo.Exists Then 'file の有無を調べる
                My.Computer.FileSystem.DeleteFile(TmpFileNmb)
            End If

            Dim dLoop, dEndLp As Integer
            dEndLp = UBound(B16Tb2)
            ' Two bytes per Short value: when UBound(B16Tb2) is 5 (six values), this buffer runs
            ' from index 0 to 11.
            ReDim TmpByte88(dEndLp * 2 + 1) 'for GetBytes
            For dLoop = 0 To dEndLp 'まず8bit4byte情報をbyte変数に入れる
                ' GetBytes here and ToInt16 in ComUndo_Click use the same machine byte order, so
                ' reading the file back returns the original Short values.
                TmpByte16 = BitConverter.GetBytes(B16Tb2(dLoop))
                TmpByte88(dLoop * 2) = TmpByte16(0)
                TmpByte88(dLoop * 2 + 1) = TmpByte16(1)
            Next
            My.Computer.FileSystem.WriteAllBytes(TmpFileNmb, TmpByte88, False)

            TmpTimr = VB.Timer - TmpTimr
            drawP3Print("Time=" & Format(TmpTimr, "0.000"), 2105376, 145, P3TlocY(P3TxCnt))
            LabMssg.Text = ""
        End If

        ' ComUndo is enabled only after a snapshot has succeeded; the callers restart ProcTimr
        ' themselves afterwards.
        ProcTimr = VB.Timer
        ComUndo.Enabled = True
        argUDfuka = 0
        Exit Sub
' After any failure argUDfuka is still 1, so the caller stops. The cursor and busy flag are reset
' here because the caller returns without touching them.
ErrHnd:
        drawP3Print("<subForUndo>16bit:Error at move_proc.", 2105376, -1, -1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        SagyoChu = 0
    End Sub
	
	''' <summary>
	''' Restores the single snapshot made by subForUndo: the sizes, the 8-bit buffer and, in 16-bit
	''' mode, B16Tb2 from the file. It then redraws the image and disables its own button.
	''' </summary>
	Private Sub ComUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComUndo.Click
		On Error GoTo ErrHnd
		Dim tmp1 As String
        Dim FileBit16 As String

        Dim TmpInfo As System.IO.FileInfo

        ' The size before the undo is captured now for the final message, because the size fields
        ' are overwritten below.
        tmp1 = BmpWdt2.ToString & "×" & BmpHgt2.ToString
        FileBit16 = ".\b16tb2.bin"

        LabMssg.Text = ""
        ' An active clipping frame is cancelled first, even when it turns out there is nothing to
        ' undo.
        If KClipFlg = 1 Then 'ｸﾘｯﾋﾟﾝｸﾞ中に[前に戻す]時
            subDspWaku()
            KClipFlg = 0
            LabMssg.Text = "ｸﾘｯﾋﾟﾝｸﾞ解除した。"
            Call subComEnab("clip", True)
        End If

        ' BmpWdt4 is 0 before any snapshot and after each undo, so a second click does nothing but
        ' show this message.
        If BmpWdt4 = 0 Then
            LabMssg.Text = LabMssg.Text & "nop (undo)"
            Exit Sub
        End If

        If B16Flag = 1 Then
            ' The file is checked before anything is overwritten, so a missing file leaves the
            ' current image and sizes as they are.
            TmpInfo = My.Computer.FileSystem.GetFileInfo(FileBit16)
            If Not TmpInfo.Exists Then
                LabMssg.Text = "Err：16bit画像保存fileが無い：unDo不能"
                Exit Sub
            End If
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        BmpWdt2 = BmpWdt4
        BmpHgt2 = BmpHgt4
        ScnHaba2 = ScnHaba4
        ' Zeroing the snapshot sizes marks the snapshot as used, while BmpTb4 keeps its bytes.
        BmpWdt4 = 0
        BmpHgt4 = 0
        ScnHaba4 = 0

        ReDim BmpTb2(BmpHgt2 * ScnHaba2 - 1)
        Array.Copy(BmpTb4, BmpTb2, BmpHgt2 * ScnHaba2)

        If B16Flag = 1 Then
            Dim Hero4() As Byte
            Dim UndoTime As Single

            UndoTime = VB.Timer
            Hero4 = My.Computer.FileSystem.ReadAllBytes(FileBit16)
            Dim erLoop, erEndLp As Integer
            ' This is the count of Shorts minus one: for a 12-byte file UBound is 11, (11-1)/2
            ' gives 5, and indices 0..5 are read from byte offsets 0, 2, ... 10. B16Tb2 is filled
            ' in place, so it must already be at least that long.
            erEndLp = (UBound(Hero4) - 1) / 2
            For erLoop = 0 To erEndLp 'まず8bit4byte情報をbyte変数に入れる
                B16Tb2(erLoop) = BitConverter.ToInt16(Hero4, erLoop * 2)
            Next
            UndoTime = VB.Timer - UndoTime
            drawP3Print("(ComUndo)get_16bit:Time=" & Format(UndoTime, "0.000"), 2105376, -1, -1)
        End If

        subPutBits2()
        subDspP2Img()
        Shape1.Width = 0 '経過バー
        ' The update counter goes down by one but never below 0.
        If ReNewCnt >= 1 Then
            ReNewCnt = ReNewCnt - 1
        End If
        LabUpdCnt.Text = "upd:" & ReNewCnt.ToString

        LabMssg.Text = LabMssg.Text & "一段前に戻した（直前の変更をキャンセル）" & vbNewLine & _
        "戻す前のｻｲｽﾞ：" & tmp1

        ComUndo.Enabled = False
        ButtDummy.Focus()
        Me.Cursor = System.Windows.Forms.Cursors.Default
        TextSyuk.Text = BmpWdt2.ToString
        TextSyuk2.Text = BmpHgt2.ToString

        ' When TeiSykFlg is 1, Pict1 is resized to match Pict2 and shows the restored image
        ' stretched, and BmpWdt1/BmpHgt1 take the restored sizes.
        If TeiSykFlg = 1 Then
            Pict1.SizeMode = PictureBoxSizeMode.StretchImage
            Pict1.Height = Pict2.Height
            Pict1.Width = Pict2.Width
            Pict1.Image = Pict2.Image
            BmpWdt1 = BmpWdt2
            BmpHgt1 = BmpHgt2
            TeiSykFlg = 0
            ButtHyojRef.Enabled = True
        End If

        Exit Sub
' The handler only sets a short message.
ErrHnd:
        LabMssg.Text = "(small_err at ComUndo)"
	End Sub
	
	Private Sub ComCClsP1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComCClsP1.Click
		drawP1Clear()
	End Sub
	
    Private Sub ComCClsP2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComCClsP2.Click
        drawP2Clear()
    End Sub

    ''' <summary>
    ''' Clamps each colour channel to a From..To range read from TxtRng_7..12 as red, green and blue
    ''' pairs, and counts per channel how many samples were moved.
    ''' </summary>
    Private Sub ButtLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtLimit.Click
        On Error GoTo err_
        Dim B_From, B_To, G_From, G_To, R_From, R_To As Integer
        Dim bChg, gChg, rChg As Integer
        Dim TmpMsg As String
        Dim reVal, grDeb As Integer
        Dim uLoop, gKaisu, bKaisu, rKaisu As Integer 'deb()char
        Dim vLoop As Integer
        Dim EndingLine, EndingByte As Integer

        bKaisu = 0
        gKaisu = 0
        rKaisu = 0
        TmpMsg = ""
        LabMssg.Text = ""
        R_From = CInt(TxtRng_7.Text)
        R_To = CInt(TxtRng_8.Text)
        G_From = CInt(TxtRng_9.Text)
        G_To = CInt(TxtRng_10.Text)
        B_From = CInt(TxtRng_11.Text)
        B_To = CInt(TxtRng_12.Text)
        If R_From < 0 Or 255 < R_To Or G_From < 0 Or 255 < G_To _
            Or B_From < 0 Or 255 < B_To Then
            LabMssg.Text = "エラー：変更後の数値が不適切"
            Exit Sub
        End If
        ' A channel is processed only when its range is narrower than 0..255: R 0..255 leaves red
        ' out, while R 10..255 selects it.
        If 0 < R_From Or R_To < 255 Then : rChg = 1 : End If
        If 0 < G_From Or G_To < 255 Then : gChg = 1 : End If
        If 0 < B_From Or B_To < 255 Then : bChg = 1 : End If

        If rChg = 1 Then : TmpMsg = TmpMsg & "R" : End If
        If gChg = 1 Then : TmpMsg = TmpMsg & "G" : End If
        If bChg = 1 Then : TmpMsg = TmpMsg & "B" : End If
        '-----------------------
        Shape1.Width = 0 '経過バー

        ' With no channel selected it exits before the snapshot, so the busy flag was never set.
        If TmpMsg = "" Then
            LabMssg.Text = "ﾘﾐｯﾀｰ処理：対象ﾅｼ。"
            Exit Sub
        End If
        '今現在のbmpTbをtmpに格納
        subForUndo(KundoFuka)
        ' A failed snapshot stops here, and subForUndo has already dealt with the busy flag and
        ' cursor.
        If KundoFuka = 1 Then : Exit Sub : End If
        ProcTimr = VB.Timer

        subUpdCnt()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        '--------------------ｶｯｺは本処理の範囲
        If B16Flag = 0 Then
            For vLoop = 0 To BmpHgt2 - 1
                If rChg = 1 Then '赤処理
                    ' Each pixel is three bytes in blue, green, red order, so red sits at offset
                    ' 2, green at 1 and blue at 0. These loops step by 3 across the whole row
                    ' stride ScnHaba2.
                    For uLoop = 2 To ScnHaba2 - 1 Step 3
                        grDeb = BmpTb2(vLoop * ScnHaba2 + uLoop)
                        ' A sample below From is raised to it and then tested against To. With
                        ' From 10 and To 200, a 5 becomes 10 and a 230 becomes 200, and each
                        ' counts once.
                        If grDeb < R_From Then
                            grDeb = R_From
                            rKaisu = rKaisu + 1
                        End If
                        If grDeb > R_To Then
                            grDeb = R_To
                            rKaisu = rKaisu + 1
                        End If
                        BmpTb2(vLoop * ScnHaba2 + uLoop) = CByte(grDeb)
                    Next uLoop
                End If
                If gChg = 1 Then '緑処理
                    For uLoop = 1 To ScnHaba2 - 2 Step 3
                        grDeb = BmpTb2(vLoop * ScnHaba2 + uLoop)
                        If grDeb < G_From Then
                            grDeb = G_From
                            gKaisu = gKaisu + 1
                        End If
                        If grDeb > G_To Then
                            grDeb = G_To
                            gKaisu = gKaisu + 1
                        End If
                        BmpTb2(vLoop * ScnHaba2 + uLoop) = CByte(grDeb)
                    Next uLoop
                End If
                If bChg = 1 Then '青処理
                    For uLoop = 0 To ScnHaba2 - 3 Step 3
                        grDeb = BmpTb2(vLoop * ScnHaba2 + uLoop)
                        If grDeb < B_From Then
                            grDeb = B_From
                            bKaisu = bKaisu + 1
                        End If
                        If grDeb > B_To Then
                            grDeb = B_To
                            bKaisu = bKaisu + 1
                        End If
                        BmpTb2(vLoop * ScnHaba2 + uLoop) = CByte(grDeb)
                    Next uLoop
                End If
                ' Every 100 rows the UI is pumped and the progress bar is set to the fraction
                ' done; for example, row 300 of 600 gives half of ShapWdth.
                If vLoop Mod 100 = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                    Shape1.Width = (vLoop / BmpHgt2) * ShapWdth
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                End If
            Next vLoop
        Else '----------========
            ' B16Tb2 values are on a scale 100 times the 8-bit one, so the bounds are scaled to
            ' match: a To of 200 becomes 20000.
            R_From = R_From * 100 : G_From = G_From * 100 : B_From = B_From * 100
            R_To = R_To * 100 : G_To = G_To * 100 : B_To = B_To * 100
            EndingLine = BmpHgt2 - 1
            ' Here the loop counts pixels up to BmpWdt2 and builds each index as row*ScnHaba2 +
            ' pixel*3, so bytes past the last pixel of a row are not visited.
            EndingByte = BmpWdt2 - 1
            For vLoop = 0 To EndingLine '------
                If rChg = 1 Then '赤処理
                    For uLoop = 0 To EndingByte
                        reVal = vLoop * ScnHaba2 + uLoop * 3
                        grDeb = B16Tb2(reVal + 2)
                        If grDeb < R_From Then '下限チェック
                            grDeb = R_From
                            rKaisu = rKaisu + 1
                        End If
                        If grDeb > R_To Then '上限チェック
                            grDeb = R_To
                            rKaisu = rKaisu + 1
                        End If
                        B16Tb2(vLoop * ScnHaba2 + uLoop * 3 + 2) = CShort(grDeb)
                    Next uLoop
                End If
                If gChg = 1 Then '緑処理
                    For uLoop = 0 To EndingByte
                        reVal = vLoop * ScnHaba2 + uLoop * 3
                        grDeb = B16Tb2(reVal + 1)
                        If grDeb < G_From Then
                            grDeb = G_From
                            gKaisu = gKaisu + 1
                        End If
                        If grDeb > G_To Then
                            grDeb = G_To
                            gKaisu = gKaisu + 1
                        End If
                        B16Tb2(vLoop * ScnHaba2 + uLoop * 3 + 1) = CShort(grDeb)
                    Next uLoop
                End If
                If bChg = 1 Then '青処理
                    For uLoop = 0 To EndingByte
                        reVal = vLoop * ScnHaba2 + uLoop * 3
                        grDeb = B16Tb2(reVal)
                        If grDeb < B_From Then
                            grDeb = B_From
                            bKaisu = bKaisu + 1
                        End If
                        If grDeb > B_To Then
                            grDeb = B_To
                            bKaisu = bKaisu + 1
                        End If
                        B16Tb2(vLoop * ScnHaba2 + uLoop * 3) = CShort(grDeb)
                    Next uLoop
                End If
                '- 経過バーの表示
                If vLoop Mod 100 = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                    Shape1.Width = (vLoop / BmpHgt2) * ShapWdth
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                End If
            Next vLoop
            ' The 8-bit buffer is rebuilt from the edited 16-bit data before display.
            subB16to8()
        End If '------==========
        Shape1.Width = ShapWdth '経過バー
        subPutBits2()
        ' The result message lists channels in which at least one sample actually changed, not
        ' simply the channels that were selected.
        TmpMsg = ""
        If rKaisu > 0 Then : TmpMsg = TmpMsg & "R" : End If
        If gKaisu > 0 Then : TmpMsg = TmpMsg & "G" : End If
        If bKaisu > 0 Then : TmpMsg = TmpMsg & "B" : End If
        If TmpMsg = "" Then
            LabMssg.Text = LabMssg.Text & "諧調の制限：変化なし。"
            drawP3Print("諧調の制限：変化なし。", 2105376, -1, -1)
        Else
            LabMssg.Text = LabMssg.Text & "諧調の制限：(" & TmpMsg & ")実行した。"
            drawP3Print("諧調の制限：(" & TmpMsg & ")実行した。", 2105376, -1, -1)
        End If

        ' Elapsed time is measured from the timer restart that follows the snapshot.
        ProcTimr = VB.Timer - ProcTimr
        drawP3Print("所要時間(sec)= " & Format(ProcTimr, "0.0"), 2105376, -1, -1)

        Me.Cursor = System.Windows.Forms.Cursors.Default
        SagyoChu = 0
        Exit Sub
' Runtime errors end up here, including non-numeric text in a range box, which CInt rejects.
err_:
        Me.Cursor = System.Windows.Forms.Cursors.Default
        LabMssg.Text = "諧調の制限：ｴﾗｰ"
        SagyoChu = 0
    End Sub

    ''' <summary>
    ''' Maps each selected channel linearly from a source range (TxtRng_1..6) onto a target range
    ''' (TxtRng_7..12) with new = (v - From) * targetWidth / sourceWidth + targetFrom. The result is
    ''' then clamped and rounded half up.
    ''' </summary>
    Private Sub ComHeikin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComHeikin.Click
        Dim uLoop As Integer
        Dim R_Num1, G_Num1, B_Num1 As Integer
        Dim R_Num2, G_Num2, B_Num2 As Integer
        Dim R_Nsa, G_Nsa, B_Nsa As Single
        Dim TmpMsg As String
        Dim bChg As Integer
        Dim rChg As Integer
        Dim gChg As Integer
        Dim R_DeltRat, G_DeltRat, B_DeltRat As Single

        Dim vLoop, Tmpval2 As Integer
        Dim TmpVal4 As Single 'for -20～20
        Dim EndingLine, EndingByte As Integer
        Dim ABSpntr As Integer

        On Error GoTo err_
        TmpMsg = ""
        LabMssg.Text = ""
        ' The source bounds go into form-level fields rather than locals. In 16-bit mode they are
        ' later multiplied by 100 and keep that value until the next click reads the text boxes
        ' again.
        RedFr = CInt(TxtRng_1.Text)
        RedTo = CInt(TxtRng_2.Text)
        GrnFr = CInt(TxtRng_3.Text)
        GrnTo = CInt(TxtRng_4.Text)
        BluFr = CInt(TxtRng_5.Text)
        BluTo = CInt(TxtRng_6.Text)
        '変化量（差分） 09/5/25
        R_Nsa = RedTo - RedFr
        R_Num1 = CInt(TxtRng_7.Text)
        R_Num2 = CInt(TxtRng_8.Text)


        G_Nsa = GrnTo - GrnFr
        G_Num1 = CInt(TxtRng_9.Text)
        G_Num2 = CInt(TxtRng_10.Text)

        B_Nsa = BluTo - BluFr
        B_Num1 = CInt(TxtRng_11.Text)
        B_Num2 = CInt(TxtRng_12.Text)

        If R_Num1 < 0 Or 255 < R_Num2 Or G_Num1 < 0 Or 255 < G_Num2 _
            Or B_Num1 < 0 Or 255 < B_Num2 Then
            LabMssg.Text = "エラー：変更後の数値が不適切"
            Exit Sub
        End If
        '変化量　09/5/25
        R_DeltRat = R_Num2 - R_Num1
        G_DeltRat = G_Num2 - G_Num1
        B_DeltRat = B_Num2 - B_Num1

        ' Any bound outside 0..255 lands in one of these empty branches, skips the Else, and falls
        ' past End If into err_, so the user sees the averaging error message.
        If RedFr < 0 Or 255 < RedFr Or RedTo < 0 Or 255 < RedTo Then
        ElseIf GrnFr < 0 Or 255 < GrnFr _
            Or GrnTo < 0 Or 255 < GrnTo Then
        ElseIf BluFr < 0 Or 255 < BluFr _
            Or BluTo < 0 Or 255 < BluTo Then
        ElseIf R_Num1 < 0 Or 255 < R_Num1 Or R_Num2 < 0 Or 255 < R_Num2 Then
        ElseIf G_Num1 < 0 Or 255 < G_Num1 Or G_Num2 < 0 Or 255 < G_Num2 Then
        ElseIf B_Num1 < 0 Or 255 < B_Num1 Or B_Num2 < 0 Or 255 < B_Num2 Then
        Else
            ' When unchecked, a channel is remapped only if its source width is 10..252: 20..220
            ' gives 200 and qualifies, while 0..255 gives 255 and does not. When checked, any
            ' difference between the source and target bounds selects the channel.
            If Check1.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                '＝通常の場合＝いづれかの幅が254以上の場合は除外
                If 10 <= R_Nsa And R_Nsa <= 252 Then : rChg = 1 : End If
                If 10 <= G_Nsa And G_Nsa <= 252 Then : gChg = 1 : End If
                If 10 <= B_Nsa And B_Nsa <= 252 Then : bChg = 1 : End If
            Else
                If RedFr <> R_Num1 Or RedTo <> R_Num2 Then : rChg = 1 : End If
                If GrnFr <> G_Num1 Or GrnTo <> G_Num2 Then : gChg = 1 : End If
                If BluFr <> B_Num1 Or BluTo <> B_Num2 Then : bChg = 1 : End If
            End If
            If rChg = 1 Then : TmpMsg = TmpMsg & "R" : End If
            If gChg = 1 Then : TmpMsg = TmpMsg & "G" : End If
            If bChg = 1 Then : TmpMsg = TmpMsg & "B" : End If
            '-----------------------
            Shape1.Width = 0 '経過バー

            ' It exits before the snapshot, so nothing is saved and the busy flag is not touched.
            If TmpMsg = "" Then
                LabMssg.Text = "変更ﾅｼ。（対象：輝度差10以上、252以下）"
                Exit Sub
            End If

            ' The partial-level mode asks for confirmation; answering No cancels and tells the
            ' user to clear that option.
            If Chk6Lvl = 1 Then
                If MsgBox("特殊なﾚﾍﾞﾙ平均化:実行？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    LabMssg.Text = "部分的ﾚﾍﾞﾙ平均化：ｷｬﾝｾﾙした。" & vbNewLine & _
                     "Nomalﾚﾍﾞﾙ平均化:[part.level]ﾁｪｯｸ外して"
                    Exit Sub
                End If
            End If

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            '=========================================
            '今現在のbmpTbをtmpに格納
            subForUndo(KundoFuka)
            ' The cursor is reset here because this handler set the wait cursor before calling
            ' subForUndo.
            If KundoFuka = 1 Then : Me.Cursor = System.Windows.Forms.Cursors.Default : Exit Sub : End If

            ProcTimr = VB.Timer

            subUpdCnt()

            ' Only the channels selected by rChg/gChg/bChg are remapped, in both the 8-bit and
            ' 16-bit branches; the others keep their levels.
            If B16Flag = 0 Then
                '=======================================
                ABSpntr = 0
                ' ABSpntr stays 0 unless the partial mode is on, so the test below passes for
                ' every pixel. In that mode it holds the sum of the pixel's three bytes, taken
                ' before any of them changes, and only pixels whose sum is at most RedTo + GrnTo +
                ' BluTo are remapped; with To values 200, 200, 200, sums up to 600 qualify.
                For vLoop = 0 To BmpHgt2 - 1 '------
                    For uLoop = 0 To ScnHaba2 - 3 Step 3 '縦ﾙｰﾌﾟ
                        If Chk6Lvl = 1 Then
                            '○プランＣ……部分的ﾚﾍﾞﾙ平均　
                            ABSpntr = CInt(BmpTb2(vLoop * ScnHaba2 + uLoop + 2)) + _
                                BmpTb2(vLoop * ScnHaba2 + uLoop + 1) + _
                               BmpTb2(vLoop * ScnHaba2 + uLoop)
                        End If
                        If ABSpntr <= RedTo + GrnTo + BluTo Then
                            '（対象：輝度差10以上、252以下）
                            If rChg = 1 Then
                                ' Worked example: with source 20..220 and target 0..255, v = 120
                                ' gives 100 * 255 / 200 = 127.5, stored as Fix(128.0) = 128. v =
                                ' 10 gives -12.75, which is clamped to 0.
                                TmpVal4 = ((BmpTb2(vLoop * ScnHaba2 + uLoop + 2) - RedFr) _
                                      * R_DeltRat / R_Nsa + R_Num1)
                                If TmpVal4 < 0 Then : TmpVal4 = 0
                                ElseIf 255 < TmpVal4 Then : TmpVal4 = 255
                                End If
                                ' Fix(x + 0.5) rounds halves upward for the non-negative values
                                ' left after clamping.
                                BmpTb2(vLoop * ScnHaba2 + uLoop + 2) = Fix(TmpVal4 + 0.5)
                            End If

                            If gChg = 1 Then
                                TmpVal4 = ((BmpTb2(vLoop * ScnHaba2 + uLoop + 1) - GrnFr) _
                                        * G_DeltRat / G_Nsa + G_Num1)
                                If TmpVal4 < 0 Then : TmpVal4 = 0
                                ElseIf 255 < TmpVal4 Then : TmpVal4 = 255
                                End If
                                BmpTb2(vLoop * ScnHaba2 + uLoop + 1) = Fix(TmpVal4 + 0.5)
                            End If

                            If bChg = 1 Then
                                TmpVal4 = ((BmpTb2(vLoop * ScnHaba2 + uLoop) - BluFr) _
                                       * B_DeltRat / B_Nsa + B_Num1)
                                If TmpVal4 < 0 Then : TmpVal4 = 0
                                ElseIf 255 < TmpVal4 Then : TmpVal4 = 255
                                End If
                                BmpTb2(vLoop * ScnHaba2 + uLoop) = Fix(TmpVal4 + 0.5)
                            End If
                        End If
                    Next uLoop
                    If vLoop Mod 100 = 0 Then
                        System.Windows.Forms.Application.DoEvents()
                        Shape1.Width = (vLoop / BmpHgt2) * ShapWdth
                        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    End If
                Next vLoop
            Else
                '-----------------------------------------
                RedFr = RedFr * 100
                GrnFr = GrnFr * 100
                BluFr = BluFr * 100
                ' The offsets and target starts move to the x100 scale of B16Tb2. Source width and
                ' change are both scaled, so their ratio, the slope, stays the same.
                R_Nsa = R_Nsa * 100
                G_Nsa = G_Nsa * 100
                B_Nsa = B_Nsa * 100
                R_DeltRat = R_DeltRat * 100
                G_DeltRat = G_DeltRat * 100
                B_DeltRat = B_DeltRat * 100
                R_Num1 = R_Num1 * 100
                G_Num1 = G_Num1 * 100
                B_Num1 = B_Num1 * 100
                '-----------------------
                EndingLine = BmpHgt2 - 1
                EndingByte = BmpWdt2 - 1
                For vLoop = 0 To EndingLine '------
                    For uLoop = 0 To EndingByte '縦ﾙｰﾌﾟ
                        ' Chk6Lvl is not consulted in this branch, so every pixel is remapped, and
                        ' ABSpntr serves only as the pixel's base index.
                        ABSpntr = vLoop * ScnHaba2 + uLoop * 3
                        '赤処理
                        If rChg = 1 Then
                            Tmpval2 = B16Tb2(ABSpntr + 2)
                            TmpVal4 = ((Tmpval2 - RedFr) * R_DeltRat / R_Nsa + R_Num1)
                            ' Results are clamped to -7200..32700 instead of 0..25500. This keeps
                            ' them inside the Short range while values beyond the 8-bit scale
                            ' remain in B16Tb2.
                            If TmpVal4 < -7200 Then : TmpVal4 = -7200
                            ElseIf TmpVal4 > 32700 Then : TmpVal4 = 32700
                            End If
                            B16Tb2(ABSpntr + 2) = Fix(TmpVal4 + 0.5)
                        End If
                        '緑処理
                        If gChg = 1 Then
                            Tmpval2 = B16Tb2(ABSpntr + 1)
                            TmpVal4 = ((Tmpval2 - GrnFr) * G_DeltRat / G_Nsa + G_Num1)
                            If TmpVal4 < -7200 Then : TmpVal4 = -7200
                            ElseIf TmpVal4 > 32700 Then : TmpVal4 = 32700
                            End If
                            B16Tb2(ABSpntr + 1) = Fix(TmpVal4 + 0.5)
                        End If
                        '青処理
                        If bChg = 1 Then
                            Tmpval2 = B16Tb2(ABSpntr)
                            TmpVal4 = ((Tmpval2 - BluFr) * B_DeltRat / B_Nsa + B_Num1)
                            If TmpVal4 < -7200 Then : TmpVal4 = -7200
                            ElseIf TmpVal4 > 32700 Then : TmpVal4 = 32700
                            End If
                            B16Tb2(ABSpntr) = Fix(TmpVal4 + 0.5)
                        End If
                    Next uLoop
                    If vLoop Mod 100 = 0 Then
                        System.Windows.Forms.Application.DoEvents()
                        Shape1.Width = (vLoop / BmpHgt2) * ShapWdth
                        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    End If
                Next vLoop
                ' The 8-bit buffer is regenerated from the edited 16-bit data, and B16Kakcho is
                ' set to 1 after a 16-bit remap.
                subB16to8()
                B16Kakcho = 1
            End If
            '-----------------------
            Shape1.Width = ShapWdth '経過バー
            subPutBits2()
            ProcTimr = VB.Timer - ProcTimr
            drawP3Print("所要時間(sec)= " & Format(ProcTimr, "0.0"), 2105376, -1, -1)
            LabMssg.Text = LabMssg.Text & TmpMsg & "変更した。(現在,ｶﾞﾝﾏ補正は併用せず)"
            Me.Cursor = System.Windows.Forms.Cursors.Default
            SagyoChu = 0
            Exit Sub
        End If
' Reached both by runtime errors and by the fall-through from the out-of-range branches above; in
' either case the cursor and busy flag are reset.
err_:
        Me.Cursor = System.Windows.Forms.Cursors.Default
        LabMssg.Text = "平均化：ｴﾗｰ"
        SagyoChu = 0
    End Sub

End Class
