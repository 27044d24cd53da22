' Adds image-sharpening, tone-curve, histogram-display and input-folder commands to the PhotBmPlay
' form. The sharpen handlers follow one sequence: subForUndo (the handler stops if it leaves
' KundoFuka at 1), subUpdCnt, a filter pass, then subPutBits2. Each filter reads the
' three-bytes-per-pixel buffer BmpTb4 and writes BmpTb2, using the row stride ScnHaba2, and widens
' Shape1 as a progress bar. The handlers clear the busy flag SagyoChu, which the folder command
' checks before it opens its dialog. The histogram view redraws HistTb at scale HistDai with
' markers at the channel ranges RedFr..BluTo.
Option Strict Off
Option Explicit On


Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form
#Region "定数変数とか共有"
	'   spplicaton busy!!
	'   入力FOLDA
	'   入力　ﾊﾟﾀｰﾝ
	'   1=undoできない
	'   傾き計算するために,shape1.width for Sagyo=5のもの
	'   時間測定用, draw3や（使わず)再draw3で使う
	'   ﾋｽﾄｸﾞﾗﾑ用Table
	'   Y軸の縮尺
	'   Blk Point
	'   White Point
	'   ｺﾏ送り中1
	'   ｺﾏｶｳﾝﾀｰのタイマー用
#End Region
	
	''' <summary>
	''' Redraws the histogram panel: a grey frame from y=10 to y=115, one polyline per channel over
	''' bins 0..255, range ticks above the frame, and a text summary below it.
	''' </summary>
	Private Sub subHisDai(ByRef ArgIdx As Short)
		'----Histgramのscaleを変る
		
		On Error GoTo L0
		
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		Dim yS, xS, iY, yC, iX, xC As Integer
		yS = 115
		Call drawP3Clear()
		Call drawP3DrwLin(RGB(128, 128, 128), 1, 1, yS, 258, yS)
		Call drawP3DrwLin(RGB(128, 128, 128), 1, 258, yS, 258, 10)
		Call drawP3DrwLin(RGB(128, 128, 128), 1, 258, 10, 1, 10)
		Call drawP3DrwLin(RGB(128, 128, 128), 1, 1, 10, 1, yS)
		
		'ArgIdx = msgboxの返り値、0=縮小, 1=拡大,2="auto"
		If ArgIdx = 0 Then
			HistDai = HistDai * 0.5
		ElseIf ArgIdx = 1 Then
			HistDai = HistDai * 2
		ElseIf ArgIdx = 2 Then 
			' Auto scale takes the largest count in bins 1..254 of any channel. Bins 0 and 255 are
			' left out, so a tall count there is simply clipped at the top. If every counted bin
			' is 0, HistDai stays 0, the division below fails, and control goes to L0.
			HistDai = 0
			'       最大値ならしべるをしらべて
			For iX = 1 To 254
				If HistTb(iX, 0) > HistDai Then HistDai = HistTb(iX, 0)
				If HistTb(iX, 1) > HistDai Then HistDai = HistTb(iX, 1)
				If HistTb(iX, 2) > HistDai Then HistDai = HistTb(iX, 2)
			Next 
		End If
		
		'----Redの線を描く
		xC = yS - HistTb(0, 0) * 100 / HistDai
		' y = 115 - count*100/HistDai, so a count equal to HistDai sits 100 px up at 15. With
		' HistDai=2000, a count of 1000 plots at 65. Anything higher is held at 12 so it stays
		' inside the frame.
		If xC < 12 Then xC = 12
		For iX = 1 To 255
			xS = yS - HistTb(iX, 0) * 100 / HistDai
			If xS < 12 Then xS = 12
			' Each segment joins bin iX-1 to bin iX, shifted right by 2 px to clear the frame's
			' left edge.
			Call drawP3DrwLin(RGB(255, 0, 0), 1, iX - 1 + 2, xC, iX + 2, xS)
			xC = xS
		Next 
		'   　iXは取れていない
		'----Grnの線を描く
		xC = yS - HistTb(0, 1) * 100 / HistDai
		If xC < 12 Then xC = 12
		For iX = 1 To 255
			xS = yS - HistTb(iX, 1) * 100 / HistDai
			If xS < 12 Then xS = 12
			Call drawP3DrwLin(RGB(0, 255, 0), 1, iX - 1 + 2, xC, iX + 2, xS)
			xC = xS
		Next 
		'----Bluの線を描く
		xC = yS - HistTb(0, 2) * 100 / HistDai
		If xC < 12 Then xC = 12
		For iX = 1 To 255
			xS = yS - HistTb(iX, 2) * 100 / HistDai
			If xS < 12 Then xS = 12
			Call drawP3DrwLin(RGB(0, 0, 255), 1, iX - 1 + 2, xC, iX + 2, xS)
			xC = xS
		Next 
		
		' Short vertical ticks from y=0 to y=10 mark each channel's From/To level above the frame,
		' with the same +2 shift as the curves.
		Call drawP3DrwLin(RGB(255, 0, 0), 1, RedFr + 2, 0 + 0, RedFr + 2, 10)
		Call drawP3DrwLin(RGB(255, 0, 0), 1, RedTo + 2, 0 + 0, RedTo + 2, 10)
		Call drawP3DrwLin(RGB(0, 255, 0), 1, GrnFr + 2, 0 + 0, GrnFr + 2, 10)
		Call drawP3DrwLin(RGB(0, 255, 0), 1, GrnTo + 2, 0 + 0, GrnTo + 2, 10)
		Call drawP3DrwLin(RGB(0, 0, 255), 1, BluFr + 2, 0 + 0, BluFr + 2, 10)
		Call drawP3DrwLin(RGB(0, 0, 255), 1, BluTo + 2, 0 + 0, BluTo + 2, 10)
		
		Me.Cursor = System.Windows.Forms.Cursors.Default
		
		' Widths count both ends, so a range of 10..245 gives 236. yC, xC and xS are reused to
		' hold them.
		yC = RedTo - RedFr + 1
		xC = GrnTo - GrnFr + 1
		xS = BluTo - BluFr + 1
		LabMssg.Text = "Red: " & RedFr & " - " & RedTo & "  幅：" & yC & vbCrLf & "Grn: " & GrnFr & " - " & GrnTo & "  幅：" & xC & vbCrLf & "Blu: " & BluFr & " - " & BluTo & "  幅：" & xS
		Call drawP3Print(LabMssg.Text, RGB(0, 0, 0), 0, 120)
		Exit Sub
		
