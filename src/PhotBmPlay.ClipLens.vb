' Handles the clipping and lens-distortion steps of the photo form. subDspWaku keeps the rectangle
' in ClipPnt inside the bitmap and draws it as an XOR outline on the screen. ComClipGo_Click then
' copies that rectangle out of BmpTb4 into a resized BmpTb2 and refreshes the bitmap and Pict2.
' ComWaiCurv_Click plots the CrvTb curve on Picture3 and sets HyoOn to 1, while ComWaiGrph_Click
' plots a power curve built from WaiRit and Beki and sets HyoOn to 0. ComWaiInv_Click checks those
' inputs, previews the warp grid through subWai_Pre, and then runs subWaiInv1 or subWaiInv2.
Option Strict Off
Option Explicit On
Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form

	'**** （従）サブルーチンPhotBmPlay.FRM（読込画像展開）

	'共通変数

	'クリッピング

	'歪曲補正


	Private Sub subDspWaku()
		'枠表示
		Dim Clppoint(3) As Point
		Dim Color As System.Drawing.Color
		Dim C As Integer
		Dim ClppointT As Point
		Dim ClpHaba, ClpTkSa As Integer

		' Corners are clamped to the bitmap first. ClipPnt(0,*) holds columns and ClipPnt(1,*)
		' holds rows; index 0 is the start and index 1 is the end.
		If ClipPnt(0, 0) < 0 Then ClipPnt(0, 0) = 0
		If ClipPnt(1, 0) < 0 Then ClipPnt(1, 0) = 0
		If ClipPnt(0, 1) > BmpWdt2 - 1 Then ClipPnt(0, 1) = BmpWdt2 - 1
		If ClipPnt(1, 1) > BmpHgt2 - 1 Then ClipPnt(1, 1) = BmpHgt2 - 1

		' Keeps the two edges at least 5 pixels apart, and which edge moves depends on the half
		' the start lies in. With width 100: x0=20, x1=22 moves x1 to 25, while x0=90, x1=92 moves
		' x0 to 87.
		If ClipPnt(0, 0) < BmpWdt2 / 2 Then
			If ClipPnt(0, 1) < ClipPnt(0, 0) + 5 Then ClipPnt(0, 1) = ClipPnt(0, 0) + 5
		Else
			If ClipPnt(0, 0) > ClipPnt(0, 1) - 5 Then ClipPnt(0, 0) = ClipPnt(0, 1) - 5
		End If
		If ClipPnt(1, 0) < BmpHgt2 / 2 Then
			If ClipPnt(1, 1) < ClipPnt(1, 0) + 5 Then ClipPnt(1, 1) = ClipPnt(1, 0) + 5
		Else
			If ClipPnt(1, 0) > ClipPnt(1, 1) - 5 Then ClipPnt(1, 0) = ClipPnt(1, 1) - 5
		End If

		'clppoint()はスクリーン座標（Pict2上座標ではない）なので注意！
		'ClippointのPoint変数へ四隅の座標（スクリーンのもの）を代入する
		'idx0-->左上, idx1-->左下, idx2-->右下, idx3-->右上
		Clppoint(0).X = CInt(ClipPnt(0, 0) / HyojBnbo)
		' Dividing by HyojBnbo turns bitmap pixels into Pict2 pixels, so bitmap x=300 lands at 150
		' when HyojBnbo is 2 and at 600 when it is 0.5.
		Clppoint(0).Y = CInt(ClipPnt(1, 0) / HyojBnbo)
		Clppoint(1).X = CInt(ClipPnt(0, 0) / HyojBnbo)
		Clppoint(1).Y = CInt(ClipPnt(1, 1) / HyojBnbo)
		Clppoint(2).X = CInt(ClipPnt(0, 1) / HyojBnbo)
		Clppoint(2).Y = CInt(ClipPnt(1, 1) / HyojBnbo)
		Clppoint(3).X = CInt(ClipPnt(0, 1) / HyojBnbo)
		Clppoint(3).Y = CInt(ClipPnt(1, 0) / HyojBnbo)
		For C = 0 To 3
			ClppointT = Clppoint(C)
			Clppoint(C) = Pict2.PointToScreen(ClppointT)
		Next C

		' DrawReversibleLine draws in XOR mode, so drawing the same four lines a second time
		' restores what was under them.
		Color = System.Drawing.Color.FromArgb(190, 190, 190)
		System.Windows.Forms.ControlPaint.DrawReversibleLine(Clppoint(0), Clppoint(1), Color)
		System.Windows.Forms.ControlPaint.DrawReversibleLine(Clppoint(1), Clppoint(2), Color)
		System.Windows.Forms.ControlPaint.DrawReversibleLine(Clppoint(2), Clppoint(3), Color)
		System.Windows.Forms.ControlPaint.DrawReversibleLine(Clppoint(3), Clppoint(0), Color)

		' Sizes are inclusive, so x0=10 and x1=109 give a width of 100.
		ClpHaba = ClipPnt(0, 1) - ClipPnt(0, 0) + 1
		ClpTkSa = ClipPnt(1, 1) - ClipPnt(1, 0) + 1

		LabClip.Text = "clip_size= " & ClpHaba & "×" & ClpTkSa

		LabMssg.Text = "(x0,x1)=(" & ClipPnt(0, 0) & "," & ClipPnt(0, 1) & ") w=" & ClpHaba & vbCrLf & "(y0,y1)=(" & ClipPnt(1, 0) & "," & ClipPnt(1, 1) & ") h=" & ClpTkSa


	End Sub

	Private Sub ComClipGo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComClipGo.Click

		'** 枠で囲んだ部分にクリッピング(clip)を行う

		Dim NewBlue As Byte
		Dim NewGren As Byte
		Dim NewRedc As Byte

		Dim ClpHaba, ClpTkSa, ClpxPit, ClpyPit, xPtr4, yPtr4, noClp, clWrt As Integer
		Dim Msgs2 As String

		Dim ClpTkSa2, ClpxPit2, ClpyPit2 As Integer

		On Error GoTo ProcErrClp

		'** 共通サブルーチン

		'HyojBnbo     '表示分母（1は等倍表示,2なら表示は50%,0.5なら２倍)
		'BmpWdt2, BmpHgt2  '現在表示中のデータの幅２、高さ２（bmp2PtrCB, bmp2PtrDG)

		If KClipFlg = 0 Then
			LabMssg.Text = "nop" : Exit Sub
		End If

		ClpHaba = ClipPnt(0, 1) - ClipPnt(0, 0) + 1
		ClpTkSa = ClipPnt(1, 1) - ClipPnt(1, 0) + 1

		drawP3Print("クリッピング基準点", 2105376, -1, -1)
		drawP3Print("x(fr-to)=" & ClipPnt(0, 0) & "-" & ClipPnt(0, 1) & "　y(fr-to)=" & ClipPnt(1, 0) & "-" & ClipPnt(1, 1), 2105376, -1, -1)
		If ClpHaba < 4 Or ClpTkSa < 4 Then
			LabMssg.Text = "範囲が小さ過ぎるのでクリップ不可。(4×4)以上必要。" : Exit Sub
		End If
		If ClpHaba = BmpWdt2 And ClpTkSa = BmpHgt2 Then
			LabMssg.Text = "縦横ともサイズが変わらないので、無処理" : Exit Sub
		End If

		' Undo data is written before any buffer changes. When KundoFuka comes back as 1, the clip
		' stops with the image untouched.
		Call subForUndo(KundoFuka) 'アンドゥファイル書込
		If KundoFuka = 1 Then Exit Sub

		'時間計測開始
		ProcTimr = DateAndTime.Timer

		Call subUpdCnt()

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		' BmpTb2 is sized and indexed with ScnHaba2 as read after subPutB2pre, while BmpTb4 is
		' indexed with the row stride saved here before that call.
		ClpxPit = ClipPnt(0, 0) : ClpyPit = ClipPnt(1, 0)
		ClpxPit2 = ScnHaba2 : ClpTkSa2 = BmpWdt2 : ClpyPit2 = BmpHgt2
		BmpWdt2 = ClpHaba : BmpHgt2 = ClpTkSa
		Call subPutB2pre() 'Bmp2の更新
		' BmpTb2更新
		ReDim BmpTb2(ScnHaba2 * BmpHgt2 - 1)
		' Each pixel is three bytes in B, G, R order. With x0=10, y0=5 and an old stride of 300,
		' target pixel (0,0) reads source offset 5*300+10*3=1530.
		For yPtr4 = 0 To BmpHgt2 - 1
			For xPtr4 = 0 To BmpWdt2 - 1
				clWrt = yPtr4 * ScnHaba2 + xPtr4 * 3
				noClp = (yPtr4 + ClpyPit) * ClpxPit2 + (xPtr4 + ClpxPit) * 3
				NewBlue = BmpTb4(noClp) : NewGren = BmpTb4(noClp + 1) : NewRedc = BmpTb4(noClp + 2)
				BmpTb2(clWrt) = NewBlue
				BmpTb2(clWrt + 1) = NewGren
				BmpTb2(clWrt + 2) = NewRedc
			Next xPtr4
		Next yPtr4

		' The DIB is refreshed only after BmpTb2 is filled, and Pict2 is refreshed after that.
		Call subPutBits2() 'DIBの更新
		Call subDspP2Img() 'picture2を更新

		'表示
		TextSyuk.Text = ClpHaba.ToString : TextSyuk2.Text = ClpTkSa.ToString
		KClipFlg = 0 : Me.Cursor = System.Windows.Forms.Cursors.Default
		Msgs2 = "newSize=(" & ClpHaba & "×" & ClpTkSa & ")"
		drawP3Print("クリッピングした " & Msgs2, 2105376, -1, -1)
		LabMssg.Text = "クリッピングした。" & Msgs2
		Call subComEnab("clip", True) 'コマンド再表示

		Me.Cursor = System.Windows.Forms.Cursors.Default

		SagyoChu = 0 'ビジーフラグオフ
		Exit Sub

		'****************
