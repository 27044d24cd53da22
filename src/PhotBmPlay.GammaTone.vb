' Applies brightness edits to the loaded image in PhotStd: per-channel gamma, a linear
' contrast/brightness map, and tone curves from SplineFrm, plus level probing and clamping for the
' 16-bit table. Each edit branches on B16Flag: 0 rewrites the bytes of PhotStd.BmpTb2, otherwise
' it rewrites B16Tb2, holding levels times 100, then calls subB16to8. The shared order is
' subForUndo (abort when KundoFuka is 1), subUpdCnt, wait cursor and Shape1 shrunk to 0, the pixel
' pass, then subPutBits2, Shape1 restored and elapsed Timer printed. Both tables hold rows of
' ScnHaba2 entries, three per pixel, at iY*ScnHaba2 + iX*3 + channel.
Option Strict Off
Option Explicit On
Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Raises each normalised channel value to the reciprocal of its entered gamma, so gamma 2.0
	''' gives exponent 0.5 and byte 64 becomes 64/255 = 0.251, root 0.501, times 255 = 127.75,
	''' rounded by Fix(x+0.5) to 128.
	''' </summary>
	Private Sub ComGamma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComGamma.Click
		On Error GoTo doErr
		Dim dX As Single
		Dim bOne, gOne, rOne As Single
		' TxtGamm0 drives offset 2 of each triple, TxtGamm1 offset 1 and TxtGamm2 offset 0, in
		' both the 8-bit and 16-bit passes; text that CSng cannot convert jumps to doErr.
		bOne = 1 / CSng(TxtGamm0.Text)
		gOne = 1 / CSng(TxtGamm1.Text)
		rOne = 1 / CSng(TxtGamm2.Text)
		' All three exponents equal to 1 means no change, so the handler leaves before saving undo
		' data or touching pixels.
		If bOne = 1 And gOne = 1 And rOne = 1 Then
			LabMssg.Text = "ｶﾞﾝﾏが全て1.0の時は無処理。"
			Exit Sub
		End If
		
		' Undo state is saved before any pixel changes; when KundoFuka comes back as 1 nothing
		' further is done.
		subForUndo(KundoFuka)
		If KundoFuka = 1 Then
			Exit Sub
		End If
		ProcTimr = Microsoft.VisualBasic.DateAndTime.Timer
		subUpdCnt()
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		Shape1.Width = 0
		
		Dim iX, iY As Integer
		Dim jAdd As Integer
		If B16Flag = 0 Then
			For iY = 0 To PhotStd.BmpHgt2 - 1
				' Channels whose exponent is 1 are skipped entirely rather than recomputed, so
				' they cannot pick up rounding drift.
				If bOne <> 1 Then
					' The step-3 loops walk the whole row stride ScnHaba2, starting at the
					' channel's offset within each triple.
					For iX = 2 To PhotStd.ScnHaba2 - 1 Step 3
						dX = PhotStd.BmpTb2(iY * PhotStd.ScnHaba2 + iX)
						dX = dX / 255
						dX = dX ^ bOne
						dX = dX * 255
						PhotStd.BmpTb2(iY * PhotStd.ScnHaba2 + iX) = Fix(dX + 0.5)
					Next iX
				End If
				If gOne <> 1 Then
					For iX = 1 To PhotStd.ScnHaba2 - 2 Step 3
						dX = PhotStd.BmpTb2(iY * PhotStd.ScnHaba2 + iX)
						dX = dX / 255
						dX = dX ^ gOne
						dX = dX * 255
						PhotStd.BmpTb2(iY * PhotStd.ScnHaba2 + iX) = Fix(dX + 0.5)
					Next iX
				End If
				If rOne <> 1 Then
					For iX = 0 To PhotStd.ScnHaba2 - 3 Step 3
						dX = PhotStd.BmpTb2(iY * PhotStd.ScnHaba2 + iX)
						dX = dX / 255
						dX = dX ^ rOne
						dX = dX * 255
						PhotStd.BmpTb2(iY * PhotStd.ScnHaba2 + iX) = Fix(dX + 0.5)
					Next iX
				End If
				' Every 100 rows, pending UI events run and the progress label widens to
				' ShapWdth*iY/BmpHgt2. The wait cursor is set again after DoEvents.
				If iY Mod 100 = 0 Then
					System.Windows.Forms.Application.DoEvents()
					Shape1.Width = ShapWdth * iY / PhotStd.BmpHgt2
					Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				End If
			Next iY
		Else 
			For iY = 0 To PhotStd.BmpHgt2 - 1
				If rOne <> 1 Then
					For iX = 0 To PhotStd.BmpWdt2 - 1
						jAdd = iY * PhotStd.ScnHaba2 + iX * 3
						dX = B16Tb2(jAdd)
						' Values at or below 0 or at or above 25500 skip the power step and are
						' only rounded, so out-of-range 16-bit values stay as they are.
						If 0 < dX And dX < 25500 Then
							dX = dX / 25500
							dX = dX ^ rOne
							dX = dX * 25500
						End If
						B16Tb2(jAdd) = Fix(dX + 0.5)
					Next iX
				End If
				If gOne <> 1 Then
					For iX = 0 To PhotStd.BmpWdt2 - 1
						jAdd = iY * PhotStd.ScnHaba2 + iX * 3
						dX = B16Tb2(jAdd + 1)
						If 0 < dX And dX < 25500 Then
							dX = dX / 25500
							dX = dX ^ gOne
							dX = dX * 25500
						End If
						B16Tb2(jAdd + 1) = Fix(dX + 0.5)
					Next iX
				End If
				If bOne <> 1 Then
					For iX = 0 To PhotStd.BmpWdt2 - 1
						jAdd = iY * PhotStd.ScnHaba2 + iX * 3
						dX = B16Tb2(jAdd + 2)
						If 0 < dX And dX < 25500 Then
							dX = dX / 25500
							dX = dX ^ bOne
							dX = dX * 25500
						End If
						B16Tb2(jAdd + 2) = Fix(dX + 0.5)
					Next iX
				End If
				If iY Mod 100 = 0 Then
					System.Windows.Forms.Application.DoEvents()
					Shape1.Width = ShapWdth * iY / PhotStd.BmpHgt2
					Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				End If
			Next iY
			
			' Once the 16-bit table is corrected, the 8-bit data shown by subPutBits2 is refreshed
			' from it.
			subB16to8()
		End If
		
subEnd: 
		subPutBits2()
		Shape1.Width = ShapWdth '幅を元に戻す
		ProcTimr = Microsoft.VisualBasic.DateAndTime.Timer - ProcTimr
		drawP3Print("所要時間(sec)= " & Format(ProcTimr, "0.0"), 32 * 65536 + 32 * 256 + 32, -1, -1)
		LabMssg.Text = "ｶﾞﾝﾏ補正した。"

Success:
		Me.Cursor = System.Windows.Forms.Cursors.Default
		SagyoChu = 0
		Exit Sub
		
doErr: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		LabMssg.Text = "ｴﾗｰ:ｶﾞﾝﾏ補正"
		SagyoChu = 0
	End Sub
	
	''' <summary>
	''' Maps each level x to (x-127)*contrast + 127 + brightness, drawing that line on the P3 graph
	''' and asking for confirmation before changing pixels.
	''' </summary>
	Private Sub ComKaicho_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComKaicho.Click
		On Error GoTo fncFin
		Dim fDaisu As Single
		Dim iKonstan As Integer
		fDaisu = CSng(TxtFct.Text) 'ｺﾝﾄﾗｽﾄ
		iKonstan = CInt(TxtSft.Text) '明るさ
		Dim sTempr As String '桁数＋－調節用一時保管
		sTempr = CStr(iKonstan) '明るさ
		If Mid$(sTempr, 1, 1) <> "-" Then 'マイナス付いてない時
			sTempr = "+" & sTempr
		End If
		drawP3Clear()
		subWakuP3()
		'グラフ目盛表示
		Dim wXold, wYold, wXnew, wYnew As Short '座標入れ替え用、着目画素の存在する座標
		Dim iX, iY, iYnew, iXs, iXe, ix255 As Integer
		Dim fYnew As Single
		Dim sTemp As String 'タイトル
		wXold = 2
		wYold = 257
		' Plots the 256-point map with x shifted right by 2 and y flipped as 257 - y so higher
		' outputs sit higher on the screen.
		For ix255 = 0 To 255
			fYnew = (ix255 - 127) * fDaisu
			fYnew = fYnew + 127 + iKonstan
			iYnew = Fix(fYnew + 0.5)
			wXnew = ix255 + 2
			wYnew = 257 - iYnew '座標は上下逆にして考え（Win画面）の座標に合わせる
			drawP3DrwLin(0, 1, wXold, wYold, wXnew, wYnew)
			wXold = wXnew
			wYold = wYnew
		Next ix255
		iXs = 0
		iXe = 255
		' Finds the input range whose output stays within 0..255; with contrast 2 and brightness 0
		' it stops at iXs = 64 (output 1) and iXe = 191 (output 255), giving "(64～191)→(1～255)".
		Do While CInt((iXs - 127) * fDaisu) + 127 + iKonstan < 0
			iXs = iXs + 1
			' If the whole line lies outside 0..255 the search passes the middle and jumps to
			' fncFin, which reports an error.
			If iXs > 128 Then
				GoTo fncFin
			End If
		Loop 
		Do While CInt((iXe - 127) * fDaisu) + 127 + iKonstan > 255
			iXe = iXe - 1
			If iXe < 127 Then
				GoTo fncFin
			End If
		Loop 
		Dim iYs, iYe As Integer
		iYs = CInt((iXs - 127) * fDaisu) + 127 + iKonstan
		iYe = CInt((iXe - 127) * fDaisu) + 127 + iKonstan
		sTemp = "階調変更： (" & CStr(iXs) & "～" & CStr(iXe) & ")→(" & CStr(iYs) & _
		"～" & CStr(iYe) & ")"
		LabMssg.Text = sTemp
		drawP3Print(sTemp, 32 * 65536 + 32 * 256 + 32, -1, -1)
		
		If funMsgBox(sTemp & vbCrLf & "OK ?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
			LabMssg.Text = LabMssg.Text & vbCrLf & "：ｷｬﾝｾﾙした。"
			Exit Sub
		End If

		' The no-change test comes after the confirmation, so contrast 1 with brightness 0 still
		' shows the graph and dialog.
		If fDaisu = 1 And iKonstan = 0 Then
			LabMssg.Text = LabMssg.Text & vbCrLf & "明暗補正：処理ﾅｼ"
			Exit Sub
		End If
		
		subForUndo(KundoFuka)
		If KundoFuka = 1 Then
			Exit Sub
		End If
		ProcTimr = Microsoft.VisualBasic.DateAndTime.Timer
		subUpdCnt()
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		Shape1.Width = 0 '表示中の帯を闇の色にする。
		
		If B16Flag = 0 Then
			For iY = 0 To PhotStd.BmpHgt2 - 1
				For iX = 0 To PhotStd.ScnHaba2 - 1
					fYnew = PhotStd.BmpTb2(iY * PhotStd.ScnHaba2 + iX) - 127
					fYnew = fYnew * fDaisu
					fYnew = fYnew + 127 + iKonstan
					iYnew = Fix(fYnew + 0.5)
					' The 8-bit map clamps to 0..255 and applies to every byte of the stride, so
					' all channels change alike; byte 200 with contrast 2 maps to 273 and is
					' clamped to 255.
					If iYnew < 0 Then
						iYnew = 0
					End If
					If iYnew > 255 Then
						iYnew = 255
					End If
					PhotStd.BmpTb2(iY * PhotStd.ScnHaba2 + iX) = iYnew
				Next iX
				If iY Mod 100 = 0 Then
					System.Windows.Forms.Application.DoEvents()
					Shape1.Width = ShapWdth * iY / PhotStd.BmpHgt2
					Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				End If
			Next iY
		Else
			subB16Linear(fDaisu, iKonstan)
			subB16to8()
			' B16Kakcho is set only on the 16-bit path.
			B16Kakcho = 1 '確認用
		End If
		
subEnd: 
		subPutBits2()
		Shape1.Width = ShapWdth '幅を元に戻す
		ProcTimr = Microsoft.VisualBasic.DateAndTime.Timer - ProcTimr
		drawP3Print("所要時間(sec)= " & Format(ProcTimr, "0.0"), 32 * 65536 + 32 * 256 + 32, -1, -1)
		LabMssg.Text = "ｺﾝﾄﾗｽﾄと明るさを変更した。"
Success: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		SagyoChu = 0
		Exit Sub
fncFin: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		LabMssg.Text = "ｴﾗｰ"
		SagyoChu = 0
	End Sub

	''' <summary>
	''' Same linear map as ComKaicho but in the times-100 scale: centre 12700 and offset
	''' argConst*100, so 20000 with factor 2 and offset 0 becomes 27300.
	''' </summary>
	Private Sub subB16Linear(ByRef argBai As Single, ByRef argConst As Integer)
		'各成分を定数で一次関数変換する（大きさ、明るさ変更）
		'B16(0.1Fixed)画像用として16bit/色変数であることと傾き1倍の時でも計算誤差を発生することにより別処理としている。
		'原画像のRGBとも同じ定数で変更するから、結果画像での色調はそのまま変わる。
		Dim argBai100 As Single
		Dim locR, locG, locB As Integer
		Dim jAd, iX, iY As Integer
		argBai100 = argConst * 100.0
		For iY = 0 To PhotStd.BmpHgt2 - 1
			For iX = 0 To PhotStd.BmpWdt2 - 1
				jAd = iY * PhotStd.ScnHaba2 + iX * 3
				locR = Fix((B16Tb2(jAd) - 12700) * argBai + 12700 + argBai100 + 0.5)
				locG = Fix((B16Tb2(jAd + 1) - 12700) * argBai + 12700 + argBai100 + 0.5)
				locB = Fix((B16Tb2(jAd + 2) - 12700) * argBai + 12700 + argBai100 + 0.5)
				' Results are clamped to -7200..32700 rather than 0..25500, so values beyond the
				' displayable range are kept in the 16-bit table.
				If locR < -7200 Then locR = -7200
				If locG < -7200 Then locG = -7200
				If locB < -7200 Then locB = -7200
				If 32700 < locR Then locR = 32700
				If 32700 < locG Then locG = 32700
				If 32700 < locB Then locB = 32700
				B16Tb2(jAd) = locR
				B16Tb2(jAd + 1) = locG
				B16Tb2(jAd + 2) = locB
			Next iX
			If iY Mod 100 = 0 Then
				System.Windows.Forms.Application.DoEvents()
				Shape1.Width = ShapWdth * iY / PhotStd.BmpHgt2
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			End If
		Next iY
	End Sub

	''' <summary>
	''' Opens LevelFrm modally and copies its twelve range boxes into TxtRng_1..12 in the order
	''' 1L,1R,3L,3R,5L,5R,2L,2R,4L,4R,6L,6R.
	''' </summary>
	Private Sub ButtLvlSlid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtLvlSlid.Click
		On Error GoTo doErr
		' SagyoChu = 1 marks work in progress, and ScnHaba1 = 0 means no image is loaded; both
		' stop the handler.
		If SagyoChu = 1 Then
			MsgBox("application busy.")
			Exit Sub
		End If
		If PhotStd.ScnHaba1 = 0 Then
			LabMssg.Text = "画像が読まれて無いので処理不能。"
			Beep()
			Exit Sub
		End If
		LabMssg.Text = ""
		LevelFrm.ShowDialog()
		Check1.Checked = True
		TxtRng_1.Text = LevelFrm.TextBox1L.Text
		TxtRng_2.Text = LevelFrm.TextBox1R.Text
		TxtRng_3.Text = LevelFrm.TextBox3L.Text
		TxtRng_4.Text = LevelFrm.TextBox3R.Text
		TxtRng_5.Text = LevelFrm.TextBox5L.Text
		TxtRng_6.Text = LevelFrm.TextBox5R.Text
		TxtRng_7.Text = LevelFrm.TextBox2L.Text
		TxtRng_8.Text = LevelFrm.TextBox2R.Text
		TxtRng_9.Text = LevelFrm.TextBox4L.Text
		TxtRng_10.Text = LevelFrm.TextBox4R.Text
		TxtRng_11.Text = LevelFrm.TextBox6L.Text
		TxtRng_12.Text = LevelFrm.TextBox6R.Text
		If LevelFrm.HoseShta = 0 Then
			LabMssg.Text = "前ﾌｫｰﾑで補正なし：以下保留。"
		Else
			' A nonzero HoseShta from the level form runs the ComHeikin click handler, which
			' performs the level change with the copied ranges.
			ComHeikin.PerformClick()
			LabMssg.Text = "本ﾌｫｰﾑへ戻り、RGBﾚﾍﾞﾙ変更実行した。" & vbCrLf & _
			"必要あれば、［ﾘﾐｯﾀｰ］処理を。"
		End If
subExit: 
		Exit Sub
doErr: 
		LabMssg.Text = "単純ｴﾗｰ"
	End Sub

	''' <summary>
	''' Applies the curve already defined in SplineFrm without reopening it; OptNow = 0 uses one
	''' grey curve, otherwise separate R, G and B curves.
	''' </summary>
	Private Sub ComTonCurv2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComTonCurv2.Click
		'(ComTonCurv2)手で描いたトーンカーブに従って輝度補正を実行する
		On Error GoTo doErr
		LabMssg.Text = ""
		If SplineFrm.OptNow = 0 Then
			If PhotStd.Nsokbak <= 2 Then 'ｶｰﾌﾞが直線の時
				LabMssg.Text = "カーブが直線の場合処理せず"
				Exit Sub
			End If
		Else
			' In R,G,B mode the pass runs unless all three point counts are 2 or fewer, that is,
			' unless all three curves are straight.
			If 2 >= PhotStd.Nsokba1 And PhotStd.Nsokba2 <= 2 And PhotStd.Nsokba3 <= 2 Then 'ｶｰﾌﾞが直線の時
				LabMssg.Text = "(R,G,B)カーブが直線の場合処理せず"
				Exit Sub
			End If
		End If

		subForUndo(KundoFuka)
		If KundoFuka = 1 Then
			Exit Sub
		End If
		ProcTimr = Microsoft.VisualBasic.DateAndTime.Timer
		subUpdCnt()
		Dim sTempr As String = ""
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		Shape1.Width = 0 '表示中の帯を闇の色にする。

		drawP3Print("(ComTonCurv2)B16Flag=" & CStr(B16Flag), 32 * 65536 + 32 * 256 + 32, -1, -1)

		If B16Flag = 0 Then
			subCrvHose()
			If SplineFrm.OptNow > 0 Then sTempr = "(R,G,B)"
		Else
			If SplineFrm.OptNow = 0 Then
				subB16TonCrv0()
			Else
				sTempr = "(R,G,B)"
				subB16TonCrv123()
			End If

			'8bit_RGBへの複写
			subB16to8()
		End If

subEnd: 
		subPutBits2()
		Shape1.Width = ShapWdth '幅を元に戻す
		ProcTimr = Microsoft.VisualBasic.DateAndTime.Timer - ProcTimr
		drawP3Print("pr.time=" & Format(ProcTimr, "0.0"), 32 * 65536 + 32 * 256 + 32, 160, P3TlocY(P3TxCnt))
		Me.Cursor = System.Windows.Forms.Cursors.Default
		LabMssg.Text = "トーンカーブに従って輝度補正した。" & sTempr
Success: 
		SagyoChu = 0
		Exit Sub
doErr: 
		LabMssg.Text = "(ComTonCurv2) error"
		SagyoChu = 0
	End Sub

	''' <summary>
	''' Shows SplineFrm at the top-left and, when it returns HoseShta = 1, applies the drawn curve
	''' through the same paths as ComTonCurv2.
	''' </summary>
	Private Sub ComTonCurv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComTonCurv.Click
		On Error GoTo doErr
		If SagyoChu = 1 Then
			MsgBox("application busy.")
			Exit Sub
		End If
		If PhotStd.ScnHaba1 = 0 Then
			LabMssg.Text = "画像が読まれて無いので処理不能。"
			Beep()
			Exit Sub
		End If
		LabMssg.Text = ""
		SplineFrm.Top = 3 '1280x1024にて描画範囲が十分に出る様。
		SplineFrm.Left = 5

		SplineFrm.ShowDialog()
		' subDspCurv runs after the dialog whether or not it was cancelled.
		subDspCurv()
		Dim sTempr As String = ""
		If SplineFrm.HoseShta = 1 Then 'ｷｬﾝｾﾙされずに制御が返ったとき
			' funWait10 is called before the undo copy is taken.
			funWait10()

			subForUndo(KundoFuka)
			If KundoFuka = 1 Then
				Exit Sub
			End If
			ProcTimr = Microsoft.VisualBasic.DateAndTime.Timer
			subUpdCnt()
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

			Shape1.Width = 0 '表示中の帯を闇の色にする。

			If B16Flag = 0 Then
				subCrvHose()
				If SplineFrm.OptNow > 0 Then sTempr = "(R,G,B)"
			Else
				If SplineFrm.OptNow = 0 Then
					subB16TonCrv0()
				Else
					sTempr = "(R,G,B)"
					subB16TonCrv123()
				End If

				'8bit_RGBへの複写
				subB16to8()
			End If
			subPutBits2()

			Shape1.Width = ShapWdth '幅を元に戻す
			ProcTimr = Microsoft.VisualBasic.DateAndTime.Timer - ProcTimr
			drawP3Print("所要時間(sec)= " & Format(ProcTimr, "0.0"), 32 * 65536 + 32 * 256 + 32, -1, -1)
			Me.Cursor = System.Windows.Forms.Cursors.Default
			LabMssg.Text = "トーンカーブに従って輝度補正した。" & sTempr

		Else 'キャンセルされた時
			' On cancel only a message is set, chosen by whether the grey or R,G,B curve has more
			' than one point.
			If SplineFrm.OptNow = 0 And PhotStd.Nsokba0 > 1 Then
				LabMssg.Text = "トーンカーブ定義だけ。"
			ElseIf SplineFrm.OptNow > 0 And (PhotStd.Nsokba1 > 1 Or PhotStd.Nsokba2 > 1 Or PhotStd.Nsokba3 > 1) Then
				LabMssg.Text = "トーンカーブ定義だけ。(R,G,B)"
			Else
				LabMssg.Text = "トーンカーブ定義されてない。"
			End If
		End If
subEnd: 
		SagyoChu = 0
		Exit Sub
doErr: 
		LabMssg.Text = "(ComTonCurv)不明エラー発生：bugか？"
		SagyoChu = 0
	End Sub

	''' <summary>
	''' Scans the 16-bit table for per-channel minimum and maximum and prints them back in the
	''' 0..255 scale.
	''' </summary>
	Private Sub subB16Lvl()
		'ﾚﾍﾞﾙの測定用と指定値ぴったしに調節する処理前測定用
		Dim minR, minG, minB, maxR, maxG, maxB As Short
		Dim iAdd, Xoff, iY, iX, locR, locG, locB, locECount As Integer
		iAdd = PhotStd.ScnHaba2 * PhotStd.BmpHgt2 - 1 'ﾒﾓﾘ範囲（平面上）
		locECount = 0
		minB = 25500
		maxB = 0
		minG = 25500
		maxG = 0
		minR = 25500
		maxR = 0
		For iY = 0 To PhotStd.BmpHgt2 - 1
			For iX = 0 To PhotStd.BmpWdt2 - 1
				Xoff = iY * PhotStd.ScnHaba2 + iX * 3
				' iAdd is the last valid index of the table; a triple reaching past it is
				' reported, and after 100 such reports the scan ends without printing the levels.
				If iAdd < Xoff + 2 Then
					drawP3Print("err(B16Lvl)H" & iY.ToString & " W" & iX.ToString, 32 * 65536 + 32 * 256 + 32, -1, -1)
					locECount = locECount + 1
					If locECount > 100 Then GoTo subExt 'かたまり状と思われる様な時の中断
				Else
					' Offset 0 is read as B and offset 2 as R here.
					locB = B16Tb2(Xoff)
					locG = B16Tb2(Xoff + 1)
					locR = B16Tb2(Xoff + 2)
					If locB < minB Then minB = locB
					If locG < minG Then minG = locG
					If locR < minR Then minR = locR
					If maxB < locB Then maxB = locB
					If maxG < locG Then maxG = locG
					If maxR < locR Then maxR = locR
				End If
			Next iX
			If iY Mod 200 = 0 Then
				System.Windows.Forms.Application.DoEvents()
				Shape1.Width = ShapWdth * iY / PhotStd.BmpHgt2
			End If
		Next iY

		'表示値の調節（100倍されている値を戻す）
		minB = Fix(minB / 100 + System.Math.Sign(minB) * 0.5)
		maxB = Fix(maxB / 100 + System.Math.Sign(maxB) * 0.5)
		minG = Fix(minG / 100 + System.Math.Sign(minG) * 0.5)
		maxG = Fix(maxG / 100 + System.Math.Sign(maxG) * 0.5)
		minR = Fix(minR / 100 + System.Math.Sign(minR) * 0.5)
		maxR = Fix(maxR / 100 + System.Math.Sign(maxR) * 0.5)

		drawP3Print("Lvl R" & minR.ToString & "～" & maxR.ToString & " G" & minG.ToString _
			   & "～" & maxG.ToString & " B" & minB.ToString & "～" & maxB.ToString, 32 * 65536 + 32 * 256 + 32, -1, -1)
subExt:
	End Sub

	''' <summary>
	''' Clamps every entry of every row, padding included, to 0..25500 and prints the time taken in
	''' seconds.
	''' </summary>
	Private Sub subB16Limt()
		'B16ﾓｰﾄﾞの画像の（データは32768で表現されているが）符号を調べない意味不明の
		'負の値があるので、0にする。稀に発生する。発生数は通常は少ない。
		Dim dTimer As Single
		Dim iXY, iY, iX, wk1 As Integer
		dTimer = Microsoft.VisualBasic.DateAndTime.Timer
		For iY = 0 To PhotStd.BmpHgt2 - 1
			For iX = 0 To PhotStd.ScnHaba2 - 1
				iXY = iY * PhotStd.ScnHaba2 + iX 'ﾒﾓﾘ範囲（平面上）
				wk1 = B16Tb2(iXY)
				If wk1 < 0 Then wk1 = 0
				If wk1 > 25500 Then wk1 = 25500
				B16Tb2(iXY) = wk1
			Next iX
		Next iY

		dTimer = Microsoft.VisualBasic.DateAndTime.Timer - dTimer
		drawP3Print("(subB16Limt)locTimr=" & Format(dTimer, "0.000"), 32 * 65536 + 32 * 256 + 32, -1, -1)
	End Sub

	''' <summary>
	''' Expands the 256-entry grey curve TonCrv0 into a 25501-entry lookup in the times-100 scale
	''' and applies it to all three channels.
	''' </summary>
	Private Sub subB16TonCrv0()
		'B16ﾓｰﾄﾞでユーザ定義のトーンカーブに従って画素値変更
		'グレー表示のトーンカーブ
		Dim fSteL As Single
		Dim iXY, iY, iX, A, B, C, xYoff, xStep, ix1 As Integer

		'argTonCrv(0～255) --> B16Tone(0～25500)へ中間点を補間しながら疑似線形で拡大する
		Dim B16Tone(25500) As Short '拡大されたﾃｰﾌﾞﾙを作る
		For ix1 = 0 To 255
			xYoff = ix1 * 100 '中間値のｵﾌｾｯﾄ
			B16Tone(xYoff) = Fix(PhotStd.TonCrv0(ix1) * 100 + 0.5)
			If ix1 > 0 Then
				'xStep間隔で中間を補間※内挿内分点ではなく、直線を仮定するので傾きを求めてから
				fSteL = (B16Tone(xYoff) - B16Tone(xYoff - 100)) / 100
				For xStep = 1 To 100 - 1
					B16Tone(xYoff - 100 + xStep) = Fix(B16Tone(xYoff - 100) + fSteL * xStep + 0.5)
				Next xStep
			End If
		Next ix1

		'画素毎にトーンカーブに従って変更
		For iY = 0 To PhotStd.BmpHgt2 - 1
			For iX = 0 To PhotStd.BmpWdt2 - 1
				iXY = iY * PhotStd.ScnHaba2 + iX * 3
				A = B16Tb2(iXY)
				B = B16Tb2(iXY + 1)
				C = B16Tb2(iXY + 2)
				' Only values strictly between 0 and 25500 are looked up, so 0, 25500 and
				' out-of-range values keep their value and never index beyond the table.
				If 0 < A And A < 25500 Then B16Tb2(iXY) = B16Tone(A)
				If 0 < B And B < 25500 Then B16Tb2(iXY + 1) = B16Tone(B)
				If 0 < C And C < 25500 Then B16Tb2(iXY + 2) = B16Tone(C)
			Next iX
			If iY Mod 100 = 0 Then
				System.Windows.Forms.Application.DoEvents()
				Shape1.Width = ShapWdth * iY / PhotStd.BmpHgt2
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			End If
		Next iY
	End Sub
End Class