' Any failure, including a zero scale, resets the cursor and reports only "ｴﾗｰ"; the panel may be
' left partly drawn.
L0: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		LabMssg.Text = "ｴﾗｰ"
		
	End Sub
	''' <summary>
	''' Opens the FileSel dialog preset to the current folder. Unless it was cancelled, it adopts
	''' the chosen folder and pattern, refreshes FilList1, and moves the selection to the returned
	''' file name. On Error Resume Next lets later steps run even if one fails.
	''' </summary>
	Private Sub ComRefInDir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComRefInDir.Click
		'----入力ﾌｫﾙﾀﾞの変更とfilenameの決定、なおrefrexhする
		'   27-Sep-2011 FileList(VB6).Casepropertyの指定できない
		'   16-AUG-2011
		On Error Resume Next
		
		Debug.Print("for Degug/Rereace (ComRefInDir_Click)")
		
		If SagyoChu = 1 Then
			MsgBox("application busy.")
			Exit Sub
		End If
		
		
		Dim iExt As Integer
		Dim Psfnam As String
		' A pending KpmvMod is consumed here, and iExt records it so that KpmvJkok gets a
		' timestamp at the end even when the dialog is cancelled.
		If KpmvMod = 1 Then
			KpmvMod = 0
			iExt = 1
		End If
		FileSel.FexCnt = 4
		FileSel.FexStr = "*.Gif*.Jpg*.Bmp*.*  "
		If Len(TxtInpDir.Text) > 0 Then
			FileSel.FDire = TxtInpDir.Text
			' The drive is the first two characters of the folder text, e.g. "C:" from "C:\img".
			FileSel.FDriv = Mid(TxtInpDir.Text, 1, 2)
		End If
		FileSel.FirstMsg = ""
		
		FileSel.ShowDialog()
		' An empty FCanc means the dialog was confirmed; otherwise the folder, list and file-name
		' box stay as they were.
		If FileSel.FCanc = "" Then
			TxtInpDir.Text = FileSel.FDire
			LabMssg.Text = "入出力フォルダを変更した。"
			InFolda = TxtInpDir.Text
			Psfnam = FileSel.FName
			
			FilList1.Path = TxtInpDir.Text
			InPatt = Trim(FileSel.FPatt)
			FilList1.Pattern = InPatt
			FilList1.Refresh()
			If Psfnam <> "" Then
				Dim [iF], OldOcn As Integer
				' IntSett(1) is held at 0 while the selection is stepped through the list and is
				' restored afterwards, so any code reading it during those index changes sees 0.
				OldOcn = IntSett(1)
				IntSett(1) = 0
				' Selects each item in turn until the file name matches. With no match, the last
				' item is left selected.
				For [iF] = 0 To FilList1.Items.Count - 1
					FilList1.SelectedIndex = [iF]
					If FilList1.FileName = Psfnam Then Exit For
				Next 
				IntSett(1) = OldOcn
			End If
			
			TxtBmpFnam.Text = Psfnam
		End If
		
		If iExt = 1 Then KpmvJkok = DateAndTime.Timer
		
	End Sub
	''' <summary>
	''' Runs the mild 4-neighbour sharpen. The weight is 400 divided by the TextShap8 value, rounded
	''' to Integer. For "8", wght=50 and self=54, so the label shows (54-50)/50 = 8.0%.
	''' </summary>
	Private Sub ComSharp4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComSharp4.Click
		'----やりすぎるとの効果を弱めると、効果がまだあることを狙うｸﾞﾙｼｬｰﾌﾟ
		'   SHARPENと違って20%も=面倒なんで単位性も合わせない=ﾁﾀﾞｷへん仮ｶﾗｰ
		'   wgt=400/8なんで(埋)=減衰なしｻｲｽﾞ（幅，高さ）
		Dim Sfct As Integer
		
		On Error GoTo L0
		
		Call subForUndo(KundoFuka)
		If KundoFuka = 1 Then Exit Sub
		ProcTimr = DateAndTime.Timer
		Call subUpdCnt()
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		Dim Wfct As Integer
		' Assigning the text to an Integer rounds it first, so "2.8" becomes 3. A value of 0 makes
		' the next division fail and go to L0.
		Wfct = TextShap8.Text
		Wfct = 400 / Wfct
		Call subSharp4(Wfct, Sfct)
		Call subPutBits2()
		LabMssg.Text = "ｼｬｰﾌﾟ化(4)した。" & "self=" & Sfct & " wght=" & Wfct & vbCrLf & "(self-wght)/wght=" & Format(((Sfct - Wfct) / Wfct * 100), "0.0") & "(%)"
		Me.Cursor = System.Windows.Forms.Cursors.Default
		SagyoChu = 0
		Exit Sub
		
L0: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		LabMssg.Text = "ｴﾗｰ:ｼｬｰﾌﾟ化(4)"
		SagyoChu = 0
		
	End Sub
	''' <summary>
	''' 4-neighbour sharpen: out = (self*centre - left - right - up - down)/wght, per colour byte.
	''' Since self = wght+4, a flat area keeps its value. With wght=50, a centre of 120 among
	''' neighbours of 100 gives (6480-400)/50 = 121.6, which becomes 122.
	''' </summary>
	Private Sub subSharp4(ByRef wght As Integer, ByRef self As Integer)
		'----Unsharp(更に弱い）BmpTb2に出す
		Dim mpos As Integer
		Shape1.Width = 0
		self = wght + 4
		Dim ix, iy, yp, ym, xp, xm, xw As Integer
		Dim Vlu2 As Single
		For iy = 1 To BmpHgt2 - 2
			ym = iy - 1
			yp = iy + 1
			For ix = 1 To BmpWdt2 - 2
				' Pixels are 3 bytes wide, so ±3 reaches the same channel of the horizontal
				' neighbour. The outer rows and columns are skipped, so BmpTb2 keeps whatever was
				' already there at the borders.
				mpos = ix * 3
				xp = mpos + 3
				xm = mpos - 3
				xw = mpos
				' Reads only BmpTb4 and writes only BmpTb2, so results already written never feed
				' back into neighbouring pixels.
				Vlu2 = self * BmpTb4(iy * ScnHaba2 + xw) - BmpTb4(iy * ScnHaba2 + xm) - BmpTb4(iy * ScnHaba2 + xp) - BmpTb4(ym * ScnHaba2 + xw) - BmpTb4(yp * ScnHaba2 + xw)
				Vlu2 = Vlu2 / wght
				If Vlu2 < 0 Then
					Vlu2 = 0
				ElseIf Vlu2 > 255 Then 
					Vlu2 = 255
				End If
				' The value is clamped to 0..255 first, then rounded half-up by Fix(v+0.5).
				BmpTb2(iy * ScnHaba2 + xw) = Fix(Vlu2 + 0.5)
				
				xw = mpos + 1
				xp = xw + 3
				xm = xw - 3
				Vlu2 = self * BmpTb4(iy * ScnHaba2 + xw) - BmpTb4(iy * ScnHaba2 + xm) - BmpTb4(iy * ScnHaba2 + xp) - BmpTb4(ym * ScnHaba2 + xw) - BmpTb4(yp * ScnHaba2 + xw)
				Vlu2 = Vlu2 / wght
				If Vlu2 < 0 Then
					Vlu2 = 0
				ElseIf Vlu2 > 255 Then 
					Vlu2 = 255
				End If
				BmpTb2(iy * ScnHaba2 + xw) = Fix(Vlu2 + 0.5)
				
				xw = mpos + 2
				xp = xw + 3
				xm = xw - 3
				Vlu2 = self * BmpTb4(iy * ScnHaba2 + xw) - BmpTb4(iy * ScnHaba2 + xm) - BmpTb4(iy * ScnHaba2 + xp) - BmpTb4(ym * ScnHaba2 + xw) - BmpTb4(yp * ScnHaba2 + xw)
				Vlu2 = Vlu2 / wght
				If Vlu2 < 0 Then
					Vlu2 = 0
				ElseIf Vlu2 > 255 Then 
					Vlu2 = 255
				End If
				BmpTb2(iy * ScnHaba2 + xw) = Fix(Vlu2 + 0.5)
			Next 
			''       50線ごとに進行状況を表示する
			If iy Mod 50 = 0 Then
				' Every 50 rows, DoEvents lets the UI repaint and Shape1 grows in proportion to
				' the rows done; it is set to full width once the loop ends.
				System.Windows.Forms.Application.DoEvents()
				Shape1.Width = (ShapWdth * iy) / BmpHgt2
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			End If
		Next 
		Shape1.Width = ShapWdth
		
	End Sub
	Private Sub ComSharp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComSharp.Click
		'----Sharpness，かなり強烈な貼り付かない，ﾁﾀﾞｷへん
		'   8近傍をみて自身を鮮鋭化する
		Dim Sfct As Single
		
		On Error GoTo L0
		
		Call subForUndo(KundoFuka)
		If KundoFuka = 1 Then Exit Sub
		ProcTimr = DateAndTime.Timer
		Call subUpdCnt()
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		Dim Wfct As Single
		Wfct = TextShap8.Text
		' Weight = 680/setting. For "2", wght=340 and self=346.8, which the label reports as 2.0%.
		Wfct = 680 / Wfct
		'   Xは0.7から3くらい,　fct=2.8/(Xの設定値))*(8/400)として本来8近傍を4とみて
		'   仮に4近傍で(400/2.8)/4=・・・としてみる
		Call subSharp(Wfct, Sfct)
		Call subPutBits2()
		
		' Elapsed time starts before subUpdCnt, so it includes that call as well as the filter and
		' subPutBits2.
		ProcTimr = DateAndTime.Timer - ProcTimr
		drawP3Print("所要時間(sec)= " & Format(ProcTimr, "0.0"), RGB(32, 32, 32), -1, -1)
		
		LabMssg.Text = "ｼｬｰﾌﾟ化した。" & "self=" & Sfct.ToString("0.0") & " wght=" & Wfct.ToString("0.0") & vbCrLf & "(self-wght)/wght=" & ((Sfct - Wfct) / Wfct * 100).ToString("0.0") & "(%)"
		Me.Cursor = System.Windows.Forms.Cursors.Default
		SagyoChu = 0
		Exit Sub
		