ProcErrClp:
		' Like the success path, the error path re-enables the clip commands and clears SagyoChu.
		LabMssg.Text = "クリッピングでエラー発生。"
		Call subComEnab("clip", True) 'コマンド再表示


		SagyoChu = 0 'ビジーフラグオフ
	End Sub


	'-----------------
	' 画像歪曲補正(maga)
	'

	Private Sub ComWaiCurv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComWaiCurv.Click
		'-- 歪曲補正カーブ表示
		Dim XS, YS As Short
		Dim ix1 As Integer
		Dim iCnt, JCnt As Integer
		Dim MsgS As String
		On Error GoTo ProcErrCurv
		' The dialog is refused while SagyoChu is 1.
		If SagyoChu = 1 Then
			MsgBox("application busy.") : Exit Sub
		End If
		' The dialog is modal, so CrvTb is read only after it closes.
		Lens2Spline.ShowDialog()
		'** 表示
		HyoOn = 1
		' HyoOn=1 makes subWai_Pre take locWai from CrvTb. KwGrph=0 makes the next
		' ComWaiGrph_Click redraw the axes.
		KwGrph = 0
		Call drawP3Clear() 'Picture3をクリア
		'** スプライン曲線表示
		Call subDspWai() 'カーブ表示
		'** (255-Cnt)はFor文の制約で逆になっている
		ix1 = Fix(((CrvTb(0) - 191.5) / 2) + 0.5) : XS = 130 + CShort(ix1) : YS = 257
		' Each entry becomes an x offset from column 130 of (value-191.5)/2, rounded. A value of
		' 211.5 gives 10, so x=140. Row 257-J puts higher indices higher up.
		For JCnt = 1 To 255
			ix1 = Fix(((CrvTb(JCnt) - 191.5) / 2) + 0.5) : Call drawP3DrwLin(0, 1, XS, YS, CShort(130 + ix1), CShort(257 - JCnt))
			XS = 130 + ix1 : YS = 257 - JCnt
		Next JCnt
		'** 確認表示
		MsgS = ""
		' The message lists entries 0–5 on one line and 250–255 on the next.
		For iCnt = 0 To 5
			MsgS = MsgS & Format(CrvTb(iCnt), "000.0") & " "
		Next iCnt
		MsgS = MsgS & vbCrLf
		For iCnt = 0 To 5
			MsgS = MsgS & Format(CrvTb(iCnt + 250), "000.0") & " "
		Next iCnt
		LabMssg.Text = MsgS
		Exit Sub

