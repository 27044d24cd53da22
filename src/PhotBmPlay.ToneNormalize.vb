' Applies tone curves and a mild neighbourhood smoothing to the form's image buffers, which hold
' three bytes per pixel in B, G, R order with rows ScnHaba2 bytes apart. subCrvHose maps BmpTb2
' through either one shared curve (TonCrv0) or per-channel curves (TonCrv1 for R, TonCrv2 for G,
' TonCrv3 for B), subDspCurv plots the same choice on the P3 panel, and subB16TonCrv123 does the
' per-channel mapping for B16Tb2 on a hundredfold finer scale. ComNormal_Click checks the image
' and asks for confirmation, then subBokash optionally surveys the histogram, takes an undo
' snapshot, runs the 8-bit or 16-bit smoothing pass and redisplays. Long loops widen the Shape1
' progress bar and pump events every 100 rows.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form

	'--- Mottle Noize ---


	Private Sub subB16TonCrv123()
		Dim x1 As Single
		Dim x2 As Single
		Dim x3 As Single
		Dim i As Integer
		Dim j As Integer

		' Each curve has entries 0 to 25500, with index = level × 100, so a 16-bit value v maps
		' through CrvX(v); the Short type needs every TonCrv value × 100 to stay within 32767.
		Dim CrvX(25500), CrvY(25500), CrvZ(25500) As Short
		Dim IdxX As Integer
		Dim FukaAdrs As Integer

		Dim CurY As Integer
		Dim CurX As Integer
		Dim a1 As Integer
		Dim a2 As Integer
		Dim a3 As Integer


		' Knot j is stored at index j*100, rounded to nearest; for j ≥ 1 the 99 entries between
		' the previous knot and this one are filled by linear interpolation. Example: TonCrv1(0)=0
		' and TonCrv1(1)=1 give CrvX(0)=0, CrvX(100)=100, slope x1=1 and CrvX(50)=50.
		For j = 0 To 255
			IdxX = j * 100
			CrvX(IdxX) = CShort(Fix(PhotStd.TonCrv1(j) * 100 + 0.5))
			CrvY(IdxX) = CShort(Fix(PhotStd.TonCrv2(j) * 100 + 0.5))
			CrvZ(IdxX) = CShort(Fix(PhotStd.TonCrv3(j) * 100 + 0.5))
			If 1 <= j Then
				x1 = (CrvX(IdxX) - CrvX(IdxX - 100)) / 100
				x2 = (CrvY(IdxX) - CrvY(IdxX - 100)) / 100
				x3 = (CrvZ(IdxX) - CrvZ(IdxX - 100)) / 100
				For i = (1) To (99)
					CrvX(IdxX - 100 + i) = CShort(Fix(CrvX(IdxX - 100) + x1 * i + 0.5))
					CrvY(IdxX - 100 + i) = CShort(Fix(CrvY(IdxX - 100) + x2 * i + 0.5))
					CrvZ(IdxX - 100 + i) = CShort(Fix(CrvZ(IdxX - 100) + x3 * i + 0.5))
				Next i
			End If
		Next j


		' Byte +2 goes through the TonCrv1 curve, +1 through TonCrv2 and +0 through TonCrv3, the
		' same pairing as the red, green and blue plots in subDspCurv.
		For CurY = 0 To PhotStd.BmpHgt2 - 1
			For CurX = 0 To PhotStd.BmpWdt2 - 1
				FukaAdrs = CurY * PhotStd.ScnHaba2 + CurX * 3
				a3 = B16Tb2(FukaAdrs + 2)
				a2 = B16Tb2(FukaAdrs + 1)
				a1 = B16Tb2(FukaAdrs)
				' Values of 0 or less and 25500 or more are left unchanged, so they are never used
				' as a curve index.
				If (0 < a3) And (a3 < 25500) Then B16Tb2(FukaAdrs + 2) = CrvX(a3)
				If (0 < a2) And (a2 < 25500) Then B16Tb2(FukaAdrs + 1) = CrvY(a2)
				If (0 < a1) And (a1 < 25500) Then B16Tb2(FukaAdrs) = CrvZ(a1)
			Next CurX
			' Every 100 rows the UI is pumped with DoEvents, the Shape1 bar is set to CurY/BmpHgt2
			' of ShapWdth, and the wait cursor is set again.
			If CurY Mod 100 = 0 Then
				System.Windows.Forms.Application.DoEvents()
				Shape1.Width = ((ShapWdth * CurY) / PhotStd.BmpHgt2)
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			End If
		Next CurY
	End Sub
	''============================================================================
	Private Sub subCrvHose()
		Dim CurY As Integer
		Dim CurX As Integer
		' Each byte value indexes the 256-entry curve directly, and the result is rounded to
		' nearest by adding 0.5 before Fix; the column loop walks the whole ScnHaba2 stride three
		' bytes at a time.
		If SplineFrm.OptNow = 0 Then 'GAINﾓｰﾄﾞかBkColor=210?
			For CurY = 0 To PhotStd.BmpHgt2 - 1
				For CurX = 0 To PhotStd.ScnHaba2 - 3 Step 3
					PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + CurX + 2) = Fix(PhotStd.TonCrv0(PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + CurX + 2)) + 0.5)
					PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + CurX + 1) = Fix(PhotStd.TonCrv0(PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + CurX + 1)) + 0.5)
					PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + CurX) = Fix(PhotStd.TonCrv0(PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + CurX)) + 0.5)
				Next CurX
				If CurY Mod 100 = 0 Then
					Shape1.Width = ((ShapWdth * CurY) / PhotStd.BmpHgt2)
					System.Windows.Forms.Application.DoEvents()
					Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				End If
			Next CurY
		Else			'OFFSETﾓｰﾄﾞ
			' Per-channel curves: R at byte +2 uses TonCrv1, G at +1 uses TonCrv2, B at +0 uses
			' TonCrv3.
			For CurY = 0 To PhotStd.BmpHgt2 - 1
				For CurX = 0 To PhotStd.ScnHaba2 - 3 Step 3
					PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + CurX + 2) = Fix(PhotStd.TonCrv1(PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + CurX + 2)) + 0.5)
					PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + CurX + 1) = Fix(PhotStd.TonCrv2(PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + CurX + 1)) + 0.5)
					PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + CurX) = Fix(PhotStd.TonCrv3(PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + CurX)) + 0.5)
				Next CurX
				If CurY Mod 100 = 0 Then
					Shape1.Width = ((ShapWdth * CurY) / PhotStd.BmpHgt2)
					System.Windows.Forms.Application.DoEvents()
					Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				End If
			Next CurY
		End If
	End Sub


	'''------------------------------------------------------------------------------------
	'''============================================================================
	Private Sub subDspCurv()
		Dim i As Integer
		' Each curve is drawn as 255 joined segments with x = level + 2 and y = 257 − value, so
		' output 0 sits at y 257 and 255 at y 2.
		drawP3Clear()
		subWakuP3()
		If SplineFrm.OptNow = 0 Then 'GAINﾓｰﾄﾞかBkColor=210?
			For i = 1 To 255
				drawP3DrwLin(VB.RGB(40, 40, 40), 1, CShort(i - 1 + 2), CShort(257 - PhotStd.TonCrv0(i - 1)), CShort(i + 2), CShort(257 - PhotStd.TonCrv0(i)))
			Next i
		Else
			' The colours follow the channel: TonCrv1 red, TonCrv2 green, TonCrv3 blue, matching
			' the bytes +2, +1, +0 that subCrvHose maps with them.
			For i = 1 To 255
				drawP3DrwLin(VB.RGB(224, 0, 0), 1, CShort(i - 1 + 2), CShort(257 - PhotStd.TonCrv1(i - 1)), CShort(i + 2), CShort(257 - PhotStd.TonCrv1(i)))
			Next i
			For i = 1 To 255
				drawP3DrwLin(VB.RGB(0, 200, 0), 1, CShort(i - 1 + 2), CShort(257 - PhotStd.TonCrv2(i - 1)), CShort(i + 2), CShort(257 - PhotStd.TonCrv2(i)))
			Next i
			For i = 1 To 255
				drawP3DrwLin(VB.RGB(60, 60, 240), 1, CShort(i - 1 + 2), CShort(257 - PhotStd.TonCrv3(i - 1)), CShort(i + 2), CShort(257 - PhotStd.TonCrv3(i)))
			Next i
		End If
	End Sub

	Private Sub ComNormal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComNormal.Click

		Dim TITL As String

		' Images shorter than 4 rows are refused with "nop" before any work; the smoothing pass
		' never touches the first and last rows.
		If PhotStd.BmpHgt2 < 4 Then
			LabMssg.Text = "nop"
			Exit Sub
		End If

		' When B16Kakcho is 1 the prompt warns that the 16-bit extended values will be limited,
		' and the user must confirm.
		If B16Kakcho = 1 Then
			TITL = "この処理で、" & vbCrLf & "(16bit)拡張数値はLimitされる：OK？"
			' A No cancels before any undo snapshot or pixel change.
			If funMsgBox(TITL, MsgBoxStyle.YesNo) = MsgBoxResult.No Then LabMssg.Text = "(16bit)平準化：Cancelした" : Exit Sub
		End If

		subBokash()

	End Sub

	Private Sub subBokash()
		Dim Wght As Integer
		On Error GoTo ErrHand
		Dim B As Integer : Dim G As Integer : Dim R As Integer
		Dim XPos As Integer : Dim CurY As Integer
		Dim Fuka3 As Integer
		Dim CHR As String : Dim Mssg1 As String : Dim Mssg2 As String
		Dim CUTP As Integer : Dim i As Integer
		CHR = ""

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		Shape1.Width = 0
		drawP3Clear()

		' With Check2 ticked (fill mode), a per-channel histogram of BmpTb2 is built over the
		' BmpWdt2 pixels of each row; levels with a zero count are flagged 1 in HistChk, and these
		' are the gaps subBoke4 may fill.
		If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
			drawP3Print("埋めの時,ﾋｽﾄｸﾞﾗﾑ調査", &H202020, True, True)
			For i = 0 To 255 : HistTb(i, 0) = 0 : HistTb(i, 1) = 0 : HistTb(i, 2) = 0 : Next i
			For CurY = 0 To PhotStd.BmpHgt2 - 1
				For XPos = 0 To PhotStd.BmpWdt2 * 3 - 3 Step 3
					R = PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + XPos + 2)
					G = PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + XPos + 1)
					B = PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + XPos + 0)

					HistTb(R, 0) = HistTb(R, 0) + 1
					HistTb(G, 1) = HistTb(G, 1) + 1
					HistTb(B, 2) = HistTb(B, 2) + 1
				Next XPos
				If CurY Mod 100 = 0 Then
					System.Windows.Forms.Application.DoEvents()
					Shape1.Width = ((ShapWdth * CurY) / PhotStd.BmpHgt2)
					Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				End If
			Next CurY

			For i = 0 To 255 : HistChk(i, 0) = 0 : HistChk(i, 1) = 0 : HistChk(i, 2) = 0 : Next i		'histrgramﾁｪｯｸ
			For CUTP = 0 To 2
				For i = 0 To 255
					If HistTb(i, CUTP) = 0 Then HistChk(i, CUTP) = 1				'ﾏｲﾅｽﾋﾟｰｸ
				Next i
			Next CUTP
			drawP3Print("  ---(G)ﾏｲﾅｽﾋﾟｰｸの輝度---", &H202020, True, True)
			' GpekCnt is borrowed here as a per-line counter, printing the green gap levels eight
			' to a line as three-digit numbers; subBoke4 resets it to 0 before its own counting.
			GpekCnt = 0 : CHR = ""
			For i = 0 To 255
				If HistChk(i, 1) = 1 Then
					GpekCnt = GpekCnt + 1 : CHR = CHR & " " & VB.Format(i, "000")
					If GpekCnt = 8 Then GpekCnt = 0 : drawP3Print(CHR, &H202020, True, True) : CHR = ""
				End If
			Next i
			If GpekCnt > 0 Then drawP3Print(CHR, &H202020, True, True)
			GpekCnt = 0 : CHR = ""
			drawP3Print("  ---(G)ﾌﾟﾗｽﾋﾟｰｸの輝度---", &H202020, True, True)
			For i = 0 To 255
				If HistChk(i, 1) = 2 Then
					GpekCnt = GpekCnt + 1 : CHR = CHR & " " & VB.Format(i, "000")
					If GpekCnt = 8 Then GpekCnt = 0 : drawP3Print(CHR, &H202020, True, True) : CHR = ""
				End If
			Next i
			If GpekCnt > 0 Then drawP3Print(CHR, &H202020, True, True)
		End If

		' The undo snapshot comes after the histogram survey and before any pixel change; a
		' KundoFuka of 1 ends the run here.
		Call subForUndo(KundoFuka) : If KundoFuka = 1 Then Exit Sub
		ProcTimr = VB.Timer
		Call subUpdCnt()

		' Fuka3 becomes the negative divisor w: 400/-10 = -40 in modulate mode, and in fill mode
		' 400/-14 ≈ -28.57, rounded on assignment to the Integer -29.
		If Check2.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			Fuka3 = -10
		Else
			Fuka3 = -14
		End If
		Fuka3 = 400 / Fuka3											'14>100/? or 10>40/2?

		Dim Mssg0 As String
		If Check2.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			Mssg0 = "変調"
		Else
			Mssg0 = "穴埋"
		End If

		If Check16b.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			drawP3Print("8bitﾃｰﾌﾞﾙで平準化", &H202020, True, True)
			' subBoke4 receives w as its first argument and returns s = w + 4 through Wght, so the
			' printed (s-w)/w is 4/-40 = -10.0% or 4/-29 ≈ -13.8%.
			Call subBoke4(Fuka3, Wght)
			drawP3Print(" (s-w)/w=" & VB6.Format(((Wght - Fuka3) / Fuka3) * 100, "0.0") & "(%)", &H202020, True, True)
			CHR = RbokCnt & "," & GbokCnt & "," & BbokCnt : drawP3Print(Mssg0 & "px数R,G,B=" & CHR, &H202020, True, True)
			If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
				Mssg1 = RpekCnt & "," & GpekCnt & "," & BpekCnt
				drawP3Print("頂削px数R,G,B=" & Mssg1, &H202020, True, True)
			End If
			' Redisplay runs only when at least one counter is nonzero; otherwise "nothing to
			' fill" is printed.
			If (RbokCnt > 0) Or (GbokCnt > 0) Or (BbokCnt > 0) Or (RpekCnt > 0) Or (GpekCnt > 0) Or (BpekCnt > 0) Then
				Call subPutBits2()
				drawP3Print("再表示", &H202020, True, True)
			Else
				drawP3Print("埋め対象ﾅｼ", &H202020, True, True)
			End If
		Else
			drawP3Print("16bitﾃｰﾌﾞﾙで平準化", &H202020, True, True)
			Call subBoke416(Fuka3, Wght, PhotStd.BmpWdt2, PhotStd.BmpHgt2, PhotStd.BmpTb2)
			drawP3Print(" (s-w)/w=" & VB.Format(((Wght - Fuka3) / Fuka3) * 100, "0.0") & "(%)", &H202020, True, True)
			CHR = RbokCnt & "," & GbokCnt & "," & BbokCnt : drawP3Print(Mssg0 & "px数R,G,B=" & CHR, &H202020, True, True)
			If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
				Mssg1 = RpekCnt & "," & GpekCnt & "," & BpekCnt
				drawP3Print("頂削px数R,G,B=" & Mssg1, &H202020, True, True)
			End If
			If (RbokCnt > 0) Or (GbokCnt > 0) Or (BbokCnt > 0) Or (RpekCnt > 0) Or (GpekCnt > 0) Or (BpekCnt > 0) Then
				drawP3Print("16bitﾃｰﾌﾞﾙ→8bitﾃｰﾌﾞﾙ", &H202020, True, True)
				' The 16-bit result is converted back to the 8-bit table before redisplay, and
				' only when something changed.
				Call subB16to8()
				Call subPutBits2()
				drawP3Print("再表示", &H202020, True, True)
			Else
				drawP3Print("埋め対象ﾅｼ", &H202020, True, True)
			End If
		End If
		LabMssg.Text = "平準化 s=" & Wght & " w=" & Fuka3 & " (s-w)/w=" & VB.Format(((Wght - Fuka3) / Fuka3) * 100, "0.0") & "(%)" & vbCrLf
		LabMssg.Text = LabMssg.Text & "(8bit時,16bit時,いずれもunDo可能)" & vbCrLf & "この処理は１-２回に留めるべき。"

		Me.Cursor = System.Windows.Forms.Cursors.Default
		SagyoChu = 0
		Exit Sub