L0: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		LabMssg.Text = "ｴﾗｰ:ｼｬｰﾌﾟ化"
		SagyoChu = 0
		
	End Sub
	''' <summary>
	''' 8-neighbour sharpen: edge neighbours weigh ky=1 and corner neighbours vsnt=0.7, a total of
	''' 6.8. Because self = wght+6.8, flat areas are unchanged and only local contrast is boosted.
	''' Layout, borders, clamping and rounding follow subSharp4.
	''' </summary>
	Private Sub subSharp(ByRef wght As Single, ByRef self As Single)
		'----強めのSharpness
		Dim ky As Single
		Dim Ans2 As Single
		Dim vsnt As Single
		Dim mpos As Integer
		Dim ix, iy As Integer
		Dim yp, ym, xp, xm, xw As Integer
		Dim Vlu2 As Single
		Dim xS As Integer
		xS = ScnHaba2
		'   ScnHabayはバイト単位
		ky = 1
		vsnt = 0.7
		
		Shape1.Width = 0
		self = wght + 6.8
		Ans2 = self
		Call drawP3Print("(Sharp)" & "fc=" & Ans2.ToString("0.0") & " wght=" & wght.ToString("0.0"), RGB(160, 32, 32), -1, -1)
		For iy = 1 To BmpHgt2 - 2
			ym = iy - 1
			yp = iy + 1
			For ix = 1 To BmpWdt2 - 2
				mpos = ix * 3
				xp = mpos + 3
				xm = mpos - 3
				xw = mpos
				Vlu2 = -1 * vsnt * BmpTb4(ym * xS + xm) - ky * BmpTb4(ym * xS + xw) - vsnt * BmpTb4(ym * xS + xp) - ky * BmpTb4(iy * xS + xm) + Ans2 * BmpTb4(iy * xS + xw) - ky * BmpTb4(iy * xS + xp) - vsnt * BmpTb4(yp * xS + xm) - ky * BmpTb4(yp * xS + xw) - vsnt * BmpTb4(yp * xS + xp)
				Vlu2 = Vlu2 / wght
				If Vlu2 < 0 Then
					Vlu2 = 0
				ElseIf Vlu2 > 255 Then 
					Vlu2 = 255
				End If
				BmpTb2(iy * ScnHaba2 + xw) = Fix(Vlu2 + 0.5)
				
				xw = mpos + 1
				xp = xw + 3
				xm = xw - 3
				Vlu2 = -1 * vsnt * BmpTb4(ym * xS + xm) - ky * BmpTb4(ym * xS + xw) - vsnt * BmpTb4(ym * xS + xp) - ky * BmpTb4(iy * xS + xm) + Ans2 * BmpTb4(iy * xS + xw) - ky * BmpTb4(iy * xS + xp) - vsnt * BmpTb4(yp * xS + xm) - ky * BmpTb4(yp * xS + xw) - vsnt * BmpTb4(yp * xS + xp)
				Vlu2 = Vlu2 / wght
				If Vlu2 < 0 Then
					Vlu2 = 0
				ElseIf Vlu2 > 255 Then 
					Vlu2 = 255
				End If
				BmpTb2(iy * ScnHaba2 + xw) = Fix(Vlu2 + 0.5)
				
				xw = mpos + 2
				xp = xw + 3
				xm = xw - 3
				Vlu2 = -1 * vsnt * BmpTb4(ym * xS + xm) - ky * BmpTb4(ym * xS + xw) - vsnt * BmpTb4(ym * xS + xp) - ky * BmpTb4(iy * xS + xm) + Ans2 * BmpTb4(iy * xS + xw) - ky * BmpTb4(iy * xS + xp) - vsnt * BmpTb4(yp * xS + xm) - ky * BmpTb4(yp * xS + xw) - vsnt * BmpTb4(yp * xS + xp)
				Vlu2 = Vlu2 / wght
				If Vlu2 < 0 Then
					Vlu2 = 0
				ElseIf Vlu2 > 255 Then 
					Vlu2 = 255
				End If
				BmpTb2(iy * ScnHaba2 + xw) = Fix(Vlu2 + 0.5)
			Next 
			''       50線ごとに進行状況を表示する
			If iy Mod 50 = 0 Then
				System.Windows.Forms.Application.DoEvents()
				Shape1.Width = (ShapWdth * iy) / BmpHgt2
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			End If
		Next 
		Shape1.Width = ShapWdth
		
	End Sub
	''' <summary>
	''' Toggles the PictCom2 panel. Each time it is shown, TextWmix is reset to 0.25, the panel is
	''' placed just below LabMssg relative to PictCom1, and AfinBmoj is refilled with the four box
	''' corners in clockwise order from top-left.
	''' </summary>
	Private Sub ComSpeCom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComSpeCom.Click
		
		If PictCom2.Visible = False Then
			TextWmix.Text = "0.25"
			PictCom2.Left = PictCom1.Left
			PictCom2.Top = PictCom1.Top + LabMssg.Top + LabMssg.Height + 2
			PictCom2.Visible = True
			PictCom2.BringToFront()
			AfinBmoj(0) = "┌"
			AfinBmoj(1) = "┐"
			AfinBmoj(2) = "┘"
			AfinBmoj(3) = "└"
		Else
			PictCom2.Visible = False
		End If
		
	End Sub
	''' <summary>
	''' Builds an S-curve from TextScurv into TonCrv0 and shows it. It reports the mid slope and
	''' applies the curve through subCrvHose only after a Yes. Text that is not numeric ends in L0.
	''' </summary>
	Private Sub ComScurv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComScurv.Click
		'----S-Curve ﾕｰｻﾞｰに見えないが　splineﾌｫｰﾑに呼ばれまたは自己呼出しする
		Dim Tema As String
		
		On Error GoTo L0
		
		LabMssg.Text = "S-Curv："
		Dim tSC As Single
		tSC = TextScurv.Text
		Call subScurv(tSC, TonCrv0)
		SplineFrm.OptNow = 0
		Call subDspCurv()
		' Mid slope = output rise from input 96 to 160, divided by 64; a value of 1.00 means the
		' middle tones are neither stretched nor compressed.
		Tema = "中央の傾き = " & Format((TonCrv0(160) - TonCrv0(96)) / 64.0, "0.00")
		LabMssg.Text = LabMssg.Text & Tema
		
		If Me.funMsgBox(Tema & vbCrLf & "トーンカーブはOKか？", vbYesNo) = vbNo Then
			LabMssg.Text = LabMssg.Text & vbCrLf & "ｷｬﾝｾﾙした。"
			Exit Sub
		End If
		
		Call subCrvHose() '   LUTにはめ込む hosu=填メル
		Exit Sub
		