ProcErrCurv:
		LabMssg.Text = "単純ｴﾗｰ"
	End Sub

	''' <summary>
	''' Draws the plotting frame shared by both curve views on Picture3: a width-3 line at x=130 for
	''' zero offset, rules every 32 pixels one way and every 16 the other, all spanning coordinates
	''' 2 to 258.
	''' </summary>
	Private Sub subDspWai()

		'** カーブ表示
		Dim JCnt As Integer ' ループカウント

		'** 軸表示
		Call drawP3DrwLin(RGB(128, 224, 224), 3, 130, 2, 130, 258)
		'** Ｘ軸
		For JCnt = 0 To 256 Step 32
			Call drawP3DrwLin(RGB(128, 224, 224), 1, 2, CShort(2 + JCnt), 258, CShort(2 + JCnt))
		Next
		'** Ｙ軸
		For JCnt = 0 To 256 Step 16
			Call drawP3DrwLin(RGB(128, 224, 224), 1, CShort(2 + JCnt), 2, CShort(2 + JCnt), 258)
		Next

	End Sub

	Private Sub ComWaiGrph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComWaiGrph.Click

		'-- カーブグラフ表示

		Dim StipS, HosuSu As Integer
		Dim YS, XS As Short
		Dim LocWai As Double
		Dim wkxScrn, wkyScrn As Single
		Dim wkrMxPw1 As Single ' px0,py0 の半径
		Dim wkrMxPow, wkRrat2, wkLocWai, wkHosei As Double
		Dim BmpWBun, BmpHBun, px0, py0, rrMaxPsn As Single
		Dim warpSui, warpYui As Integer

		On Error GoTo ProcErrCGra
		' Under Option Strict Off the text boxes convert implicitly, and non-numeric text raises
		' an error that goes to ProcErrCGra.
		WaiRit = TextWaiRt.Text : Beki = TextWaiBk.Text
		If Beki < 0.5 Then ' べき乗が一定以下なら処理キャンセル
			LabMssg.Text = "乗数が不適切：処理せず。" : Exit Sub
		End If

		' HyoOn=0 makes subWai_Pre use the power curve instead of CrvTb.
		HyoOn = 0
		' Checks the warp at pixel (1,1). For 200×100 with Beki 2 and WaiRit 0.1: rrMaxPsn=111.8
		' and the radius is 110.46, so the ratio 0.988 squared is 0.976, locWai is 1.0976, ffx is
		' -8.66 and Hosei is 0.911.
		If ColrBytes > 0 Then

			'歪曲の最大歪率とべき乗で定義
			warpSui = BmpWdt2 : warpYui = BmpHgt2
			BmpWBun = warpSui / 2 : BmpHBun = warpYui / 2 '画像中心座標(BmpWBun+0.5,BmpHBun+0.5)
			rrMaxPsn = Math.Sqrt(BmpWBun * BmpWBun + BmpHBun * BmpHBun) '歪曲半径の最大ピクセル数=画像の対角線の半分

			px0 = 1 - BmpWBun '輝度画像中心0,0
			py0 = 1 - BmpHBun ' --> 輝度座標(xScrn,yScrn)
			wkrMxPw1 = Math.Sqrt(px0 * px0 + py0 * py0) 'px0,py0 の半径
			wkrMxPow = (wkrMxPw1 / rrMaxPsn) ^ Beki 'べき乗
			wkRrat2 = WaiRit * wkrMxPow
			wkLocWai = wkRrat2 + 1.0
			wkxScrn = (px0 * wkLocWai) + BmpWBun 'px0,py0 が wkLocWai倍された時の
			wkyScrn = py0 * wkLocWai + BmpHBun ' 輝度座標(xScrn,yScrn を求める。
			wkHosei = 1.0 / wkLocWai

			LabMssg.Text = "歪曲率=" & Format(WaiRit, "0.000") & " 乗数=" & Format(Beki, "0.0") & " ffx,y=" & Format(wkxScrn, "0.0") & "," & Format(wkyScrn, "0.0") & " locWai=" & Format(wkLocWai, "0.000") & " Hosei=" & Format(wkHosei, "0.0000")

		End If

		'** 表示
		Call drawP3Print("KwGrph=" & KwGrph, 0, -1, -1)
		' The axes are drawn once and then skipped until ComWaiCurv_Click resets KwGrph.
		If KwGrph = 0 Then
			Call subDspWai()
			KwGrph = 1
		End If
		'** パワーカーブによる歪曲
		XS = 130 : YS = 257
		' The x offset is WaiRit*(S/255)^Beki*1600, rounded. WaiRit 0.01 with Beki 1 reaches 16 at
		' S=255, so x=146. subWai_Pre reverses this scale when it reads CrvTb, so both plots share
		' one scale.
		For StipS = 1 To 255
			LocWai = (StipS / 255) ^ Beki
			LocWai = WaiRit * LocWai ' パワーカーブ
			HosuSu = Fix(LocWai * 100 * 16 + 0.5)
			Call drawP3DrwLin(0, 1, XS, YS, CShort(130 + HosuSu), CShort(257 - StipS))
			XS = 130 + HosuSu : YS = 257 - StipS
		Next StipS
		Exit Sub

ProcErrCGra:
		LabMssg.Text = "単純ｴﾗｰ"
	End Sub

	Private Sub ComWaiInv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComWaiInv.Click

		'** 歪曲補正メイン（可逆写像）

		On Error GoTo ProcErrWaiInv
		LabMssg.Text = ""

		' A width below 8 is treated as no image loaded.
		If BmpWdt2 < 8 Then
			LabMssg.Text = "画像が読まれていない。" : Exit Sub
		End If

		' Range checks apply only to the power curve. The CrvTb path uses the table as it stands.
		If HyoOn = 0 Then
			WaiRit = TextWaiRt.Text
			If System.Math.Abs(WaiRit) > 1 Then ' 歪曲度が一定の範囲外なら処理キャンセル
				LabMssg.Text = "歪率が不適切：処理せず。" : Exit Sub
			End If
			Beki = TextWaiBk.Text
			If Beki < 0.5 Or 10.0! < Beki Then ' べき乗が一定範囲外なら処理キャンセル
				LabMssg.Text = "乗数が不適切：処理せず。" : Exit Sub
			End If
		End If

		If BmpWdt1 <> BmpWdt2 Then
			If MsgBox("画像ｻｲｽﾞ変更後:ｶﾞｲﾄﾞ格子表示が分かり難くなる．" & vbCrLf & "補正自体は問題ないので、このまま実行しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
				LabMssg.Text = "歪曲補正：キャンセルした。" : Exit Sub
			End If
		End If

		Call drawP1Clear() 'Picture1をクリア
		If HyojBnbo >= 2.0 Then Call subBsyksyo()

		Call subWai_Pre() '歪曲補正前の表示（枠/格子）

		'** 実行するか否か
		Dim str As String = "歪曲補正：実行します。OKか？"
		If funMsgBox(vbCrLf & str, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
			LabMssg.Text = "歪曲補正：中止した。" : Exit Sub
		End If

		' The check box chooses between the two correction routines.
		If CheckWai.CheckState = System.Windows.Forms.CheckState.Checked Then
			Call subWaiInv2()
		Else
			Call subWaiInv1()
		End If

		'** 処理時間計測
		ProcTimr = DateAndTime.Timer - ProcTimr
		' ProcTimr is not set in this handler, so the elapsed time is measured from whatever start
		' value it holds when the routine returns.
		Call drawP3Print("所要時間：" & Format(ProcTimr, "0.0") & "秒", 2105376, -1, -1)
		'** 表示
		TextSyuk.Text = BmpWdt2.ToString : TextSyuk2.Text = BmpHgt2.ToString
		Call drawP3Print("この後,シャープ化する方が良い。(参考)", 2105504, -1, -1)
		Call drawP3Print("デジカメ原画:2dot,50-100％ｱﾝｼｬｰﾌﾟﾏｽｸ", 2105504, -1, -1)
		Call drawP3Print("縮小済み画像:1dot,25- 50％ｱﾝｼｬｰﾌﾟﾏｽｸ", 2105504, -1, -1)
		Exit Sub

ProcErrWaiInv:
		' Appends to the current message so any earlier text stays visible.
		LabMssg.Text = LabMssg.Text & " 歪曲でエラー発生。"
		Me.Cursor = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub subWai_Pre()
		' 歪曲補正前の表示
		'** 歪曲補正前（枠、行)表示
		Dim warpSui, warpYui As Integer ' 画面の大きさ
		Dim warpSui2, warpYui2 As Integer ' 疑似起点を含む画面の大きさ
		Dim Xs1, Ys1 As Single ' 画像中心
		Dim Xs2, Ys2 As Single ' 疑似起点を中心とした画像中心
		Dim Xs3, Ys3 As Single ' 疑似起点/歪曲後の座標
		Dim HosuXS, HosuYS As Single
		Dim rrMaxPsn, rrMaxPsn2, rrHosu As Single ' 歪曲半径の最大画素
		Dim locWai As Double ' 歪曲曲率半径
		Dim HosuIdx As Integer
		Dim IX1, IY1, Xs4, Ys4 As Short
		Dim Line2, ColX, Colm4, Jcnt, LineCnt As Integer
		Dim StxSkp, StySkp As Integer

		Const pichWai As Integer = 24

		'歪曲の最大歪率とべき乗で定義
		warpSui = BmpWdt2 : warpYui = BmpHgt2
		' The centre is (w-1)/2. For 200×100 that is (99.5,49.5) and rrMaxPsn is 110.8, and the
		' corner offset gives rrHosu equal to rrMaxPsn, so in power mode locWai there is WaiRit+1.
		Xs1 = (warpSui - 1) / 2 : Ys1 = (warpYui - 1) / 2 '画像中心(Xs1,Ys1)
		HosuXS = -Xs1 : HosuYS = -Ys1
		rrMaxPsn = Math.Sqrt(Xs1 * Xs1 + Ys1 * Ys1) '歪曲半径の最大ピクセル数
		rrHosu = Math.Sqrt(HosuXS * HosuXS + HosuYS * HosuYS)

		If HyoOn = 0 Then
			locWai = (rrHosu / rrMaxPsn) ^ Beki
			locWai = WaiRit * locWai + 1 ' （歪曲曲率半径)
			LabMssg.Text = "最大歪率とべき乗で定義 locWai=" & Format(locWai, "0.000")
		Else
			' The radius ratio, 0 to 1, maps onto CrvTb indices 0 to 255, clamped.
			' (CrvTb-191.5)/3200+1 then gives the scale factor.
			HosuIdx = CInt(rrHosu / rrMaxPsn * 255.0) ' Hosuは常に0から255の範囲内
			If HosuIdx < 0 Then HosuIdx = 0
			If HosuIdx > 255 Then HosuIdx = 255
			locWai = (CrvTb(HosuIdx) - 191.5) / 2 / 16 / 100 + 1 ' 歪曲曲率半径
			LabMssg.Text = "歪曲カーブを手動で定義 locWai=" & Format(locWai, "0.000")
		End If
		' "locWai" = 歪曲曲率半径(/100)*16
		'疑似起点(px1,py1)と歪曲補正後の最大延長線との交点を求める（原点に一番近い座標）
		' 縦横同比率の場合、少数点座標を四捨五入した整数座標
		Xs3 = (HosuXS / locWai) + Xs1 ' 疑似起点x座標(四捨五入前)
		Ys3 = (HosuYS / locWai) + Ys1 ' 疑似起点y座標( 〃 )
		' Dividing the corner offset by locWai locates the point that lands on the corner, and
		' rounding works away from zero. With WaiRit 0.1 and width 200, Xs3 is
		' -99.5/1.1+99.5=9.05, so Colm4 is 9.
		Colm4 = Fix(Math.Abs(Xs3) + 0.5) * Math.Sign(Xs3)
		Line2 = Fix(Math.Abs(Ys3) + 0.5) * Math.Sign(Ys3)
		' 疑似起点の枠内で最大延長を求める疑似横幅と疑似縦幅を求める　--> warpSui2,warpYui2
		LabMssg.Text = LabMssg.Text & vbCrLf & " 仮想歪曲前原点=(" & Colm4 & "," & Line2 & ")"
		' Only a negative column, which needs locWai below 1, enlarges the grid area by twice the
		' overhang plus 2. With WaiRit -0.1 on 200×100, Colm4=-11 and Line2=-6, giving 224×114.
		If Colm4 < 0.0 Then

			warpSui2 = warpSui - (Colm4 * 2) + 2 ' 原画像と同じ数画素幅を考慮
			warpYui2 = warpYui - (Line2 * 2) + 2 ' 原画像と同じ数画素幅を考慮
		Else
			warpSui2 = warpSui : warpYui2 = warpYui
		End If

		Xs2 = (warpSui2 - 1) / 2 : Ys2 = (warpYui2 - 1) / 2 ' 疑似起点を中心として、(Xs2,Ys2)を求める
		rrMaxPsn2 = Math.Sqrt(Xs2 * Xs2 + Ys2 * Ys2) '歪曲半径の最大ピクセル数

		'歪曲曲線の座標描画
		If BmpHgt2 < BmpWdt2 Then
			' LineCnt is the longer side divided by HyojBnbo and by 24, rounded to Integer. Grid
			' points lie LineCnt*HyojBnbo bitmap pixels apart, so 1200 wide at HyojBnbo 2 gives
			' 25, or every 50 pixels.
			LineCnt = (BmpWdt2 / HyojBnbo / pichWai)
		Else
			LineCnt = (BmpHgt2 / HyojBnbo / pichWai)
		End If

		Jcnt = Fix(warpYui2 / LineCnt / HyojBnbo)
		' StySkp and StxSkp split the leftover space evenly so the lattice sits centred in the
		' enlarged area.
		StySkp = (warpYui2 - (LineCnt * Jcnt * HyojBnbo)) / 2
		Jcnt = Fix(warpSui2 / LineCnt / HyojBnbo)
		StxSkp = (warpSui2 - (LineCnt * Jcnt * HyojBnbo)) / 2

		' The first pass draws rows. Each point's offset from the enlarged centre is scaled by
		' locWai and added to the real centre Xs1,Ys1. The first point of a row only seeds
		' Xs4,Ys4, so no segment joins the previous row.
		For Line2 = StySkp To warpYui2 Step LineCnt * HyojBnbo
			For ColX = StxSkp To warpSui2 Step LineCnt * HyojBnbo
				HosuXS = ColX - Xs2 : HosuYS = Line2 - Ys2 ' 理想中心からの距離を参照している
				rrHosu = Math.Sqrt(HosuXS * HosuXS + HosuYS * HosuYS)
				If HyoOn = 0 Then ' 歪曲半径を求める
					locWai = (rrHosu / rrMaxPsn2) ^ Beki
					locWai = WaiRit * locWai + 1 ' （勾配）
				Else
					HosuIdx = CInt(rrHosu / rrMaxPsn2 * 255.0) ' Hosuは常に0から255の範囲内
					If HosuIdx < 0 Then HosuIdx = 0
					If HosuIdx > 255 Then HosuIdx = 255
					locWai = (CrvTb(HosuIdx) - 191.5) / 2 / 16 / 100 + 1 ' 勾配
				End If
				Xs3 = (HosuXS * locWai) + Xs1 : Ys3 = (HosuYS * locWai) + Ys1
				IX1 = Fix(Xs3 + 0.5) / HyojBnbo
				IY1 = Fix(Ys3 + 0.5) / HyojBnbo ' 歪曲後の座標
				If StxSkp < ColX Then
					Call drawP1DrwLin(RGB(240, 240, 160), Xs4, Ys4, IX1, IY1)
				End If
				Xs4 = IX1 : Ys4 = IY1 ' バッファ
			Next ColX
		Next Line2

		' The second pass draws the columns the same way, again seeding only at the first point.
		For ColX = StxSkp To warpSui2 Step LineCnt * HyojBnbo
			For Line2 = StySkp To warpYui2 Step LineCnt * HyojBnbo
				HosuXS = ColX - Xs2 : HosuYS = Line2 - Ys2 ' 理想中心からの距離を参照している
				rrHosu = Math.Sqrt(HosuXS * HosuXS + HosuYS * HosuYS)
				If HyoOn = 0 Then ' 歪曲半径を求める
					locWai = (rrHosu / rrMaxPsn2) ^ Beki
					locWai = WaiRit * locWai + 1 ' （勾配）
				Else
					HosuIdx = CInt(rrHosu / rrMaxPsn2 * 255.0) ' Hosuは常に0から255の範囲内
					If HosuIdx < 0 Then HosuIdx = 0
					If HosuIdx > 255 Then HosuIdx = 255
					locWai = (CrvTb(HosuIdx) - 191.5) / 2 / 16 / 100 + 1 ' 勾配
				End If

				Xs3 = (HosuXS * locWai) + Xs1 : Ys3 = (HosuYS * locWai) + Ys1
				IX1 = Fix(Xs3 + 0.5) / HyojBnbo
				IY1 = Fix(Ys3 + 0.5) / HyojBnbo ' 歪曲後の座標
				If Line2 <= StySkp Then
				Else
					Call drawP1DrwLin(RGB(240, 240, 160), Xs4, Ys4, IX1, IY1)
				End If
				Xs4 = IX1 : Ys4 = IY1 ' バッファ
			Next Line2
		Next ColX

		'** 格子数
		Call drawP3Print("(参考)歪曲格子線数= " & P1LiCnt, 2105376, -1, -1)
		' Restores the cursor before ComWaiInv_Click asks for confirmation.
		Me.Cursor = System.Windows.Forms.Cursors.Default
	End Sub
End Class
