' Runs the menu picked in ListBox1 and keeps two small text boxes in step with each other.
' Picture-changing entries call subForUndo first and stop if KundoFuka comes back as 1. They then
' call subUpdCnt, change the shared BmpTb2 byte buffer from PhotStd, and call subPutBits2 to show
' the result. SagyoChu is a busy flag: the guarded entries refuse to run while it is 1, and
' handlers set it back to 0 when they finish. Pasting from the clipboard fills BmpTb2, BmpTb0 and
' both picture boxes, and sets the size-1 and size-2 dimensions.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Class PhotBmPlay
    Inherits System.Windows.Forms.Form

    Private Sub ListBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.Click
        ' Any runtime error jumps to catchIt, which restores the cursor and clears SagyoChu. This
        ' includes an index beyond the 21 entries of sY0 and a non-numeric text box value.
        On Error GoTo catchIt ' ◆配列外エラー時キャッチ
        Dim iX As Integer
        Dim iY As Integer
        Dim iSs As Integer
        ' A value of 1 marks the entries that need the busy and 16-bit checks: indexes 8–11, 15
        ' and 18–20. Every other index resets SagyoChu to 0 instead.
        Dim sY0() As Integer = {0, 0, 0, 0, 0, 0, 0, 0, 1, 1, 1, 1, 0, 0, 0, 1, 0, 0, 1, 1, 1}
        Dim lsIdx As Integer
        lsIdx = Me.ListBox1.SelectedIndex
        ' Clearing the selection lets a second click on the same item fire again.
        Me.ListBox1.SelectedIndex = -1
        Me.ListBox1.Visible = False

        If lsIdx = -1 Then Exit Sub
        If sY0(lsIdx) = 1 Then
            If SagyoChu = 1 Then
                MsgBox("application busy.") : Exit Sub
            ElseIf Me.B16Flag = 1 Then
                Me.LabMssg.Text = "16bitﾃﾞｰﾀModeのとき選択できません。" : Exit Sub
            End If
        Else
            SagyoChu = 0
        End If

        Dim sTmp As String

        Me.Cursor = Cursors.WaitCursor



        Me.LabMssg.Text = ""
        If lsIdx = 0 Then '「画index位置」
            Me.Pict1.Left = 275 : Me.Pict2.Left = 275
            Me.Pict1.Top = 5 : Me.Pict2.Top = 250
            Me.PictCom1.Top = 0 : Me.PictCom1.Left = 0
            If Me.PictCom2.Visible = True Then
                Me.PictCom2.Left = Me.PictCom1.Left
                Me.PictCom2.Top = Me.PictCom1.Top + Me.LabMssg.Top + 27
            End If
            Me.LabMssg.Text = "Picture Home Position"

        ElseIf lsIdx = 1 Then '「Setting.(save dir)」
            setting.ShowDialog()
            ' Each of the first 8 characters of StdSett must be a digit. Otherwise CInt fails and
            ' control goes to catchIt. IntSett(0) is not filled here.
            For iX = 1 To 8 '8=idxの最大数?
                IntSett(iX) = CInt(Mid(StdSett, iX, 1))
            Next
            Me.LabMssg.Text = IntSett(1).ToString & IntSett(2).ToString & IntSett(3).ToString & IntSett(4).ToString & " " & _
                        IntSett(5).ToString & IntSett(6).ToString & IntSett(7).ToString & IntSett(8).ToString

        ElseIf lsIdx = 2 Then '「解説」
            If IO.File.Exists(".\PhotBkinou.txt") Then
                sTmp = IO.File.ReadAllText(".\PhotBkinou.txt", System.Text.Encoding.Default)
            Else
                sTmp = "解説：ファイルを読んで書きたいが" & vbCrLf & "（PhotBkinou.txtファイルが無い）"
            End If
            Me.Pict2.Width = 480 : Me.Pict2.Height = 728
            Call drawP2Clear()
            Call drawP2Print(sTmp, &HA02020, -1, -1)

        ElseIf lsIdx = 3 Then '「curritm」
            '▲現在Dir
            Call drawP3Print(Environment.CurrentDirectory, &H202020, -1, -1)

            Dim lsS, lsC As Integer
            ' Splits NowDire into lines of 30 characters. For a length of 65, lsS=2 and lsC=5, so
            ' the printed lines are characters 1–30, 31–60 and then 61–65.
            lsS = NowDire.Length \ 30 : lsC = NowDire.Length - lsS * 30
            Call drawP3Print("Current Directry:" _
                        , &H202020 + 128, -1, -1)
            For iX = 1 To lsS
                Call drawP3Print(Mid(NowDire, (iX - 1) * 30 + 1, 30) _
                        , &H202020 + 128, -1, -1)
            Next
            If lsC > 0 Then
                Call drawP3Print(Mid(NowDire, lsS * 30 + 1, lsC) _
                        , &H202020 + 128, -1, -1)
            End If
            '▲以上現在Dir
            Call funMsgBox("PhotBmPlay(画像補正) byVB2005" & vbCrLf & "(rgbToneCurve,Waikyoku_Hosei)" & vbCrLf & "(C) 2010 Taro Example (2010.06版)", MsgBoxStyle.OkOnly)

        ElseIf lsIdx = 4 Then
            sTmp = "in  " & Pict1Fnam & vbCrLf
            If Pict2Fnam = "" Then
                sTmp = sTmp & "out (出力前:inﾌｧｲﾙに同じ)"
            Else
                sTmp = sTmp & "out " & Pict2Fnam
            End If
            Call drawP3Print(sTmp, &H202020, -1, -1)
            Me.LabMssg.Text = sTmp

        ElseIf lsIdx = 5 Then
            sTmp = "ｿﾌﾄ起動回数=" & UsedCnt.ToString : Me.LabMssg.Text = sTmp

        ElseIf lsIdx = 6 Then '(nop)
            Me.LabMssg.Text = "#06:nop"

        ElseIf lsIdx = 7 Then '「Gmm」
            Call subComGrphGam()

        ElseIf lsIdx = 8 Then 'Ton_Curve[]
            Call subComCurvGam()

        ElseIf lsIdx = 9 Then 'R(rouge)だけ残す
            ' The channel edit runs only when subForUndo leaves KundoFuka at a value other than 1.
            Call subForUndo(KundoFuka)
            If KundoFuka = 1 Then Exit Sub
            Call subUpdCnt() '更新回数＋１

            Me.LabMssg.Text = "Red"
            ' Pixels are 3 bytes in blue, green, red order, and rows start ScnHaba2 bytes apart.
            ' Zeroing offsets 0 and 1 leaves only red. For example, pixel (2,1) starts at index
            ' ScnHaba2+6.
            For iY = 0 To BmpHgt2 - 1
                For iX = 0 To BmpWdt2 - 1
                    BmpTb2(iY * ScnHaba2 + iX * 3) = 0 'Blu clear
                    BmpTb2(iY * ScnHaba2 + iX * 3 + 1) = 0 'Grn
                Next
            Next
            Call subPutBits2()
            SagyoChu = 0

        ElseIf lsIdx = 10 Then 'G(grn,midori)だけ残す
            Call subForUndo(KundoFuka)
            If KundoFuka = 1 Then Exit Sub
            Call subUpdCnt() '更新回数＋１

            Me.LabMssg.Text = "Grn"
            ' Offsets 0 and 2 are blue and red, so zeroing them keeps green.
            For iY = 0 To BmpHgt2 - 1
                For iX = 0 To BmpWdt2 - 1
                    BmpTb2(iY * ScnHaba2 + iX * 3) = 0 'Blu clear
                    BmpTb2(iY * ScnHaba2 + iX * 3 + 2) = 0 'red
                Next
            Next
            Call subPutBits2()
            SagyoChu = 0

        ElseIf lsIdx = 11 Then 'B(青)だけ残す
            Call subForUndo(KundoFuka)
            If KundoFuka = 1 Then Exit Sub
            Call subUpdCnt() '更新回数＋１

            Me.LabMssg.Text = "Blu"
            ' Offsets 1 and 2 are green and red, so zeroing them keeps blue.
            For iY = 0 To BmpHgt2 - 1
                For iX = 0 To BmpWdt2 - 1
                    BmpTb2(iY * ScnHaba2 + iX * 3 + 1) = 0 'Grn clear
                    BmpTb2(iY * ScnHaba2 + iX * 3 + 2) = 0 'red
                Next
            Next
            Call subPutBits2()
            SagyoChu = 0

        ElseIf lsIdx = 12 Then
            If Me.B16Flag = 1 Then
                Call subB16Lvl()
            Else
                Me.LabMssg.Text = "not-16bit: nop"
            End If

        ElseIf lsIdx = 13 Then
            If Me.B16Undo = 1 Then
                B16Undo = 0
                Me.LabMssg.Text = "16bit時Undo無　これは低速ﾏｼﾝの為。つまりundo用ﾃﾞｰﾀの退避に長時間要すから。"
                ' The item text switches to the opposite setting, so it always names what the next
                ' click will choose.
                Me.ListBox1.Items(13) = "16bit時Undo有"
            Else
                B16Undo = 1
                Me.LabMssg.Text = "16bit時Undo有"
                Me.ListBox1.Items(13) = "16bit時Undo無"
            End If

        ElseIf lsIdx = 14 Then '「移動可否」
            If KpmvMod = 1 Then
                KpmvMod = 0 : Me.LabMvmod.Text = "移動不可"
            Else
                KpmvMod = 1 : Me.LabMvmod.Text = "移動可"
            End If

        ElseIf lsIdx = 15 Then '「任意文字Bmp作成」
            ' A width above 5 is taken to mean an image is loaded. In that case the prompt warns
            ' that the image will be replaced.
            If BmpWdt2 > 5 Then
                sTmp = "画像必要ならSaveの事（更新 " & Me.ReNewCnt.ToString & "回）" & vbCrLf _
                & "現画像ｸﾘｱして,文字画を像作る：OKか？" & vbCrLf & "（入力文字はTEXT欄に記入の事）"
            Else
                sTmp = "文字だけの新画像作ります：OKか？" & vbCrLf & vbCrLf & "（入力文字はText欄に記入の事）"
            End If
            mBoxFrm.Label1.Text = sTmp : mBoxFrm.InpAri = 1
            Call mBoxFrm.ShowDialog()
            If mBoxFrm.mjYesNo = MsgBoxResult.No Then
                Me.LabMssg.Text = "任意文字Bmp処理：ｷｬﾝｾﾙ"
            Else
                ' An undo snapshot is taken only when an image exists. Pict1 is emptied before
                ' subFukas2 builds the new picture from the entered text.
                If BmpWdt2 > 5 Then
                    Call subForUndo(KundoFuka)
                    If KundoFuka = 1 Then Exit Sub
                    Me.Pict1.Image = Nothing
                    Me.Pict1.Width = 300 : Me.Pict1.Height = 100
                    SagyoChu = 0
                End If
                sTmp = mBoxFrm.InpText
                If sTmp = "" Then sTmp = "文字未定"
                Call subFukas2(sTmp)
                ' The count is set to 1 so that Clear and Paste treat the new text image as
                ' unsaved.
                Me.ReNewCnt = 1 : Me.LabUpdCnt.Text = "upd:1"
                Me.LabMssg.Text = "任意文字書いたBmp作成処理：実行した。" & vbCrLf & _
                            "その後、画像処理する場合は、Saveの事。" & vbCrLf & _
                            "(File名を著作権*でSave：すかしFileになる)"
            End If

        ElseIf lsIdx = 16 Then    '「輪郭強調」
            ' This entry works only after FukasMrk has been set to 1.
            If FukasMrk <> 1 Then
                Me.LabMssg.Text = "先に文字Bmp作っておく必要があります。" & vbCrLf & _
                             "または一度、著作権*.bmpを読込んで下さい。"
            Else
                If BmpHgt2 > 5 Then
                    Call subForUndo(KundoFuka)
                    If KundoFuka = 1 Then Exit Sub
                    Call subUpdCnt() '更新回数＋１

                    Dim lsVal As Integer
                    Dim lsNbino As Single
                    ' Both text boxes are converted implicitly. Out-of-range values are replaced:
                    ' a shift outside ±50, or exactly 0, becomes 1, and a ratio outside 1–50
                    ' becomes 8. For example, an entry of 70 runs as 1.
                    lsVal = TextShap8.Text : lsNbino = TextUnShp.Text
                    If lsVal < -50 Or 50 < lsVal Then lsVal = 1
                    If lsVal = 0 Then lsVal = 1 '==0だとエラー。何もしない
                    If lsNbino < 1 Or 50 < lsNbino Then lsNbino = 8
                    Call subFukashi(lsVal, lsNbino)
                    Me.LabMssg.Text = "ﾏｰｷﾝｸﾞ終了:加算数値=" & lsVal & "(ｼｬｰﾌﾟ化度:max50)" & vbCrLf & _
                           "ｻｲｽﾞ倍率=" & CInt(lsNbino) & "(ｱﾝｼｬｰﾌﾟﾏｽｸで指定可,1未満:8)" & vbCrLf & _
                           "◇画像ｻｲｽﾞは(W400xH300)pixel程度以上必要"
                    SagyoChu = 0
                Else
                    Me.LabMssg.Text = "nop"
                End If
            End If

        ElseIf lsIdx = 17 Then
            Me.LabMssg.Text = "#17:nop"

        ElseIf lsIdx = 18 Then    '「Clear」 '画面消去
            ' PhotStd.BmpHgt2 is the same module variable as BmpHgt2. A height of 5 or less means
            ' there is nothing to clear.
            If 5 < PhotStd.BmpHgt2 Then
                Me.Cursor = Cursors.Default
                If 0 < Me.ReNewCnt Then
                    If funMsgBox("画像必要ならSaveの事（更新 " & Me.ReNewCnt.ToString & "回）" _
                     & vbCrLf & "（読込/Saveのとき：更新回数ｸﾘｱ）" & vbCrLf & "画像消去 ── YES か？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Me.LabMssg.Text = "画像消去：キャンセル"
                        Exit Sub
                    End If
                End If
                ' Zero dimensions mark the screen as empty, so the width tests in Copy and in the
                ' text-bitmap entry then see no image. Undo is disabled because no snapshot is
                ' taken.
                PhotStd.BmpHgt2 = 0 : PhotStd.BmpWdt2 = 0
                Me.Pict1.Image = Nothing : Me.Pict2.Image = Nothing
                Me.Pict1.Width = 520 : Me.Pict1.Height = 230
                Me.Pict2.Width = 520 : Me.Pict2.Height = 230
                Me.Pict1.Left = 275 : Me.Pict2.Left = 275
                Me.Pict1.Top = 5 : Me.Pict2.Top = 250

                Me.LabMssg.Text = "画像消去した（unDo不可）"
                SagyoChu = 0
                Me.ReNewCnt = 0 : Me.ComUndo.Enabled = False
            Else
                Me.LabMssg.Text = "nop"
            End If

        ElseIf lsIdx = 19 Then    'copy 'Clip1
            If PhotStd.BmpWdt2 < 5 Then
                Me.LabMssg.Text = "cannot copy"
            Else
                ' Copies whatever Pict2 is currently displaying, which is the processed output.
                My.Computer.Clipboard.SetImage(Me.Pict2.Image)
                Me.LabMssg.Text = "画像をｸﾘｯﾌﾟﾎﾞｰﾄﾞに上げた。"
            End If

        ElseIf lsIdx = 20 Then    'paste 'Clip1

            If (My.Computer.Clipboard.ContainsImage) Then
                ' Pasting is refused while edits are unsaved, because the paste overwrites BmpTb2
                ' and BmpTb0 without an undo snapshot.
                If Me.ReNewCnt > 0 Then
                    Me.LabMssg.Text = "画像が更新されています。先に保存か消去かして下さい。"
                    Exit Sub
                End If

                Me.ListBox3.SelectedIndex = 0
                Me.ListBox3.Visible = False

                Me.TextHyoj.Text = "1/1"
                Me.Check4.Checked = False : Me.HyojBnbo = 1

                Call drawP1Clear()
                Call drawP2Clear()
                Me.Pict2.SizeMode = PictureBoxSizeMode.AutoSize
                Me.Pict2.Image = My.Computer.Clipboard.GetImage
                Me.LabMssg.Text = "Clipboardから画像をPaste"

                ' Works on a copy of the clipboard image, locked so its raw bytes can be read
                ' through Scan0.
                Dim obBmp As New Bitmap(Pict2.Image)
                Dim iBmpWdt, iBmpHgt As Integer
                iBmpWdt = obBmp.Width : iBmpHgt = obBmp.Height
                Dim obRect As New Rectangle(0, 0, iBmpWdt, iBmpHgt)
                Dim obBmpDat As BitmapData _
                        = obBmp.LockBits(obRect, ImageLockMode.ReadWrite, obBmp.PixelFormat)
                Dim iStride As Integer = obBmpDat.Stride
                Dim iScan0 As IntPtr = obBmpDat.Scan0
                BmpWdt2 = iBmpWdt : BmpHgt2 = iBmpHgt

                ' Only 24-bit RGB and 32-bit ARGB are accepted. Any other format leaves ColrBytes
                ' at 0 and takes the exit branch below.
                ColrBytes = 0
                If obBmpDat.PixelFormat = PixelFormat.Format32bppArgb Then ColrBytes = 4
                If obBmpDat.PixelFormat = PixelFormat.Format24bppRgb Then ColrBytes = 3

                iSs = iStride * iBmpHgt
                ' 24-bit rows already match the BmpTb2 layout, so the bitmap stride becomes
                ' ScnHaba2 and the bytes are copied in one block.
                If ColrBytes = 3 Then
                    ScnHaba2 = iStride
                    ReDim BmpTb2(iSs - 1)
                    Marshal.Copy(iScan0, BmpTb2, 0, iSs)
                    Me.LabMssg.Text &= "(ColrBytes3) Pict2.Image-->BmpTb2"
                ElseIf ColrBytes = 4 Then
                    ReDim BmpTbx(iSs - 1)
                    Marshal.Copy(iScan0, BmpTbx, 0, iSs)
                    Me.LabMssg.Text &= "(ColrBytes4) Pict2.Image->BmpTbx->BmpTb2"

                    ' ScnHaba2 is read right after this call to size BmpTb2, so the
                    ' 3-byte-per-pixel row stride must be set by then.
                    Call subPutB2pre()
                    iSs = ScnHaba2 * BmpHgt2
                    ReDim BmpTb2(iSs - 1)

                    Me.LabMssg.Text &= vbCrLf & "Haba=" & iStride & " " & ScnHaba2 & " (" & iBmpWdt & "," & iBmpHgt & ")"
                    For iY = 0 To BmpHgt2 - 1
                        For iX = 0 To BmpWdt2 - 1
                            ' Drops the alpha byte. For x=10, source bytes 40–42 go to destination
                            ' bytes 30–32, and source byte 43 is skipped. The two buffers use
                            ' separate strides because their row padding differs.
                            BmpTb2(iY * ScnHaba2 + 3 * iX) = BmpTbx(iY * iStride + 4 * iX)
                            BmpTb2(iY * ScnHaba2 + 3 * iX + 1) = BmpTbx(iY * iStride + 4 * iX + 1)
                            BmpTb2(iY * ScnHaba2 + 3 * iX + 2) = BmpTbx(iY * iStride + 4 * iX + 2)
                        Next
                    Next
                Else
                    obBmp.UnlockBits(obBmpDat) : obBmp.Dispose()
                    Me.LabMssg.Text &= " Paste対象外のPixelFormat" : Me.Cursor = Cursors.Default : Exit Sub
                End If
                ' The bitmap is unlocked and disposed before subPutBits2 redraws from BmpTb2.
                ' Pict2 still holds the clipboard image itself.
                obBmp.UnlockBits(obBmpDat) : obBmp.Dispose() : Call subPutBits2()
                Call subDspP2Img()

                ' The pasted picture becomes both the original (BmpTb0 with the size-1 dimensions)
                ' and the working copy. iSs here is the byte count of BmpTb2 in either branch.
                ScnHaba1 = ScnHaba2 : BmpWdt1 = BmpWdt2 : BmpHgt1 = BmpHgt2
                ReDim BmpTb0(iSs - 1) : Array.Copy(BmpTb2, BmpTb0, iSs)
                Me.Pict1.SizeMode = PictureBoxSizeMode.AutoSize
                Me.Pict1.Image = Me.Pict2.Image
                Me.TextHyoj.Text = "1/1"
                Me.ListBox3.SelectedIndex = 0
                Me.ListBox3.Visible = False
                ' The width and height boxes start at the actual pixel size of the pasted picture.
                Me.TextSyuk.Text = BmpWdt2 : Me.TextSyuk2.Text = BmpHgt2

                Me.TxtBmpFnam.Text = "paste001.bmp"

            Else
                Me.LabMssg.Text = "Clipboardに画像なし"
            End If

        End If
        Me.Cursor = Cursors.Default
        Exit Sub

' Cleanup after any error: the cursor is restored, the list is reset and the busy flag is cleared.
catchIt:
        Me.Cursor = Cursors.Default
        Me.ListBox1.SelectedIndex = -1
        SagyoChu = 0
        Me.LabMssg.Text = "処理ｴﾗｰ：単純な原因：TextBox値変えてreTry．"
    End Sub

    Private Sub TextSyuk_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextSyuk.KeyUp
        Dim obWscl As Double, iXx, iXy As Integer
        On Error GoTo catchIt ' ◆配列外エラー時キャッチ
        ' A width under 4 means no image is loaded. This also avoids dividing by a zero height.
        If PhotStd.BmpWdt2 < 4 Then Exit Sub

        obWscl = PhotStd.BmpWdt2 / PhotStd.BmpHgt2
        ' Computes the height that keeps the aspect ratio, rounded to the nearest pixel. For an
        ' 800×600 image the ratio is 1.333, so typing 400 gives 400/1.333+0.5 ≈ 300.5, which
        ' becomes 300.
        iXx = CInt(Me.TextSyuk.Text) : iXy = Fix(iXx / obWscl + 0.5)

        Me.TextSyuk2.Text = iXy.ToString

' A non-numeric entry raises an error that lands here, leaving TextSyuk2 unchanged.
catchIt:
    End Sub

    Private Sub TextHyoj_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextHyoj.TextChanged
        ' "1/1" means the picture is shown at full size. Any other ratio text marks a reduced
        ' display.
        If Me.TextHyoj.Text = "1/1" Then
            Me.TextDsiz.Text = "等倍表示"
        Else
            Me.TextDsiz.Text = "縮小表示"
        End If
    End Sub


End Class
