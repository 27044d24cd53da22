' Holds the image 2 operations of the form: re-reading image 1 alone, averaging image 1 into image
' 2, raising or lowering colour saturation, and two lens-distortion corrections. Image data lives
' in shared byte buffers with 3 bytes per pixel and a row stride. BmpTb0 and BmpTb2 use ScnHaba1
' and ScnHaba2, and the correction source BmpTb4 uses ScnHaba4. Each edit calls subForUndo first
' and stops if KundoFuka comes back as 1, then starts ProcTimr and calls subUpdCnt. It works row
' by row, yielding to the UI every 100 rows, then pushes BmpTb2 back with subPutBits2 and clears
' SagyoChu.
Option Strict Off
Option Explicit On
#Const DEBUG = 1
Partial Class PhotBmPlay
	Inherits System.Windows.Forms.Form
	
	Private Sub ComRead2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComRead2.Click
		
		' Image 2 must already be loaded with a usable width, otherwise nothing is re-read.
		If BmpWdt2 < 4 Then
			LabMssg.Text = "対象の画像が読まれていない：処理せず"
			Exit Sub
		End If
		
		' PerformClick runs the ComBReadImg handler synchronously, so Img1OnlyFlg is 1 only while
		' that handler runs and is reset as soon as it returns.
		Img1OnlyFlg = 1
		ComBReadImg.PerformClick() 'SendKeysメソッドすでに廃止だが代替のPerformClick*4だと何かエラー
		Img1OnlyFlg = 0
		
	End Sub
	
	Private Sub ComSgose1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComSgose1.Click
		Dim LngTmp1, i, j As Integer
		
		On Error GoTo ErrorHandler
		
		Debug.Print("BmpHgt(1,2)=" & BmpHgt1 & "," & BmpHgt2 & " ScnHaba(1,2)=" & ScnHaba1 & " " & ScnHaba2)
		
		Call subForUndo(KundoFuka)
		If KundoFuka = 1 Then
			Exit Sub
		End If
		ProcTimr = Microsoft.VisualBasic.Timer() 'タイマ設定
		Call subUpdCnt()
		
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		' Rows are walked over image 1's height, but only the region that also lies inside image 2
		' is blended; bytes outside the overlap keep image 2's values. Each index is computed with
		' the buffer's own stride, so padding at row ends is skipped.
		For j = 0 To BmpHgt1 - 1
			If j <= BmpHgt2 - 1 Then
				For i = 0 To BmpWdt1 * 3 - 1
					If i <= BmpWdt2 * 3 - 1 Then
						' Rounded average of the two bytes, written into image 2: for example 100
						' and 201 give 301/2 + 0.5 = 151, and Fix truncates that to 151.
						LngTmp1 = Fix((CSng(BmpTb0(j * ScnHaba1 + i)) + BmpTb2(j * ScnHaba2 + i)) / 2 + 0.5)
						BmpTb2(j * ScnHaba2 + i) = LngTmp1
					End If
				Next 
				' Every 100 rows DoEvents keeps the window responsive, and Shape1 grows in
				' proportion to progress. The wait cursor is set again each time.
				If j Mod 100 = 0 Then
					System.Windows.Forms.Application.DoEvents()
					Shape1.Width = (ShapWdth * j) / BmpHgt1
					Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				End If
			End If
		Next 
		Call subPutBits2()
		LabMssg.Text = "合成した。"
		Me.Cursor = System.Windows.Forms.Cursors.Default
		
		SagyoChu = 0
		Exit Sub
		