' Any runtime error in the survey, undo or smoothing lands here, which restores the cursor and
' clears SagyoChu just as the normal exit does.
ErrHand:
		Me.Cursor = System.Windows.Forms.Cursors.Default
		LabMssg.Text = "error:平準化ボカシ"
		SagyoChu = 0
	End Sub
	''' <summary>
	''' Both parameters are ByRef: wght is the negative divisor w and is only read, while self is
	''' overwritten with w + 4 and returned to the caller. Each interior byte c gets a target t =
	''' round((self·c − four neighbours)/wght), which for w = -40 is (36c + neighbour sum)/40, a
	''' blend weighting the centre 36 to 1 against each neighbour.
	''' </summary>
	Private Sub subBoke4(ByRef wght As Integer, ByRef self As Integer)
		Dim HikakuVal As Integer
		Dim XPos As Integer : Dim CurY As Integer
		Dim KencabP1 As Integer : Dim KencabM1 As Integer
		Dim BokashMod As Integer
		Dim UP As Integer : Dim DW As Integer
		Dim BokshHnLng As Single
		Dim Sai As Integer : Dim ValMod As Integer
		Dim FukaAdrs As Integer

		' CheckState 0 (unchecked) writes every changed byte; otherwise a byte is written only
		' when its new value is a level flagged 1 in HistChk for that channel.
		BokashMod = Check2.CheckState

		RbokCnt = 0 : GbokCnt = 0 : BbokCnt = 0
		RpekCnt = 0 : GpekCnt = 0 : BpekCnt = 0
		Shape1.Width = 0
		self = wght + 4

		' Rows 1 to BmpHgt2−2 and columns 1 to BmpWdt2−2 keep all four neighbours inside the
		' image, and border pixels stay unchanged. Neighbours are read from BmpTb4 while results
		' are written to BmpTb2.
		For CurY = 1 To PhotStd.BmpHgt2 - 2
			UP = CurY + 1 : DW = CurY - 1
			For XPos = 1 To PhotStd.BmpWdt2 - 2
				' Blue first, at byte +0; its neighbours are the same channel three bytes left and
				' right, and one stride above and below.
				FukaAdrs = XPos * 3 : KencabP1 = FukaAdrs + 3 : KencabM1 = FukaAdrs - 3
				HikakuVal = PhotStd.BmpTb4((CurY * PhotStd.ScnHaba2) + FukaAdrs)
				BokshHnLng = self * HikakuVal - PhotStd.BmpTb4((CurY * PhotStd.ScnHaba2) + KencabM1) - PhotStd.BmpTb4((CurY * PhotStd.ScnHaba2) + KencabP1) - PhotStd.BmpTb4((DW * PhotStd.ScnHaba2) + FukaAdrs) - PhotStd.BmpTb4((UP * PhotStd.ScnHaba2) + FukaAdrs)
				ValMod = (Fix(BokshHnLng / wght + 0.5)) - HikakuVal
				' The step d = t − c is compressed to Fix(1.58·√|d|) with d's sign, so small steps
				' stay and large ones shrink: d = 1 gives 1, d = 4 gives 3, d = 100 gives 15.
				' Example: c = 100 with all neighbours 140 gives t = (3600 + 560)/40 = 104, d = 4,
				' new value 103.
				ValMod = Fix(Math.Sqrt(Math.Abs(ValMod)) * 1.58 * Math.Sign(ValMod))
				If ValMod <> 0 Then
					Sai = HikakuVal + ValMod
					' Clamping to 0–255 keeps Sai a valid byte and a valid HistChk index.
					If Sai < 0 Then Sai = 0
					If Sai > 255 Then Sai = 255
					If BokashMod = 0 Then
						PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + FukaAdrs) = Sai
						BbokCnt = BbokCnt + 1
					Else
						If HistChk(Sai, 2) = 1 Then
							PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + FukaAdrs) = Sai
							BbokCnt = BbokCnt + 1
						ElseIf HistChk(HikakuVal, 2) = 2 Then
							PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + FukaAdrs) = Sai
							BpekCnt = BpekCnt + 1
						End If
					End If
				End If
				' Green, at byte +1, is counted in GbokCnt and checked against HistChk column 1.
				FukaAdrs = FukaAdrs + 1 : KencabP1 = FukaAdrs + 3 : KencabM1 = FukaAdrs - 3
				HikakuVal = PhotStd.BmpTb4((CurY * PhotStd.ScnHaba2) + FukaAdrs)
				BokshHnLng = self * HikakuVal - PhotStd.BmpTb4((CurY * PhotStd.ScnHaba2) + KencabM1) - PhotStd.BmpTb4((CurY * PhotStd.ScnHaba2) + KencabP1) - PhotStd.BmpTb4((DW * PhotStd.ScnHaba2) + FukaAdrs) - PhotStd.BmpTb4((UP * PhotStd.ScnHaba2) + FukaAdrs)
				ValMod = (Fix(BokshHnLng / wght + 0.5)) - HikakuVal
				ValMod = Fix(Math.Sqrt(Math.Abs(ValMod)) * 1.58 * Math.Sign(ValMod))
				If ValMod <> 0 Then
					Sai = HikakuVal + ValMod
					If Sai < 0 Then Sai = 0
					If Sai > 255 Then Sai = 255
					If BokashMod = 0 Then
						PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + FukaAdrs) = Sai
						GbokCnt = GbokCnt + 1
					Else
						If HistChk(Sai, 1) = 1 Then
							PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + FukaAdrs) = Sai
							GbokCnt = GbokCnt + 1
						ElseIf HistChk(HikakuVal, 1) = 2 Then
							PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + FukaAdrs) = Sai
							GpekCnt = GpekCnt + 1
						End If
					End If
				End If
				' Red, at byte +2, is counted in RbokCnt and checked against HistChk column 0.
				FukaAdrs = FukaAdrs + 1 : KencabP1 = FukaAdrs + 3 : KencabM1 = FukaAdrs - 3
				HikakuVal = PhotStd.BmpTb4((CurY * PhotStd.ScnHaba2) + FukaAdrs)
				BokshHnLng = self * HikakuVal - PhotStd.BmpTb4((CurY * PhotStd.ScnHaba2) + KencabM1) - PhotStd.BmpTb4((CurY * PhotStd.ScnHaba2) + KencabP1) - PhotStd.BmpTb4((DW * PhotStd.ScnHaba2) + FukaAdrs) - PhotStd.BmpTb4((UP * PhotStd.ScnHaba2) + FukaAdrs)
				ValMod = (Fix(BokshHnLng / wght + 0.5)) - HikakuVal
				ValMod = Fix(Math.Sqrt(Math.Abs(ValMod)) * 1.58 * Math.Sign(ValMod))
				If ValMod <> 0 Then
					Sai = HikakuVal + ValMod
					If Sai < 0 Then Sai = 0
					If Sai > 255 Then Sai = 255
					If BokashMod = 0 Then
						PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + FukaAdrs) = Sai
						RbokCnt = RbokCnt + 1
					Else
						If HistChk(Sai, 0) = 1 Then
							PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + FukaAdrs) = Sai
							RbokCnt = RbokCnt + 1
						ElseIf HistChk(HikakuVal, 0) = 2 Then
							PhotStd.BmpTb2((CurY * PhotStd.ScnHaba2) + FukaAdrs) = Sai
							RpekCnt = RpekCnt + 1
						End If
					End If
				End If
			Next XPos
			If CurY Mod 100 = 0 Then
				System.Windows.Forms.Application.DoEvents()
				Shape1.Width = ((ShapWdth * CurY) / PhotStd.BmpHgt2)
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			End If
		Next CurY
		' Once the pass ends, the progress bar is drawn at full width.
		Shape1.Width = ShapWdth
	End Sub
End Class
