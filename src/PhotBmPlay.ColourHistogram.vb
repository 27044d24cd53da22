' Edits and charts the colours of the bitmap held in the PhotStd byte buffer, using the form's
' textboxes as input and the P2/P3 drawing areas as output. ComSLide_Click applies a brightness
' ramp across a percentage band of columns or rows, previewing the band on P2 and asking for
' confirmation before it touches pixels. ComHstGrm_Click counts per-channel levels into the shared
' HistTb/HistDai and RedFr…BluTo fields and plots them on P3, and subComGrphGam and subComCurvGam
' draw gamma curves on the same 256-level grid. Long pixel loops call DoEvents every 100 rows and
' widen Shape1 as a progress bar.
Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form
	
	Private Sub ComBkColr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComBkColr.Click
		
		' A textbox that cannot convert to Integer raises an error and lands in L1, the same path
		' as an out-of-range channel.
		On Error GoTo L1
		
		' Toggles: while the form shows its stored colour myColr it switches to the typed RGB,
		' otherwise it restores myColr.
		If Me.BackColor = myColr Then
			Dim iRGB(2) As Integer
			iRGB(0) = TxtRGB0.Text
			iRGB(1) = TxtRGB1.Text
			iRGB(2) = TxtRGB2.Text
			If iRGB(0) < 0 Or iRGB(0) > 255 Then GoTo L1
			If iRGB(1) < 0 Or iRGB(1) > 255 Then GoTo L1
			If iRGB(2) < 0 Or iRGB(2) > 255 Then GoTo L1
			Me.BackColor = System.Drawing.Color.FromArgb(iRGB(0), iRGB(1), iRGB(2))
			Me.LabMssg.Text = "下記RGBでForm色を変えた。次のｸﾘｯｸで戻す。"
		Else
			Me.BackColor = myColr
			Me.LabMssg.Text = "Form色を戻した。"
		End If
		
		Exit Sub