ErrorHandler: 
		' 一般的な ErrorHandler コードを登録します。
		
		Me.Cursor = System.Windows.Forms.Cursors.Default
		LabMssg.Text = LabMssg.Text & " BMP合成：ｴﾗｰ"
		SagyoChu = 0
		Exit Sub
	End Sub
	
	Private Sub ComSaid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComSaid.Click
		
		On Error GoTo ErrorHandler
		
		Dim sai As Single
		Dim x1, y1 As Integer
		Dim y2 As Single
		Dim fact, gama, NewBlu, NewGrn, NewRed As Single
		Dim PixBlu, PixGrn, PixRed As Integer
		
		' Both text boxes must hold numbers; if CSng fails on either, control jumps to
		' ErrorHandler before any undo step is taken.
		fact = CSng(Txtsaid.Text)
		gama = CSng(Txtsai2.Text)
		'実数に変換
		
		'画像２が変質してはいけない。
		Call subForUndo(KundoFuka)
		If KundoFuka = 1 Then
			Exit Sub
		End If
		ProcTimr = Microsoft.VisualBasic.Timer()
		'タイマ設定
		Call subUpdCnt()
		
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		' A factor above 1 boosts colour difference, below 1 reduces it, and exactly 1 does
		' nothing. Only the part above 1 is used as the boost amount.
		If fact > 1 Then
			fact = fact - 1
			For y1 = 0 To BmpHgt2 - 1
				For x1 = 0 To ScnHaba2 - 3 Step 3
					PixBlu = BmpTb2(y1 * ScnHaba2 + x1)
					'画像の２バイトとびの対象ピクセル
					PixGrn = BmpTb2(y1 * ScnHaba2 + x1 + 1)
					PixRed = BmpTb2(y1 * ScnHaba2 + x1 + 2)
					' y2 is the plain mean of B, G and R, used as the grey level each channel is
					' pushed away from or pulled toward.
					y2 = (PixBlu + PixGrn + PixRed) / 3
					'ＢＷ値
					sai = (y2 / 255) ^ gama
					' The boost weight depends on brightness. With gama = 1 and y2 = 120, sai =
					' 0.4706 and its square root is 0.686, so the weight becomes 0.578; dark
					' pixels are boosted less than bright ones.
					sai = (Math.Sqrt(sai) + sai) * 0.5
					
					'上の２点を中間とする値でやり直し
					NewBlu = PixBlu + (PixBlu - y2) * fact * sai
					NewGrn = PixGrn + (PixGrn - y2) * fact * sai
					NewRed = PixRed + (PixRed - y2) * fact * sai
					
					' Adding 0.5 before Fix rounds positive results to the nearest integer. The
					' clamps below then keep each channel in 0–255.
					PixBlu = Fix(NewBlu + 0.5)
					PixGrn = Fix(NewGrn + 0.5)
					PixRed = Fix(NewRed + 0.5)
					If PixBlu < 0 Then
						PixBlu = 0
					End If
					If PixGrn < 0 Then
						PixGrn = 0
					End If
					If PixRed < 0 Then
						PixRed = 0
					End If
					If PixBlu > 255 Then
						PixBlu = 255
					End If
					If PixGrn > 255 Then
						PixGrn = 255
					End If
					If PixRed > 255 Then
						PixRed = 255
					End If
					
					BmpTb2((y1) * ScnHaba2 + x1) = PixBlu
					BmpTb2((y1) * ScnHaba2 + x1 + 1) = PixGrn
					BmpTb2((y1) * ScnHaba2 + x1 + 2) = PixRed
				Next x1
				If y1 Mod 100 = 0 Then
					System.Windows.Forms.Application.DoEvents()
					Shape1.Width = (ShapWdth * y1) / BmpHgt2
					Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				End If
			Next y1
		ElseIf fact < 1 Then
			For y1 = 0 To BmpHgt2 - 1
				For x1 = 0 To ScnHaba2 - 3 Step 3
					PixBlu = BmpTb2(y1 * ScnHaba2 + x1)
					'画像の２バイトとびの対象ピクセル
					PixGrn = BmpTb2(y1 * ScnHaba2 + x1 + 1)
					PixRed = BmpTb2(y1 * ScnHaba2 + x1 + 2)
					y2 = (PixBlu + PixGrn + PixRed) / 3
					'ＢＷ値
					NewBlu = y2 + (PixBlu - y2) * fact
					NewGrn = y2 + (PixGrn - y2) * fact
					NewRed = y2 + (PixRed - y2) * fact
					
					PixBlu = Fix(NewBlu + 0.5)
					PixGrn = Fix(NewGrn + 0.5)
					PixRed = Fix(NewRed + 0.5)
					If PixBlu < 0 Then
						PixBlu = 0
					End If
					If PixGrn < 0 Then
						PixGrn = 0
					End If
					If PixRed < 0 Then
						PixRed = 0
					End If
					If PixBlu > 255 Then
						PixBlu = 255
					End If
					If PixGrn > 255 Then
						PixGrn = 255
					End If
					If PixRed > 255 Then
						PixRed = 255
					End If
					
					BmpTb2((y1) * ScnHaba2 + x1) = PixBlu
					BmpTb2((y1) * ScnHaba2 + x1 + 1) = PixGrn
					BmpTb2((y1) * ScnHaba2 + x1 + 2) = PixRed
				Next x1
				If y1 Mod 100 = 0 Then
					System.Windows.Forms.Application.DoEvents()
					Shape1.Width = (ShapWdth * y1) / BmpHgt2
					Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				End If
			Next y1
		Else
			' Reached only when fact equals 1, after subForUndo and subUpdCnt have already run, so
			' an undo step exists for an unchanged image.
			LabMssg.Text = LabMssg.Text & vbCrLf & "fact=1.0のとき無処理。"
			Me.Cursor = System.Windows.Forms.Cursors.Default
			
			SagyoChu = 0
			Exit Sub
		End If
		
		Call subPutBits2()
		LabMssg.Text = "色差強調した。 1.0以下のとき彩度下げる。"
		Me.Cursor = System.Windows.Forms.Cursors.Default
		
		SagyoChu = 0
		Exit Sub
		