L0: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		LabMssg.Text = LabMssg.Text & "ｴﾗｰ"
		
	End Sub
	''' <summary>
	''' Fills argCrv(0..255) with a base-4 logistic curve, rescaled so input 0 maps to 0 and input
	''' 255 maps to 255, then applies an optional gamma. argCrv must have at least 256 elements.
	''' </summary>
	Private Sub subScurv(ByRef syado As Single, ByRef argCrv As Single())
		'----S-Curvをargにいれる，syadoは傾き
		'   8-Sep-2011 Gammaも
		Dim iP As Integer
		Dim gLut(255) As Integer
		Dim gam, LutT As Double
		Dim myu, extm, extp, ans As Double
		gam = TextScurG.Text
		' A gamma outside 0.1..10 falls back to 1. The exponent used is its inverse, so gamma 2
		' turns 0.25 into 0.5 and lightens the curve.
		If gam < 0.1 Or 10 < gam Then gam = 1 '<- Gamma
		gam = 1 / gam
		myu = syado
		If myu < 0.1 Then myu = 0.1
		If myu > 10 Then myu = 10
		extm = -1 * myu
		extp = 1 * myu
		' extm and extp are the logistic values at -myu and +myu. With myu=1, 4^-1 gives 0.8 and
		' 0.2, so LutT=0.6.
		extm = 1 / (1 + 4 ^ -extm) 
		extp = 1 / (1 + 4 ^ -extp) 
		LutT = extp - extm
		For iP = 0 To 255
			' Input level maps to t in -myu..+myu. Subtracting 0.5 and dividing by LutT makes
			' t=-myu land on exactly 0 and t=+myu on exactly 1, whatever the steepness.
			ans = (iP / 255 - 0.5) * 2 * myu
			ans = 1 / (1 + 4 ^ -ans) 
			ans = (ans - 0.5) / LutT
			ans = ans + 0.5
			' Gamma is skipped at ans=0, which keeps 0 at 0.
			If gam <> 1 And ans > 0 Then ans = ans ^ gam
			gLut(iP) = Fix(ans * 255 + 0.5)
			If gLut(iP) < 0 Then gLut(iP) = 0
			If gLut(iP) > 255 Then gLut(iP) = 255
		Next 
		For iP = 0 To 255
			argCrv(iP) = gLut(iP)
		Next 
	End Sub
	''' <summary>
	''' Unsharp mask: Check5 selects subUnShrp2 instead of subUnShrp. Both return the weight and
	''' self factors that the label reports as a percentage.
	''' </summary>
	Private Sub ComUnShrp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComUnShrp.Click
		
		On Error GoTo L0
		
		Call subForUndo(KundoFuka)
		If KundoFuka = 1 Then Exit Sub
		ProcTimr = DateAndTime.Timer
		Call subUpdCnt()
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		Dim Wfct, Sfct As Single
		'   12-AUG-2011
		ProcTimr = DateAndTime.Timer
		If Check5.Checked = False Then
			Call subUnShrp(Wfct, Sfct)
		Else
			'       Rate of i.e 3 ,4, 18, (8+90, 3,6
			Call subUnShrp2(Wfct, Sfct)
		End If
		Call subPutBits2()
		Me.Cursor = System.Windows.Forms.Cursors.Default
		ProcTimr = DateAndTime.Timer - ProcTimr
		drawP3Print("所要時間(sec)= " & Format(ProcTimr, "0.0"), RGB(32, 32, 32), -1, -1)
		
		LabMssg.Text = "ｱﾝｼｬｰﾌﾟﾏｽｸかけた。" & "self=" & Sfct & " wght=" & Wfct & " (wght/self)=" & Format(Wfct / Sfct * 100, "0.0") & "(%)"
		Me.Cursor = System.Windows.Forms.Cursors.Default
		SagyoChu = 0
		Exit Sub
		
L0: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
		LabMssg.Text = "ｴﾗｰ:ｱﾝｼｬｰﾌﾟﾏｽｸ"
		SagyoChu = 0
		
	End Sub
End Class