L1: 
		Me.LabMssg.Text = "R,G,B：色数値が不適当。"
	End Sub
	
	Private Sub ComSLide_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComSLide.Click
		
		On Error GoTo L0
		
		Dim RGBrgb(2) As Integer
		
		' Images narrower than 8 pixels are left alone.
		If PhotStd.BmpWdt2 < 8 Then
			Me.LabMssg.Text = "nop"
			Exit Sub
		End If
		
		' Channels are loaded in reverse, so RGBrgb(0) holds the third textbox; index 0 pairs with
		' byte offset 0 of each pixel, which the histogram treats as blue.
		RGBrgb(0) = CInt(TxtRGB2.Text)
		RGBrgb(1) = CInt(TxtRGB1.Text)
		RGBrgb(2) = CInt(TxtRGB0.Text)
		
		'150711 start
		Dim ZooMoff As Single
		ZooMoff = CSng(TextSld0.Text)
		Dim secsng As Single
		secsng = CSng(TextSld1.Text)
		Dim ster As Integer
		' Percent of width to pixel column, e.g. 25 on a 1000-pixel image gives column 250; the y
		' values scale by height the same way.
		ster = CInt(secsng * PhotStd.BmpWdt2 / 100)
		secsng = CSng(TextSld2.Text)
		Dim enfi As Integer
		enfi = CInt(secsng * PhotStd.BmpWdt2 / 100)
		secsng = CSng(TextSld3.Text)
		Dim sety As Integer
		sety = CInt(secsng * PhotStd.BmpHgt2 / 100)
		secsng = CSng(TextSld4.Text)
		Dim enty As Integer
		enty = CInt(secsng * PhotStd.BmpHgt2 / 100)
		' A zero position is moved to 1, so a 0% entry and a 1-pixel entry give the same result.
		If ster = 0 Then ster = 1
		If enfi = 0 Then enfi = 1
		If sety = 0 Then sety = 1
		If enty = 0 Then enty = 1
		If (enfi - ster = 0 And enty - sety = 0) Then
			MsgBox("xまたはyの範囲を％で指示して下さい。")
			Exit Sub
		End If
		'150711 end
		'----csngが足りている
		If ZooMoff = 1.0# Then
			Me.LabMssg.Text = "倍率が1.0の時は無処理。"
			Exit Sub
		End If
		' subForUndo sets KundoFuka; a value of 1 stops before any pixel changes.
		Call subForUndo(KundoFuka)
		If KundoFuka = 1 Then Exit Sub
		
		ProcTimr = DateAndTime.Timer
		Call subUpdCnt()
		Me.LabMssg.Text = "BMP(幅×高)=(" & PhotStd.BmpWdt2 & "×" & PhotStd.BmpHgt2 & ")  "
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		Dim rgbIdx As Integer
		Dim haba As Integer
		Dim Sjkai As Integer
		Dim nowVal As Single
		Dim nowTai As Single
		Dim nowPix As Single
		' A nonzero Integer counts as True, so the X band wins whenever its ends differ and Y is
		' only tried when they match.
		If enfi - ster Then
			'傾斜補正
			Me.LabMssg.Text = Me.LabMssg.Text & "xPix= " & ster & "→" & enfi
			' Preview lines are scaled down by HyojBnbo to display coordinates: red marks the
			' start of the ramp, blue its end.
			drawP2DrwLin(RGB(255, 64, 64), ster / HyojBnbo - 1, 0, ster / HyojBnbo - 1, PhotStd.BmpHgt2 / HyojBnbo)
			drawP2DrwLin(RGB(64, 64, 255), enfi / HyojBnbo - 1, 0, enfi / HyojBnbo - 1, PhotStd.BmpHgt2 / HyojBnbo)
			If MsgBox("赤線→青線(X)傾斜補正：位置はOKか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
				'キャンセル
				Me.LabMssg.Text = "(X)傾斜補正：キャンセルした。"
				drawP2Clear()
				SagyoChu = 0
				Me.Cursor = System.Windows.Forms.Cursors.Default
				Exit Sub
			End If
			'補正実行
			If ster < enfi Then
				'正傾斜
				For Sjkai = 0 To PhotStd.BmpHgt2 - 1
					For haba = 0 To PhotStd.BmpWdt2 - 1
						' Columns up to ster keep their value; past enfi nowVal is capped at 1, so
						' the full factor and offset apply to the rest of the row.
						If haba > ster Then
							' Worked case: ster=100, enfi=300, haba=200 gives nowVal=0.5; with
							' factor 1.2, nowTai=1.1, so a byte of 100 with offset 20 becomes
							' 110+10=120.
							nowVal = (haba - ster) / (enfi - ster)
							If nowVal > 1 Then nowVal = 1
							nowTai = 1# + (ZooMoff - 1#) * nowVal
							' ScnHaba2 is the byte stride of one row, which the code keeps
							' separate from width×3.
							rgbIdx = Sjkai * PhotStd.ScnHaba2 + haba * 3
							For ab1kai As Integer = 0 To 2
								nowPix = CInt(PhotStd.BmpTb2(rgbIdx + ab1kai)) * nowTai + nowVal * RGBrgb(ab1kai)
								If nowPix > 255 Then nowPix = 255
								If nowPix < 0 Then nowPix = 0
								' Result is clamped to 0–255 and then rounded half up by
								' Fix(x+0.5).
								PhotStd.BmpTb2(rgbIdx + ab1kai) = Fix(nowPix + 0.5)
							Next ab1kai
						End If
					Next haba
					' Every 100th row lets the UI repaint, moves the progress bar and re-sets the
					' wait cursor.
					If Sjkai Mod 100 = 0 Then
						System.Windows.Forms.Application.DoEvents()
						Me.Shape1.Width = ShapWdth * Sjkai / PhotStd.BmpHgt2
						Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
					End If
				Next Sjkai
			Else
				'逆傾斜
				For Sjkai = 0 To PhotStd.BmpHgt2 - 1
					For haba = 0 To PhotStd.BmpWdt2 - 1
						' Reverse ramp: the effect grows leftwards from ster and is full at and
						' left of enfi; columns from ster rightwards stay as they are.
						If haba < ster Then
							nowVal = (ster - haba) / (ster - enfi)
							If nowVal > 1 Then nowVal = 1
							nowTai = 1# + (ZooMoff - 1#) * nowVal
							rgbIdx = Sjkai * PhotStd.ScnHaba2 + haba * 3
							For ab1kai As Integer = 0 To 2
								nowPix = CInt(PhotStd.BmpTb2(rgbIdx + ab1kai)) * nowTai + nowVal * RGBrgb(ab1kai)
								If nowPix > 255 Then nowPix = 255
								If nowPix < 0 Then nowPix = 0
								PhotStd.BmpTb2(rgbIdx + ab1kai) = Fix(nowPix + 0.5)
							Next ab1kai
						End If
					Next haba
					If Sjkai Mod 100 = 0 Then
						System.Windows.Forms.Application.DoEvents()
						Me.Shape1.Width = ShapWdth * Sjkai / PhotStd.BmpHgt2
						Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
					End If
				Next Sjkai
			End If
			' Called once, after the whole buffer has been modified.
			Call subPutBits2()
			Me.LabMssg.Text = "(X)傾斜補正した。"
		ElseIf enty - sety Then
			'傾斜補正
			Me.LabMssg.Text = Me.LabMssg.Text & "yPix= " & sety & "→" & enty
			drawP2DrwLin(RGB(255, 64, 64), 0, sety / HyojBnbo - 1, PhotStd.BmpWdt2 / HyojBnbo, sety / HyojBnbo - 1)
			drawP2DrwLin(RGB(64, 64, 255), 0, enty / HyojBnbo - 1, PhotStd.BmpWdt2 / HyojBnbo, enty / HyojBnbo - 1)
			If MsgBox("赤線→青線(Y)傾斜補正：位置はOKか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
				'キャンセル
				Me.LabMssg.Text = "(Y)傾斜補正：キャンセルした。"
				drawP2Clear()
				SagyoChu = 0
				Me.Cursor = System.Windows.Forms.Cursors.Default
				Exit Sub
			End If
			'補正実行
			If sety < enty Then
				'正傾斜
				For Sjkai = 0 To PhotStd.BmpHgt2 - 1
					' In the Y ramp nowVal depends only on the row, so it is worked out once per
					' row and applied across all its columns.
					If Sjkai > sety Then
						nowVal = (Sjkai - sety) / (enty - sety)
						If nowVal > 1 Then nowVal = 1
						nowTai = 1# + (ZooMoff - 1#) * nowVal
						For haba = 0 To PhotStd.BmpWdt2 - 1
							rgbIdx = Sjkai * PhotStd.ScnHaba2 + haba * 3
							For ab1kai As Integer = 0 To 2
								nowPix = CInt(PhotStd.BmpTb2(rgbIdx + ab1kai)) * nowTai + nowVal * RGBrgb(ab1kai)
								If nowPix > 255 Then nowPix = 255
								If nowPix < 0 Then nowPix = 0
								PhotStd.BmpTb2(rgbIdx + ab1kai) = Fix(nowPix + 0.5)
							Next ab1kai
						Next haba
						' The progress update sits inside the row test, so rows that are skipped
						' do not move the bar.
						If Sjkai Mod 100 = 0 Then
							System.Windows.Forms.Application.DoEvents()
							Me.Shape1.Width = ShapWdth * Sjkai / PhotStd.BmpHgt2
							Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
						End If
					End If
				Next Sjkai
			Else
				'逆傾斜
				For Sjkai = 0 To PhotStd.BmpHgt2 - 1
					If Sjkai < sety Then
						' Rows above sety are changed, with the full effect at and above enty.
						nowVal = (sety - Sjkai) / (sety - enty)
						If nowVal > 1 Then nowVal = 1
						nowTai = 1# + (ZooMoff - 1#) * nowVal
						For haba = 0 To PhotStd.BmpWdt2 - 1
							rgbIdx = Sjkai * PhotStd.ScnHaba2 + haba * 3
							For ab1kai As Integer = 0 To 2
								nowPix = CInt(PhotStd.BmpTb2(rgbIdx + ab1kai)) * nowTai + nowVal * RGBrgb(ab1kai)
								If nowPix > 255 Then nowPix = 255
								If nowPix < 0 Then nowPix = 0
								PhotStd.BmpTb2(rgbIdx + ab1kai) = Fix(nowPix + 0.5)
							Next ab1kai
						Next haba
						If Sjkai Mod 100 = 0 Then
							System.Windows.Forms.Application.DoEvents()
							Me.Shape1.Width = ShapWdth * Sjkai / PhotStd.BmpHgt2
							Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
						End If
					End If
				Next Sjkai
			End If
			Call subPutBits2()
			Me.LabMssg.Text = "(Y)傾斜補正した。"
		Else
			Me.LabMssg.Text = "(XorY)傾斜=NOP"
		End If
		
		Me.Cursor = System.Windows.Forms.Cursors.Default
		
		' SagyoChu is cleared when the ramp ends, on cancel and on error, but not on the earlier
		' validation exits.
		SagyoChu = 0
		Exit Sub
		
L0: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabMssg.Text = "ｴﾗｰ:傾斜補正"
		SagyoChu = 0
		Exit Sub
	End Sub
	
	''' <summary>
	''' Draws the P3 frame for a 256-level input/output chart: an outer box from 2 to 257, the
	''' identity diagonal, and grid lines every 64 levels.
	''' </summary>
	Private Sub subWakuP3()
		' The Y axis is flipped: y=257 is output 0 and y=2 is output 255, matching the 258−value
		' mapping used by the curve plotters.
		Call drawP3DrwLin(RGB(192, 192, 192), 1, 2, 257, 257, 257)
		Call drawP3DrwLin(RGB(192, 192, 192), 1, 257, 257, 257, 2)
		Call drawP3DrwLin(RGB(192, 192, 192), 1, 257, 2, 2, 2)
		Call drawP3DrwLin(RGB(192, 192, 192), 1, 2, 2, 2, 257)
		Call drawP3DrwLin(RGB(192, 192, 192), 1, 2, 257, 257, 2)
		
		Call drawP3DrwLin(RGB(192, 192, 192), 1, 2, 66, 257, 66)
		Call drawP3DrwLin(RGB(192, 192, 192), 1, 2, 130, 257, 130)
		Call drawP3DrwLin(RGB(192, 192, 192), 1, 2, 194, 257, 194)
		
		Call drawP3DrwLin(RGB(192, 192, 192), 1, 65, 2, 65, 257)
		Call drawP3DrwLin(RGB(192, 192, 192), 1, 129, 2, 129, 257)
		Call drawP3DrwLin(RGB(192, 192, 192), 1, 193, 2, 193, 257)
		
		Call drawP3Print("X=In", RGB(0, 0, 0), 215, 243)
		Call drawP3Print("Y=Out", RGB(0, 0, 0), 6, 15)
	End Sub
	
	Private Sub subComGrphGam()
		' Colour table indexed by |gKai|: 0 is dark red, 1 green, 2 blue, so the matching positive
		' and negative curves share a colour.
		Dim kaiGamm(2) As Integer
		Dim kaiGamG(2) As Integer
		Dim kaiGamB(2) As Integer
		Me.LabMssg.Text = "<subComGrphGam>ガンマ指標グラフ表示"
		' Labels give the nlia constant that funNonLinea uses for each index, indexed by gKai+2.
		Dim gName(4) As String
		Dim gColr As Integer
		gName(4) = "1.4286"
		gName(3) = "1.1952"
		gName(2) = "1.0"
		gName(1) = "0.8367"
		gName(0) = "0.7"
		
		kaiGamm(0) = 192
		kaiGamG(0) = 0
		kaiGamB(0) = 0
		
		kaiGamm(1) = 0
		kaiGamG(1) = 160
		kaiGamB(1) = 0
		
		kaiGamm(2) = 0
		kaiGamG(2) = 0
		kaiGamB(2) = 255
		
		Dim nam As String
		Dim gKai As Integer
		Dim j1 As Integer
		Dim xCnt As Integer
		Dim yVal As Integer
		
		For gKai = -2 To 2
			j1 = Math.Abs(gKai)
			gColr = RGB(kaiGamm(j1), kaiGamG(j1), kaiGamB(j1))
			Dim xFrom As Short
			Dim yFrom As Short
			Dim xNow As Short
			Dim yNow As Short
			xFrom = 2
			yFrom = 258
			For xCnt = 1 To 255
				' Each x from 1 to 255 is joined to the previous point, starting from (2,258),
				' which is input 0 and output 0.
				yVal = CInt(funNonLinea(gKai, CSng(xCnt)))
				xNow = xCnt + 2
				yNow = 258 - yVal
				Call drawP3DrwLin(gColr, 1, xFrom, yFrom, xNow, yNow)
				xFrom = xNow
				yFrom = yNow
			Next xCnt
			' RSet right-aligns the index to two characters so "-2" and " 1" line up; labels stack
			' 10 pixels apart.
			nam = RSet(gKai, 2)
			Call drawP3Print(nam & "：" & gName(gKai + 2), gColr, 160, 210 - gKai * 10)
		Next gKai
	End Sub
	
	''' <summary>
	''' Maps a level 0–255 through 255×(r/255)^(1/nlia), with kkkk picking nlia; kkkk=0 and r&lt;1
	''' return r unchanged.
	''' </summary>
	Private Function funNonLinea(ByRef kkkk As Integer, ByRef rrrr As Single) As Single
		Dim nlia As Single
		Dim inR As Single
		Dim kmm As Single
		' Default result, kept by the early exits.
		funNonLinea = rrrr
		If kkkk = 0 Then Exit Function
		If rrrr < 1 Then
			'---黒付近
			Exit Function
		End If
		' Any kkkk other than -2, -1 or 1 (and 0, handled above) falls through to 1.4286.
		If kkkk = -2 Then
			nlia = 0.7
		ElseIf kkkk = -1 Then 
			nlia = 0.8367
		ElseIf kkkk = 1 Then 
			nlia = 1.1952
		Else
			' kkkk = 2
			nlia = 1.4286
		End If
		nlia = 1# / nlia
		inR = rrrr / 255
		' Example: kkkk=2 gives exponent 0.7, so r=64 gives (0.251)^0.7 ≈ 0.380, about 97;
		' positive kkkk lift the midtones and negative ones lower them.
		kmm = inR ^ nlia
		funNonLinea = kmm * 255
	End Function
	
	''' <summary>
	''' Plots the three per-channel gamma curves typed in TxtGamm0–2 on a cleared P3, using out =
	''' 255×(in/255)^(1/γ).
	''' </summary>
	Private Sub subComCurvGam()
		
		On Error GoTo L0
		
		Dim kaiGamm(2) As Integer
		Dim kaiGamG(2) As Integer
		Dim kaiGamB(2) As Integer
		Dim koGamm(2) As Single
		Dim nlia As Single
		Me.LabMssg.Text = "<subComCurvGam>色別ガンマカーブ表示"
		
		kaiGamm(0) = 255
		kaiGamG(0) = 0
		kaiGamB(0) = 0
		
		kaiGamm(1) = 0
		kaiGamG(1) = 255
		kaiGamB(1) = 0
		
		kaiGamm(2) = 0
		kaiGamG(2) = 0
		kaiGamB(2) = 255
		
		' A textbox that CSng cannot parse jumps to L0 and its message.
		koGamm(0) = CSng(TxtGamm0.Text)
		koGamm(1) = CSng(TxtGamm1.Text)
		koGamm(2) = CSng(TxtGamm2.Text)
		
		Call drawP3Clear()
		Dim jffff As Integer
		Dim J1 As Integer
		Dim xCnt As Integer
		jffff = 0
		
		For J1 = 0 To 2
			Dim xFrom As Short
			Dim yFrom As Short
			Dim xNow As Short
			Dim yNow As Short
			xFrom = 2
			' Every channel curve starts at (2,258), so the first segment comes from input 0.
			yFrom = 258
			For xCnt = 0 To 255
				nlia = CSng(xCnt / 255)
				nlia = nlia ^ (1 / koGamm(J1))
				jffff = CInt(nlia * 255#)
				xNow = xCnt + 2
				yNow = 258 - jffff
				
				Call drawP3DrwLin(RGB(kaiGamm(J1), kaiGamG(J1), kaiGamB(J1)), 1, xFrom, yFrom, xNow, yNow)
				xFrom = xNow
				yFrom = yNow
			Next xCnt
		Next J1
		
		Exit Sub
		
L0: 
		Me.LabMssg.Text = "ｶﾞﾝﾏ数値が不適切。(0<γ<∞)"
		Exit Sub
	End Sub
	
	''' <summary>
	''' Builds and plots the per-channel level histogram of the current bitmap, records each
	''' channel's used range, and lists the empty green levels.
	''' </summary>
	Private Sub ComHstGrm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComHstGrm.Click
		
		On Error GoTo L0
		
		Dim jcmp(9) As Integer
		If PhotStd.BmpWdt2 = 0 Then
			Me.LabMssg.Text = "no Data : no Processing"
			Exit Sub
		End If
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		Dim irgb As Integer
		Dim iBeru As Integer
		Dim kai As Integer
		Dim ihyouji As Integer
		Dim gr As Integer
		Dim midasi As String
		Dim blockTB As Integer
		Dim hyoji1jouStrt As Integer
		Dim Sjkai As Integer
		Dim haba As Integer
		
		' Plot box spans y 10 to baseY, so the tallest counted level is drawn 100 pixels above the
		' base.
		Const baseY As Integer = 115 '0位粒
		Call drawP3Clear()
		Call drawP3DrwLin(RGB(128, 128, 128), 1, 1, baseY, 258, baseY)
		Call drawP3DrwLin(RGB(128, 128, 128), 1, 258, baseY, 258, 10)
		Call drawP3DrwLin(RGB(128, 128, 128), 1, 258, 10, 1, 10)
		Call drawP3DrwLin(RGB(128, 128, 128), 1, 1, 10, 1, baseY)
		' HistTb and HistDai are cleared here on each run, so counts do not carry over between
		' clicks.
		HistDai = 0
		For gr = 0 To 255
			HistTb(gr, 0) = 0
			HistTb(gr, 1) = 0
			HistTb(gr, 2) = 0
		Next gr
		For Sjkai = 0 To PhotStd.BmpHgt2 - 1
			For haba = 0 To PhotStd.BmpWdt2 * 3 - 3 Step 3
				Dim rgbblk As Integer
				rgbblk = Sjkai * PhotStd.ScnHaba2 + haba
				' Byte offset 2 counts as red (column 0) and offset 0 as blue (column 2).
				ihyouji = PhotStd.BmpTb2(rgbblk + 2)
				gr = PhotStd.BmpTb2(rgbblk + 1)
				irgb = PhotStd.BmpTb2(rgbblk)
				HistTb(ihyouji, 0) = HistTb(ihyouji, 0) + 1
				HistTb(gr, 1) = HistTb(gr, 1) + 1
				HistTb(irgb, 2) = HistTb(irgb, 2) + 1
			Next haba
			If Sjkai Mod 100 = 0 Then
				System.Windows.Forms.Application.DoEvents()
				Me.Shape1.Width = ShapWdth * Sjkai / PhotStd.BmpHgt2
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			End If
		Next Sjkai
		' The peak is searched only over levels 1–254, so clipped pixels piled at 0 or 255 do not
		' flatten the rest of the plot.
		For gr = 1 To 254
			If HistTb(gr, 0) > HistDai Then HistDai = HistTb(gr, 0)
			If HistTb(gr, 1) > HistDai Then HistDai = HistTb(gr, 1)
			If HistTb(gr, 2) > HistDai Then HistDai = HistTb(gr, 2)
		Next gr
		If HistDai = 0 Then HistDai = 1 ' only levels 0 and 255
		For gr = 1 To 255
			' Height = count×100/HistDai, e.g. peak 5000 and count 2500 draw 50 pixels above
			' baseY, at y=65.
			Call drawP3DrwLin(RGB(255, 0, 0), 1, gr - 1 + 2, baseY - HistTb(gr - 1, 0) * 100 / HistDai, gr + 2, baseY - HistTb(gr, 0) * 100 / HistDai)
		Next gr
		For gr = 1 To 255
			Call drawP3DrwLin(RGB(0, 255, 0), 1, gr - 1 + 2, baseY - HistTb(gr - 1, 1) * 100 / HistDai, gr + 2, baseY - HistTb(gr, 1) * 100 / HistDai)
		Next gr
		For gr = 1 To 255
			Call drawP3DrwLin(RGB(0, 0, 255), 1, gr - 1 + 2, baseY - HistTb(gr - 1, 2) * 100 / HistDai, gr + 2, baseY - HistTb(gr, 2) * 100 / HistDai)
		Next gr
		RedFr = -1
		RedTo = -1
		GrnFr = -1
		GrnTo = -1
		BluFr = -1
		BluTo = -1
		' One pass finds both ends: gr scans up for the first used level and kai=255−gr scans down
		' for the last.
		For gr = 0 To 255
			If RedFr = -1 And HistTb(gr, 0) > 0 Then RedFr = gr
			If GrnFr = -1 And HistTb(gr, 1) > 0 Then GrnFr = gr
			If BluFr = -1 And HistTb(gr, 2) > 0 Then BluFr = gr
			kai = 255 - gr
			If RedTo = -1 And HistTb(kai, 0) > 0 Then RedTo = kai
			If GrnTo = -1 And HistTb(kai, 1) > 0 Then GrnTo = kai
			If BluTo = -1 And HistTb(kai, 2) > 0 Then BluTo = kai
		Next gr
		' The found ranges go to the TxtRng boxes only when CheckHst1 is ticked.
		If Me.CheckHst1.Checked Then
			Me.TxtRng_1.Text = RedFr
			Me.TxtRng_2.Text = RedTo
			Me.TxtRng_3.Text = GrnFr
			Me.TxtRng_4.Text = GrnTo
			Me.TxtRng_5.Text = BluFr
			Me.TxtRng_6.Text = BluTo
		End If
		' Short ticks above the plot box mark each channel's lowest and highest used level.
		Call drawP3DrwLin(RGB(255, 0, 0), 1, RedFr + 2, 0, RedFr + 2, 10)
		Call drawP3DrwLin(RGB(255, 0, 0), 1, RedTo + 2, 0, RedTo + 2, 10)
		Call drawP3DrwLin(RGB(0, 255, 0), 1, GrnFr + 2, 0, GrnFr + 2, 10)
		Call drawP3DrwLin(RGB(0, 255, 0), 1, GrnTo + 2, 0, GrnTo + 2, 10)
		Call drawP3DrwLin(RGB(0, 0, 255), 1, BluFr + 2, 0, BluFr + 2, 10)
		Call drawP3DrwLin(RGB(0, 0, 255), 1, BluTo + 2, 0, BluTo + 2, 10)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		
		Dim sRED As Integer
		Dim sGRN As Integer
		Dim sBLU As Integer
		' Width counts both ends, e.g. levels 12 to 240 give 229.
		sRED = RedTo - RedFr + 1
		sGRN = GrnTo - GrnFr + 1
		sBLU = BluTo - BluFr + 1
		Me.LabMssg.Text = "Red: " & RedFr & " - " & RedTo & "  幅：" & sRED & vbCrLf & "Grn: " & GrnFr & " - " & GrnTo & "  幅：" & sGRN & vbCrLf & "Blu: " & BluFr & " - " & BluTo & "  幅：" & sBLU
		Call drawP3Print(" ", RGB(0, 0, 0), 0, baseY - 11)
		Call drawP3Print("度数0の輝度数値(Green)", RGB(0, 0, 0), -1, -1)
		blockTB = -1
		hyoji1jouStrt = -1
		' Green levels with no pixels are gathered into jcmp and printed nine per line as
		' three-digit numbers.
		For gr = 0 To 255
			If HistTb(gr, 1) = 0 Then
				blockTB = blockTB + 1
				jcmp(blockTB) = gr
				If blockTB = 8 Then
					midasi = Format(jcmp(0), "000") & " " & Format(jcmp(1), "000") & " " & Format(jcmp(2), "000") & " " & Format(jcmp(3), "000") & " " & Format(jcmp(4), "000") & " " & Format(jcmp(5), "000") & " " & Format(jcmp(6), "000") & " " & Format(jcmp(7), "000") & " " & Format(jcmp(8), "000")
					hyoji1jouStrt = hyoji1jouStrt + 1
					Call drawP3Print(midasi, RGB(0, 0, 0), -1, -1)
					blockTB = -1
				End If
			End If
		Next gr
		' Prints the last, partly filled line of empty levels if any are left.
		If blockTB >= 0 Then
			hyoji1jouStrt = hyoji1jouStrt + 1
			midasi = ""
			For iBeru = 0 To blockTB
				midasi = midasi & Format(jcmp(iBeru), "000") & " "
			Next iBeru
			Call drawP3Print(midasi, RGB(0, 0, 0), -1, -1)
		End If
		Exit Sub
L0: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabMssg.Text = "ﾋｽﾄｸﾞﾗﾑ：ｴﾗｰ"
	End Sub
	
	''' <summary>
	''' Passes 0 to subHisDai.
	''' </summary>
	Private Sub ComHstDai0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComHstDai0.Click
		Call subHisDai(0)
	End Sub
	
	
	''' <summary>
	''' Passes 1 to subHisDai.
	''' </summary>
	Private Sub ComHstDai1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComHstDai1.Click
		Call subHisDai(1)
	End Sub
End Class