ErrorHandler: 
		' 一般的な ErrorHandler コードを登録します。
		
		Me.Cursor = System.Windows.Forms.Cursors.Default
		LabMssg.Text = "単純ｴﾗｰ"
		SagyoChu = 0
		Exit Sub
	End Sub
	
	Private Sub subWaiInv1()
		
		Dim i, j, LngTmp1, LngTmp2, myWai As Integer
		Dim Center1W, Center1H, Center2X As Single
		Dim Center2Y, xx, yy, TmpR As Single
		Dim Center2W, Center2H, HanrR2 As Single
		Dim Aft2W, Aft2H, EndCnt1, EndCnt2 As Integer
		Dim XL, YL, HanrR As Single
		Dim LngX1, LngY1, LngX2, LngY2, SNAM As Integer
		Dim locWai, xyPitch As Double
		Dim KaiT As String
		Dim vBMin1 As Single
		
		' vBMin1 is a snap threshold for the interpolation fractions below; input outside 0.1–1
		' falls back to 0.1.
		vBMin1 = CSng(TextWmix.Text) '0～1の値
		
		If vBMin1 < 0.1 Or 1 < vBMin1 Then
			vBMin1 = 0.1
		End If
		
		' LngTmp1 and LngTmp2 keep image 2's original pixel size. The loops below use them as the
		' bounds of the source pixels in BmpTb4.
		LngTmp1 = BmpWdt2 'BmpTb0の幅×画素バイト数
		LngTmp2 = BmpHgt2
		Center1W = (LngTmp1 - 1) / 2
		Center1H = (LngTmp2 - 1) / 2
		' HanrR is the half-diagonal. Because the corner's radius equals it, the ratio for the
		' corner is exactly 1, so with HyoOn = 0 the corner factor is WaiRit + 1.
		HanrR = Math.Sqrt(Center1W * Center1W + Center1H * Center1H)
		
		XL = 0 - Center1W
		YL = 0 - Center1H
		TmpR = Math.Sqrt(XL * XL + YL * YL) '半径
		
		If HyoOn = 0 Then
			
			xyPitch = (TmpR / HanrR) ^ Beki
			locWai = WaiRit * xyPitch + 1
			
			LabMssg.Text = "歪率=" & Format(WaiRit, "0.000") & " べき乗=" & Format(Beki, "0.0") & " locWai=" & Format(locWai, "0.000")
			
		Else
			myWai = TmpR / HanrR * 255.0
			If myWai < 0 Then
				myWai = 0
			End If
			If myWai > 255 Then
				myWai = 255
			End If
			' With the curve table the factor is read from CrvTb at the corner index 255: the
			' entry minus 191.5 is divided by 3200 and added to 1.
			locWai = (CrvTb(myWai) - 191.5) / 32 / 100 + 1
			
			LabMssg.Text = "歪曲カーブ定義 locWai=" & Format(locWai, "0.000")
		End If
		
		' The top-left corner is mapped inward by dividing by the factor. When the factor is below
		' 1 the corner lands at negative coordinates, which tells how far the output must grow.
		Center2X = XL / locWai + Center1W
		Center2Y = YL / locWai + Center1H
		'歪曲補正の係数（歪曲比）で割って中心からの距離を短くする
		LngX1 = Fix(Math.Abs(Center2X) + 0.5) * Math.Sign(Center2X)
		LngY1 = Fix(Math.Abs(Center2Y) + 0.5) * Math.Sign(Center2Y)
		If LngX1 < 0 Then
			' Example: width 1001 and factor 0.9 give Center2X = −500/0.9 + 500 ≈ −55.6, so LngX1
			' = −56 and Aft2W = 1001 + 112 + 2 = 1115. A positive LngX1 leaves the size unchanged.
			Aft2W = (LngTmp1 - (2 * LngX1)) + 2
			Aft2H = (LngTmp2 - (2 * LngY1)) + 2
		Else
			Aft2W = LngTmp1
			Aft2H = LngTmp2
			'新画像ｻｲｽﾞ
		End If
		
		' Stops before subForUndo when the new width would exceed twice the old one, so the image
		' is left untouched; Err.Number = 1 marks the refusal.
		If (LngTmp1 * 2) < Aft2W Then
			LabMssg.Text = LabMssg.Text & "元幅*2<新画像幅：処理せず"
			Err.Number = 1
			Exit Sub
		End If
		
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		Call subForUndo(KundoFuka)
		If KundoFuka = 1 Then
			Exit Sub
		End If
		ProcTimr = Microsoft.VisualBasic.Timer()
		'タイマ設定
		Call subUpdCnt()
		
		Center2W = (Aft2W - 1) / 2
		Center2H = (Aft2H - 1) / 2
		HanrR2 = Math.Sqrt(Center2W * Center2W + Center2H * Center2H)
		
		KaiT = "新画像ｻｲｽﾞ=(" & Aft2W & "×" & Aft2H & ")"
		Call drawP3Print("歪補正 " & KaiT, &H202020, - 1, - 1)
		
		' The new size is stored before subPutB2pre, and BmpTb2 is then reallocated with the
		' ScnHaba2 value present after that call. The reallocation zeroes every byte, so output
		' pixels whose source falls outside BmpTb4 stay black.
		BmpWdt2 = Aft2W
		BmpHgt2 = Aft2H
		Call subPutB2pre()
		ReDim BmpTb2(ScnHaba2 * BmpHgt2 - 1)
		
		' Inverse mapping: each output pixel's radius is measured against the output half-diagonal
		' HanrR2. It is then scaled outward by the local factor to find its fractional source
		' position in BmpTb4.
		For j = 0 To BmpHgt2 - 1
			For i = 0 To BmpWdt2 - 1
				xx = i - Center2W
				yy = j - Center2H
				HanrR = Math.Sqrt(xx * xx + yy * yy)
				If HyoOn = 0 Then
					xyPitch = (HanrR / HanrR2) ^ Beki
					locWai = WaiRit * xyPitch + 1
				Else
					myWai = HanrR / HanrR2 * 255.0
					locWai = (CrvTb(myWai) - 191.5) / 32 / 100 + 1
				End If
				Center2X = xx * locWai + Center1W
				Center2Y = yy * locWai + Center1H
				'歪曲補正の係数（歪曲比）で掛けて中心からの距離を長くする
				LngX1 = Fix(Center2X)
				LngY1 = Fix(Center2Y)
				'左上座標
				If LngX1 = LngTmp1 - 1 Then
					If 0 <= LngY1 And LngY1 < LngTmp2 - 1 Then
						EndCnt1 = EndCnt1 + 1
						LngY2 = LngY1 + 1
						'左下座標
						YL = Center2Y - LngY1
						' Fractions below vBMin1 are treated as 0, so points just past a pixel
						' take that pixel's value without blending.
						If YL < vBMin1 Then
							YL = 0
						End If
						For SNAM = 0 To 2
							TmpR = 0
							'輝度係数
							TmpR = TmpR + (1.0 - YL) * BmpTb4(LngY1 * ScnHaba4 + LngX1 * 3 + SNAM)
							'左上
							TmpR = TmpR + YL * BmpTb4(LngY2 * ScnHaba4 + LngX1 * 3 + SNAM)
							'左下
							If TmpR < 0 Then
								TmpR = 0
							End If
							If TmpR > 255 Then
								TmpR = 254
							End If
							
							BmpTb2(j * ScnHaba2 + i * 3 + SNAM) = Fix(TmpR + 0.5)
						Next SNAM
					Else
						If LngY1 = LngTmp2 - 1 Then
							For SNAM = 0 To 2
								BmpTb2(j * ScnHaba2 + i * 3 + SNAM) = BmpTb4(LngY1 * ScnHaba4 + LngX1 * 3 + SNAM)
							Next SNAM
						End If
					End If
				Else
					If LngY1 = LngTmp2 - 1 Then
						If 0 <= LngX1 And LngX1 < LngTmp1 - 1 Then
							EndCnt2 = EndCnt2 + 1
							LngX2 = LngX1 + 1
							'上←左として
							XL = Center2X - LngX1
							If XL < vBMin1 Then
								XL = 0
							End If
							For SNAM = 0 To 2
								TmpR = 0
								'輝度係数
								TmpR = TmpR + (1.0 - XL) * BmpTb4(LngY1 * ScnHaba4 + LngX1 * 3 + SNAM)
								'左上
								TmpR = TmpR + XL * BmpTb4(LngY1 * ScnHaba4 + LngX2 * 3 + SNAM)
								'右上
								If TmpR < 0 Then
									TmpR = 0
								End If
								If TmpR > 255 Then
									TmpR = 254
								End If
								
								BmpTb2(j * ScnHaba2 + i * 3 + SNAM) = Fix(TmpR + 0.5)
							Next SNAM
						End If
					Else
						' Interior points use bilinear weights over four neighbours that sum to 1.
						' Example: XL = 0.25 and YL = 0.5 give weights 0.375, 0.125, 0.125 and
						' 0.375.
						If 0 <= LngX1 And LngX1 < LngTmp1 - 1 And 0 <= LngY1 And LngY1 < LngTmp2 - 1 Then
							
							LngX2 = LngX1 + 1
							'右上
							LngY2 = LngY1 + 1
							'左下
							XL = Center2X - LngX1
							If XL < vBMin1 Then
								XL = 0
							End If
							YL = Center2Y - LngY1
							If YL < vBMin1 Then
								YL = 0
							End If
							For SNAM = 0 To 2
								TmpR = 0
								'輝度係数
								TmpR = TmpR + (1.0 - XL) * (1.0 - YL) * BmpTb4(LngY1 * ScnHaba4 + LngX1 * 3 + SNAM)
								'左上
								TmpR = TmpR + XL * (1.0 - YL) * BmpTb4(LngY1 * ScnHaba4 + LngX2 * 3 + SNAM)
								'右上
								TmpR = TmpR + XL * YL * BmpTb4(LngY2 * ScnHaba4 + LngX2 * 3 + SNAM)
								'右下
								TmpR = TmpR + (1.0 - XL) * YL * BmpTb4(LngY2 * ScnHaba4 + LngX1 * 3 + SNAM)
								'左下
								If TmpR < 0 Then
									TmpR = 0
								End If
								If TmpR > 255 Then
									TmpR = 254
								End If
								
								BmpTb2(j * ScnHaba2 + i * 3 + SNAM) = Fix(TmpR + 0.5)
							Next SNAM
						End If
					End If
				End If
			Next i
			If j Mod 100 = 0 Then
				System.Windows.Forms.Application.DoEvents()
				Shape1.Width = (ShapWdth * j) / BmpHgt2
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			End If
		Next j
		
		' The rebuilt buffer is pushed and displayed. EndCnt1 and EndCnt2 report how many pixels
		' went through the last-column and last-row paths.
		Call subPutBits2()
		Call subDspP2Img()
		Me.Cursor = System.Windows.Forms.Cursors.Default
		
		Call drawP3Print("(x,y)arrEndCnt=(" & EndCnt1 & "," & EndCnt2 & ")", &H202020, - 1, - 1)
		
		SagyoChu = 0
	End Sub
	
	''' <summary>
	''' Same radial correction as subWaiInv1, but the output keeps its size and the edge overhang is
	''' absorbed by the per-axis scale factors gaiHx and gaiHy.
	''' </summary>
	Private Sub subWaiInv2()
		
		Dim i, j, LngTmp1, LngTmp2, myWai As Integer
		Dim Center1W, Center1H As Single
		Dim Center2X, Center2Y, TmpR As Single
		Dim EndCnt1, EndCnt2 As Integer
		Dim XL, YL, HanrR As Single
		Dim LngX1, LngY1, LngX2, LngY2, SNAM As Integer
		Dim locWai, xyPitch As Double
		Dim vBMin1, gaiHx, gaiHy As Single
		
		vBMin1 = CSng(TextWmix.Text)
		If vBMin1 < 0.1 Or 1 < vBMin1 Then
			vBMin1 = 0.1
		End If
		
		LngTmp1 = BmpWdt2 'BmpTb0の幅×画素バイト数
		LngTmp2 = BmpHgt2
		Center1W = (LngTmp1 - 1) / 2
		Center1H = (LngTmp2 - 1) / 2
		HanrR = Math.Sqrt(Center1W * Center1W + Center1H * Center1H)
		
		XL = 0 - Center1W
		YL = 0 - Center1H
		TmpR = Math.Sqrt(XL * XL + YL * YL)
		
		If HyoOn = 0 Then
			
			xyPitch = (TmpR / HanrR) ^ Beki
			locWai = WaiRit * xyPitch + 1
			
			LabMssg.Text = "歪率=" & Format(WaiRit, "0.000") & " べき乗=" & Format(Beki, "0.0") & " locWai=" & Format(locWai, "0.000")
			
		Else
			myWai = TmpR / HanrR * 255.0
			If myWai < 0 Then
				myWai = 0
			End If
			If myWai > 255 Then
				myWai = 255
			End If
			locWai = (CrvTb(myWai) - 191.5) / 32 / 100 + 1
			
			LabMssg.Text = "歪曲カーブ定義 locWai=" & Format(locWai, "0.000")
		End If
		
		' Here the radius is the horizontal distance alone, that of the left edge's midpoint, so
		' the factor is taken where the X axis meets the border.
		XL = 0 - Center1W
		TmpR = Math.Abs(XL)
		If HyoOn = 0 Then
			
			xyPitch = (TmpR / HanrR) ^ Beki
			locWai = WaiRit * xyPitch + 1
			
		Else
			myWai = TmpR / HanrR * 255.0
			If myWai < 0 Then
				myWai = 0
			End If
			If myWai > 255 Then
				myWai = 255
			End If
			locWai = (CrvTb(myWai) - 191.5) / 32 / 100 + 1
		End If
		Center2X = XL / locWai + Center1W
		
		' Likewise for the vertical distance, giving the factor at the top edge's midpoint.
		YL = 0 - Center1H
		TmpR = Math.Abs(YL)
		If HyoOn = 0 Then
			
			xyPitch = (TmpR / HanrR) ^ Beki
			locWai = WaiRit * xyPitch + 1
			
		Else
			myWai = TmpR / HanrR * 255.0
			If myWai < 0 Then
				myWai = 0
			End If
			If myWai > 255 Then
				myWai = 255
			End If
			locWai = (CrvTb(myWai) - 191.5) / 32 / 100 + 1
		End If
		Center2Y = YL / locWai + Center1H
		
		LngX1 = Fix(Math.Abs(Center2X) + 0.5) * Math.Sign(Center2X)
		LngY1 = Fix(Math.Abs(Center2Y) + 0.5) * Math.Sign(Center2Y)
		
		If LngX1 < 0 Then
			' Example: width 1000 and LngX1 = −30 give gaiHx = 1060/1000 = 1.06. Both factors stay
			' 1 when LngX1 is not negative, whatever LngY1 is.
			gaiHx = (LngTmp1 - (2 * LngX1)) / LngTmp1
			gaiHy = (LngTmp2 - (2 * LngY1)) / LngTmp2
		Else
			gaiHx = 1
			gaiHy = 1
		End If
		
		' Refuses factors above 2 before subForUndo runs, leaving the image unchanged.
		If gaiHx > 2 Then
			LabMssg.Text = LabMssg.Text & "元幅*2<新画像幅：処理せず"
			Err.Number = 1
			Exit Sub
		End If
		
		LabMssg.Text = LabMssg.Text & " ｻｲｽﾞ係数(x,y)=" & Format(gaiHx, "0.0000") & "," & Format(gaiHy, "0.0000") & "（画像ｻｲｽﾞ変えず）"
		Call drawP3Print("ｻｲｽﾞ補正係数(x,y)= " & Format(gaiHx, "0.0000") & "," & Format(gaiHy, "0.0000"), &H202020, - 1, - 1)
		
		Call subForUndo(KundoFuka)
		If KundoFuka = 1 Then
			Exit Sub
		End If
		ProcTimr = Microsoft.VisualBasic.Timer()
		'タイマ設定
		Call subUpdCnt()
		
		' Reallocates BmpTb2 at the same size, clearing it so unreached pixels become black. The
		' sampling reads only BmpTb4.
		ReDim BmpTb2(BmpHgt2 * ScnHaba2 - 1)
		
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		For j = 0 To LngTmp2 - 1
			For i = 0 To LngTmp1 - 1
				
				XL = i - Center1W
				YL = j - Center1H
				TmpR = Math.Sqrt(XL * XL + YL * YL)
				If HyoOn = 0 Then
					
					xyPitch = (TmpR / HanrR) ^ Beki
					locWai = WaiRit * xyPitch + 1
				Else
					myWai = TmpR / HanrR * 255.0
					locWai = (CrvTb(myWai) - 191.5) / 32 / 100 + 1
				End If
				' The source offset is scaled by both the radial factor and the axis factor before
				' being moved back to the original centre.
				Center2X = XL * locWai * gaiHx + Center1W
				'左上座標の小数
				Center2Y = YL * locWai * gaiHy + Center1H
				'左上座標の小数
				LngX1 = Fix(Center2X)
				LngY1 = Fix(Center2Y)
				'左上座標
				If LngX1 = LngTmp1 - 1 Then
					'BmpTb2の新幅末尾点か？
					If 0 <= LngY1 And LngY1 < LngTmp2 - 1 Then
						EndCnt1 = EndCnt1 + 1
						LngY2 = LngY1 + 1
						'左下座標
						YL = Center2Y - LngY1
						'左下座標の小数
						If YL < vBMin1 Then
							YL = 0
						End If
						For SNAM = 0 To 2
							TmpR = 0
							'輝度係数
							TmpR = TmpR + (1.0 - YL) * BmpTb4(LngY1 * ScnHaba4 + LngX1 * 3 + SNAM)
							'左上
							TmpR = TmpR + YL * BmpTb4(LngY2 * ScnHaba4 + LngX1 * 3 + SNAM)
							'左下
							If TmpR < 0 Then
								TmpR = 0
							End If
							If TmpR > 255 Then
								TmpR = 254
							End If
							
							BmpTb2(j * ScnHaba2 + i * 3 + SNAM) = Fix(TmpR + 0.5)
						Next SNAM
					Else
						If LngY1 = LngTmp2 - 1 Then
							For SNAM = 0 To 2
								BmpTb2(j * ScnHaba2 + i * 3 + SNAM) = BmpTb4(LngY1 * ScnHaba4 + LngX1 * 3 + SNAM)
							Next SNAM
						End If
					End If
				Else
					' Edge handling matches subWaiInv1: last column blends vertically, last row
					' blends horizontally, interior uses four-point bilinear weights, and
					' sub-vBMin1 fractions snap to 0.
					If LngY1 = LngTmp2 - 1 Then
						'BmpTb2の新幅末尾より１行右の先か？
						If 0 <= LngX1 And LngX1 < LngTmp1 - 1 Then
							EndCnt2 = EndCnt2 + 1
							LngX2 = LngX1 + 1
							'上←左として
							XL = Center2X - LngX1
							'BmpTb4への格納値の小数点
							If XL < vBMin1 Then
								XL = 0
							End If
							
							For SNAM = 0 To 2
								TmpR = 0
								'輝度係数
								TmpR = TmpR + (1.0 - XL) * BmpTb4(LngY1 * ScnHaba4 + LngX1 * 3 + SNAM)
								'左上
								TmpR = TmpR + XL * BmpTb4(LngY1 * ScnHaba4 + LngX2 * 3 + SNAM)
								'右上
								If TmpR < 0 Then
									TmpR = 0
								End If
								If TmpR > 255 Then
									TmpR = 254
								End If
								
								BmpTb2(j * ScnHaba2 + i * 3 + SNAM) = Fix(TmpR + 0.5)
							Next SNAM
						End If
					Else
						If 0 <= LngX1 And LngX1 < LngTmp1 - 1 And 0 <= LngY1 And LngY1 < LngTmp2 - 1 Then
							
							LngX2 = LngX1 + 1
							LngY2 = LngY1 + 1
							
							XL = Center2X - LngX1
							'BmpTb4への格納値の小数点
							If XL < vBMin1 Then
								XL = 0
							End If
							YL = Center2Y - LngY1
							If YL < vBMin1 Then
								YL = 0
							End If
							
							For SNAM = 0 To 2
								TmpR = 0
								'輝度係数
								TmpR = TmpR + (1.0 - XL) * (1.0 - YL) * BmpTb4(LngY1 * ScnHaba4 + LngX1 * 3 + SNAM)
								'左上
								TmpR = TmpR + XL * (1.0 - YL) * BmpTb4(LngY1 * ScnHaba4 + LngX2 * 3 + SNAM)
								'右上
								TmpR = TmpR + XL * YL * BmpTb4(LngY2 * ScnHaba4 + LngX2 * 3 + SNAM)
								'右下
								TmpR = TmpR + (1.0 - XL) * YL * BmpTb4(LngY2 * ScnHaba4 + LngX1 * 3 + SNAM)
								'左下
								If TmpR < 0 Then
									TmpR = 0
								End If
								If TmpR > 255 Then
									TmpR = 254
								End If
								
								BmpTb2(j * ScnHaba2 + i * 3 + SNAM) = Fix(TmpR + 0.5)
							Next SNAM
						End If
					End If
				End If
			Next i
			If j Mod 100 = 0 Then
				System.Windows.Forms.Application.DoEvents()
				Shape1.Width = (ShapWdth * j) / BmpHgt2
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			End If
		Next j
		
		Call subPutBits2()
		Call subDspP2Img()
		Call drawP3Print("歪補正した。（画像ｻｲｽﾞ変えず。）", &H202020, - 1, - 1)
		Call drawP3Print("(x,y)arrEndCnt=(" & EndCnt1 & "," & EndCnt2 & ")", &H202020, - 1, - 1)
		
		Me.Cursor = System.Windows.Forms.Cursors.Default
		
		SagyoChu = 0
	End Sub
	
	
End Class
