' Draws text and lines onto the form's picture boxes, and lightens or darkens pixels of the 24-bit
' buffer PhotStd.BmpTb2 wherever a bit pattern is set. Each text or line is also stored in
' class-level tables (colour, position, content), so a later call can paint it again after the box
' has been overdrawn; for the P3 tables a count of -1 means empty. drawP3DrwLin records lines,
' drawP3Draw replays them, and drawP3Clear forgets both P3 lines and P3 text. subFukas2 renders a
' string into the buffer and calls subMkSukash to threshold it into BytTbl, which subFukashi then
' needs; subFukasOrg uses its own fixed pattern instead.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form
	
	'================================================================
	'================================================================
	'            0ならｹｲ線なし
	'================================================================
	
	Private Sub drawP2Print(ByVal argMoj As String, ByVal argColr As Integer, ByVal argX As Short, ByVal argY As Short)
		'                                    (argColr:白=&HFFFFFF 青=&HFF0000)

		'PictにMoji列を印字する(同一Moji列で印字位置が違うMojiもある)
		'给Pict印字(和同一Moji列，但印字的位置不同的Moji也有)
		
		Dim sRGB_R, sRGB_G As Integer, sRGB_B As Integer
		
		Dim rX, rY As Single
		
		Dim iTx As Integer
		
		Dim Moj() As String
		' Each CRLF-separated piece becomes its own table entry, so a single call can use several
		' slots.
		Moj = Split(argMoj, vbCrLf)
		
		Dim G As Graphics
		Dim F As Font
		Dim B As SolidBrush
		
		Dim FirstTx As Integer
		
		' New text is appended only while fewer than 100 entries are stored. An empty string or a
		' full table leaves FirstTx at 0, so the loop below repaints every stored entry instead of
		' just the new ones.
		If argMoj <> "" And P2TxCnt < 100 Then '<<１:20120202
			FirstTx = P2TxCnt + 1
			' argColr is read as &HBBGGRR: for &HFF0000 this gives sRGB_R=255, sRGB_G=0, sRGB_B=0,
			' and FromArgb below receives (0,0,255), which is blue.
			sRGB_R = argColr \ &H10000 '(&HFF0000)で青(shift right 16)
			sRGB_G = (argColr - sRGB_R * &H10000) \ &H100 '(&HFF00)で0 (shift right 8)
			sRGB_B = (argColr - sRGB_R * &H10000 - sRGB_G * &H100) '(&HFF)で0
			
			For iTx = 0 To UBound(Moj) '1行に複数のﾃｷｽﾄあり得る
				P2TxCnt = P2TxCnt + 1
				
				P2TxtTb(P2TxCnt) = Moj(iTx)
				P2TColr(0, P2TxCnt) = sRGB_B
				P2TColr(1, P2TxCnt) = sRGB_G
				P2TColr(2, P2TxCnt) = sRGB_R
				
				' With X=-1, each piece after the first stored entry is chained 14 px below the
				' previous entry: if entry 3 is at Y=40, entry 4 goes to X=1, Y=54.
				If argX = -1 And 1 <= P2TxCnt Then
					P2TlocX(P2TxCnt) = 1 '-1直後引数の次からFromの位置より下に印字(14dot下の隣行へ印字)
					P2TlocY(P2TxCnt) = P2TlocY(P2TxCnt - 1) + 14 '14dot下に印字準備
				Else
					' An explicit X stacks the pieces of one call 14 px apart from argY. An X of
					' -1 for entry 0 is also stored here unchanged and is resolved when drawing.
					P2TlocX(P2TxCnt) = argX
					P2TlocY(P2TxCnt) = argY + iTx * 14.0 'X座標指定の場合Y座標も指定可能(iTx * 14)
				End If
			Next 
		Else
			FirstTx = 0
		End If
		
		G = Pict2.CreateGraphics
		F = New Font("ＭＳ ゴシック", 10) '文字をPictureBoxに表示

		For iTx = FirstTx To P2TxCnt
			sRGB_B = P2TColr(0, iTx)
			sRGB_G = P2TColr(1, iTx)
			sRGB_R = P2TColr(2, iTx)
			
			' FromArgb(r, g, b) receives the low byte as red and the high byte as blue, matching
			' the &HBBGGRR input.
			B = New SolidBrush(System.Drawing.Color.FromArgb(sRGB_B, sRGB_G, sRGB_R))
			
			' Only entry 0 can hold X=-1, so it is drawn at (1, 0).
			If P2TlocX(iTx) = -1 Then
				rX = 1 '-1が出現した次からFromの位置より下に印字
				rY = iTx * 14.0 '0からMojiline個数倍するとY座標となる
			Else
				rX = P2TlocX(iTx)
				rY = P2TlocY(iTx)
			End If
			G.DrawString(P2TxtTb(iTx), F, B, rX, rY)
			
			B.Dispose()
		Next 
		
		F.Dispose()
		G.Dispose()
	End Sub
	
	''' <summary>
	''' Resetting the counts to -1 makes the next stored line or text land at index 0; old table
	''' contents stay in place but are no longer read, so drawP3Draw draws nothing until new lines
	''' are added.
	''' </summary>
	Private Sub drawP3Clear()
		'\線の本数 Clear
		P3LiCnt = -1
		'印字本数　Clear
		P3TxCnt = -1
		
		'Graphをｶﾗｰ2で\線Clear
		Dim GP3 As Graphics
		KwGrph = 0 'ｹｲ線のあるGraph番号
		GP3 = Pict3.CreateGraphics
		GP3.Clear(Pict3.BackColor)
		
		GP3.Dispose()
	End Sub
	
	Private Sub drawP3Draw()
		'線をPict3にもう一度描く
		
		Dim sRGB_R, sRGB_G As Integer, sRGB_B As Integer
		Dim LinWidth As Integer
		
		Dim LiX1, LiY1 As Single
		Dim LiX2, LiY2 As Single
		
		Dim LinIx As Integer
		
		Dim GP3 As Graphics
		Dim PenP3 As Pen
		
		' Replays every stored line in insertion order, using the colour and width captured by
		' drawP3DrwLin, so Pict3 can be restored after a clear or an overdraw.
		If 0 <= P3LiCnt Then
			GP3 = Pict3.CreateGraphics
			
			For LinIx = 0 To P3LiCnt
				sRGB_B = P3LColr(0, LinIx)
				sRGB_G = P3LColr(1, LinIx)
				sRGB_R = P3LColr(2, LinIx)
				LinWidth = P3LColr(3, LinIx)
				' A stored width of 0 is drawn as 1 pixel.
				If LinWidth = 0 Then LinWidth = 1
				
				LiX1 = P3LinTb(0, LinIx)
				LiY1 = P3LinTb(1, LinIx)
				LiX2 = P3LinTb(2, LinIx)
				LiY2 = P3LinTb(3, LinIx)
				
				PenP3 = New Pen(System.Drawing.Color.FromArgb(sRGB_B, sRGB_G, sRGB_R), LinWidth)
				GP3.DrawLine(PenP3, LiX1, LiY1, LiX2, LiY2)
				
				PenP3.Dispose()
			Next 
			GP3.Dispose()
		End If
	End Sub
	
	Private Sub drawP3DrwLin(ByVal argColr As Integer, ByVal argWdt As Integer, ByVal argX1 As Short, ByVal argY1 As Short, ByVal argX2 As Short, ByVal argY2 As Short)
		
		Dim sRGB_R, sRGB_G As Integer, sRGB_B As Integer
		Dim LinWidth As Integer
		
		Dim GP3 As Graphics
		Dim PenP3 As Pen
		
		LinWidth = argWdt
		If LinWidth = 0 Then LinWidth = 1
		
		sRGB_R = argColr \ &H10000
		sRGB_G = (argColr - sRGB_R * &H10000) \ &H100
		sRGB_B = (argColr - sRGB_R * &H10000 - sRGB_G * &H100)
		' Indices 0 to 2000 can be stored. Lines beyond that are still drawn once below, but
		' drawP3Draw will not restore them.
		If P3LiCnt < 2000 Then 'Line最大本数 2000 本
			P3LiCnt = P3LiCnt + 1
			
			P3LColr(0, P3LiCnt) = sRGB_B
			P3LColr(1, P3LiCnt) = sRGB_G
			P3LColr(2, P3LiCnt) = sRGB_R
			P3LColr(3, P3LiCnt) = LinWidth
			P3LinTb(0, P3LiCnt) = argX1
			P3LinTb(1, P3LiCnt) = argY1
			P3LinTb(2, P3LiCnt) = argX2
			P3LinTb(3, P3LiCnt) = argY2
		End If
		
		PenP3 = New Pen(System.Drawing.Color.FromArgb(sRGB_B, sRGB_G, sRGB_R), LinWidth)
		GP3 = Pict3.CreateGraphics
		GP3.DrawLine(PenP3, argX1, argY1, argX2, argY2)
		
		GP3.Dispose()
		PenP3.Dispose()
	End Sub
	
	Private Sub drawP3Print(ByVal argMoj As String, ByVal argColr As Integer, ByVal argX As Short, ByVal argY As Short)
		
		'P3TlocX(),P3TlocY()配列については P2TlocX(),P2TlocY()も参照せよ。
		'argY:が0 は 行数*13 で印字して'引数argY:は無視される
		'　　:が1以上なら argY は[行数*13]のｵﾌｾｯﾄ加算
		'argX:が-1は Ｘ座標=1 で 前行の y の +13 で印字，'引数argX:がそれ以外はＸ座標に無修正
		
		'colr:白=&HFFFFFF 青=&HFF0000
		
		'PictureBox3に文字列argMojを印字する
		'Pict3に給字符串argMoj
		
		Dim sRGB_R, sRGB_G As Integer, sRGB_B As Integer
		
		Dim rX!, rY!
		
		Dim iTx As Integer
		
		Dim Moj() As String
		Moj = Split(argMoj, vbCrLf)
		
		Dim G As Graphics
		Dim F As Font
		Dim B As SolidBrush
		
		Dim FirstTx As Integer
		
		' With 20 or more entries stored, a print more than 5 s after ProcTim2 wipes Pict3 first.
		' Example: the 20th text at t=100 sets ProcTim2=100, and a print at t=106 clears, then
		' stores its text at index 0.
		If 19 <= P3TxCnt Then
			If VB.Timer - ProcTim2 > 5 Then drawP3Clear() '<<< 20121012_5秒ごとにP3初期化
		End If
		
		If argMoj <> "" And P3TxCnt < 100 Then '<<１:20120202
			FirstTx = P3TxCnt + 1
			sRGB_R = argColr \ &H10000 '(&HFF0000)で青(shift right 16)
			sRGB_G = (argColr - sRGB_R * &H10000) \ &H100 '(&HFF00)で0 (shift right 8)
			sRGB_B = (argColr - sRGB_R * &H10000 - sRGB_G * &H100) '(&HFF)で0
			
			For iTx = 0 To UBound(Moj) '1行に複数のﾃｷｽﾄあり得る
				P3TxCnt = P3TxCnt + 1
				
				P3TxtTb(P3TxCnt) = Moj(iTx)
				P3TColr(0, P3TxCnt) = sRGB_B
				P3TColr(1, P3TxCnt) = sRGB_G
				P3TColr(2, P3TxCnt) = sRGB_R
				' X=-1 puts the piece at X=1 and 13 px below the previous entry, or at Y=0 when it
				' is the first entry; argY is ignored here.
				If argX = -1 Then
					P3TlocX(P3TxCnt) = 1 '-1直後引数の次からFromの位置より下に印字(13dot下の隣行へ印字)
					If 1 <= P3TxCnt Then
						P3TlocY(P3TxCnt) = P3TlocY(P3TxCnt - 1) + 13 '13dot下に印字準備
					Else
						P3TlocY(P3TxCnt) = 0
					End If
				Else
					P3TlocX(P3TxCnt) = argX
					' Otherwise the pieces of one call are stacked 13 px apart from argY: "a" &
					' vbCrLf & "b" at argY=20 lands at Y=20 and Y=33.
					P3TlocY(P3TxCnt) = argY + iTx * 13.0 'X座標指定の場合Y座標も指定可能(iTx * 13)
				End If
			Next 
		Else
			FirstTx = 0
		End If
		
		G = Pict3.CreateGraphics
		F = New Font("ＭＳ ゴシック", 10) '文字をPictureBoxに表示
		
		' Unlike drawP2Print, X=-1 was already resolved when the entry was stored, so the stored
		' coordinates are used directly.
		For iTx = FirstTx To P3TxCnt
			sRGB_B = P3TColr(0, iTx)
			sRGB_G = P3TColr(1, iTx)
			sRGB_R = P3TColr(2, iTx)
			
			B = New SolidBrush(System.Drawing.Color.FromArgb(sRGB_B, sRGB_G, sRGB_R))
			
			rX = P3TlocX(iTx)
			rY = P3TlocY(iTx)
			G.DrawString(P3TxtTb(iTx), F, B, rX, rY)
			
			B.Dispose()
		Next 
		
		F.Dispose()
		G.Dispose()
		
		' ProcTim2 only advances while at most 20 entries are stored, so it holds the time of the
		' last print before the table grew past that size.
		If P3TxCnt <= 19 Then ProcTim2 = VB.Timer '印字を開始した時刻' <<< 20121012
		
	End Sub
	
	''' <summary>
	''' Adds argAtai to each colour byte of the pixels covered by the set cells of a fixed 35-column
	''' by 21-row bit table, scaled to about 10×10 px per cell and placed from about pixel
	''' (100,100); the buffer is then passed to subPutBits2.
	''' </summary>
	Sub subFukasOrg(ByVal argAtai As Integer)
		Dim Tbl(,) As Byte
		Dim i As String
		Dim J As String
		Dim kI As String
		Dim Li As String
		Dim Mi As String
		Dim Ni As String
		Dim Oi As String
		Dim Pi As String
		Dim Qi As String
		Dim Ri As String
		Dim Si As String
		Dim Ti As String
		Dim ui As String
		Dim vi As String
		Dim Wi As String
		Dim Xi As String
		Dim Yi As String
		Dim Zi As String
		Dim Ai As String
		Dim Bi As String
		Dim CAi As String
		Dim ix, iy As Integer
		Dim gN As Integer
		Dim hN As Integer
		Dim Irol As Integer, Igrn As Integer, Ibue As Integer
		
		' Buffers shorter than 6 rows are left untouched.
		If PhotStd.BmpHgt2 < 6 Then Exit Sub
		
		ReDim Tbl(34, 20)
		i = "01111111111000010001000000001001000"
		J = "01000010000011111111111000010010000"
		kI = "01000100000000010101000000100111111"
		Li = "01011111110001111111100001100101000"
		Mi = "01010000010000010100000010101001000"
		Ni = "01011111110011111111111000110001111"
		Oi = "01010000010001000000000000100001000"
		Pi = "01011111110000111111110000100001000"
		Qi = "01000010000000100000010000100001111"
		Ri = "10001010100000111111110000100001000"
		Si = "10010010010000100000010000100001000"
		Ti = "10100010001000111111110000100001000"
		ui = "00000000000000000000000000000000000"
		vi = "10000100010000100001000010100000101"
		Wi = "10000100011000100001000010100001001"
		Xi = "10000100010100100010100010100010001"
		Yi = "10000100010100100010100010100100001"
		Zi = "11111100010010100100010010101100001"
		Ai = "10000100010010100111110010110010001"
		Bi = "10000100010001101000001010100001001"
		CAi = "10000101010000101000001010100000101"
		'================================================================================
		For ix = 0 To 34
			' With Option Strict Off, each "0" or "1" character converts to a Byte. The table is
			' indexed (column, row), so each string is one row.
			Tbl(ix, 0) = Mid(i, ix + 1, 1)
			Tbl(ix, 1) = Mid(J, ix + 1, 1)
			Tbl(ix, 2) = Mid(kI, ix + 1, 1)
			Tbl(ix, 3) = Mid(Li, ix + 1, 1)
			Tbl(ix, 4) = Mid(Mi, ix + 1, 1)
			Tbl(ix, 5) = Mid(Ni, ix + 1, 1)
			Tbl(ix, 6) = Mid(Oi, ix + 1, 1)
			Tbl(ix, 7) = Mid(Pi, ix + 1, 1)
			Tbl(ix, 8) = Mid(Qi, ix + 1, 1)
			Tbl(ix, 9) = Mid(Ri, ix + 1, 1)
			Tbl(ix, 10) = Mid(Si, ix + 1, 1)
			Tbl(ix, 11) = Mid(Ti, ix + 1, 1)
			Tbl(ix, 12) = Mid(ui, ix + 1, 1)
			Tbl(ix, 13) = Mid(vi, ix + 1, 1)
			Tbl(ix, 14) = Mid(Wi, ix + 1, 1)
			Tbl(ix, 15) = Mid(Xi, ix + 1, 1)
			Tbl(ix, 16) = Mid(Yi, ix + 1, 1)
			Tbl(ix, 17) = Mid(Zi, ix + 1, 1)
			Tbl(ix, 18) = Mid(Ai, ix + 1, 1)
			Tbl(ix, 19) = Mid(Bi, ix + 1, 1)
			Tbl(ix, 20) = Mid(CAi, ix + 1, 1)
		Next 
		'================================================================================
		For iy = 0 To PhotStd.BmpHgt2 - 1
			' CInt rounds halves to even: iy=123 gives 2.3, so row 2, and iy=95 gives -0.5, so row
			' 0, which makes cell row 0 start at pixel 95.
			gN = CInt((iy - 100) / 10)
			If (0 <= gN And gN <= 20) Then
				For ix = 0 To PhotStd.BmpWdt2 - 1
					hN = CInt((ix - 100) / 10)
					If (0 <= hN And hN <= 34) Then
						If Tbl(hN, gN) = 1 Then
							' A pixel takes 3 bytes in blue, green, red order, starting at
							' row*ScnHaba2 + ix*3.
							Irol = PhotStd.BmpTb2(iy * PhotStd.ScnHaba2 + ix * 3 + 2) + argAtai
							Igrn = PhotStd.BmpTb2(iy * PhotStd.ScnHaba2 + ix * 3 + 1) + argAtai
							Ibue = PhotStd.BmpTb2(iy * PhotStd.ScnHaba2 + ix * 3 + 0) + argAtai
							' Each channel is checked separately. With argAtai=10, a red of 250
							' would become 260, so red stays 250 while green and blue still
							' change.
							If 0 <= Irol And Irol <= 255 Then PhotStd.BmpTb2(iy * PhotStd.ScnHaba2 + ix * 3 + 2) = CByte(Irol)
							If 0 <= Igrn And Igrn <= 255 Then PhotStd.BmpTb2(iy * PhotStd.ScnHaba2 + ix * 3 + 1) = CByte(Igrn)
							If 0 <= Ibue And Ibue <= 255 Then PhotStd.BmpTb2(iy * PhotStd.ScnHaba2 + ix * 3 + 0) = CByte(Ibue)
						End If
					End If
				Next 
			End If
		Next 
		'================================================================================
		subPutBits2()
	End Sub
	
	''' <summary>
	''' Same brightness change as subFukasOrg, but the pattern comes from BytTbl and each cell
	''' covers argBai pixels per side from the origin. For example, argBai=3 maps iy=10 to 3.33, so
	''' row 3.
	''' </summary>
	Sub subFukashi(ByVal argAtai As Integer, ByVal argBai As Integer)
		
		Dim gN As Integer
		Dim hN As Integer
		Dim iy As Integer
		Dim ix As Integer
		Dim Irol As Integer, Igrn As Integer, Ibue As Integer
		
		If PhotStd.BmpHgt2 < 6 Then Exit Sub
		
		For iy = 0 To PhotStd.BmpHgt2 - 1
			gN = CInt(iy / argBai)
			' These row and column limits match the 0–40 and 0–400 range that subMkSukash fills.
			If (0 <= gN And gN <= 40) Then
				For ix = 0 To PhotStd.BmpWdt2 - 1
					hN = CInt(ix / argBai)
					If (0 <= hN And hN <= 400) Then
						If BytTbl(hN, gN) = 1 Then
							Irol = PhotStd.BmpTb2(iy * PhotStd.ScnHaba2 + ix * 3 + 2) + argAtai
							Igrn = PhotStd.BmpTb2(iy * PhotStd.ScnHaba2 + ix * 3 + 1) + argAtai
							Ibue = PhotStd.BmpTb2(iy * PhotStd.ScnHaba2 + ix * 3 + 0) + argAtai
							If 0 <= Irol And Irol <= 255 Then PhotStd.BmpTb2(iy * PhotStd.ScnHaba2 + ix * 3 + 2) = CByte(Irol)
							If 0 <= Igrn And Igrn <= 255 Then PhotStd.BmpTb2(iy * PhotStd.ScnHaba2 + ix * 3 + 1) = CByte(Igrn)
							If 0 <= Ibue And Ibue <= 255 Then PhotStd.BmpTb2(iy * PhotStd.ScnHaba2 + ix * 3 + 0) = CByte(Ibue)
						End If
					End If
				Next 
			End If
		Next 
		subPutBits2()
	End Sub
	
	Sub subFukas2(ByVal argMj As String)
		
		Dim iHaba, iTakasa As Integer
		Dim BmpTmp As Bitmap
		
		Dim G As System.Drawing.Graphics
		Dim F As System.Drawing.Font
		Dim B As System.Drawing.SolidBrush
		Dim Brec As System.Drawing.Rectangle
		Dim BmpD As Imaging.BitmapData
		Dim iStride, iPos As Integer
		Dim hBtmp As IntPtr
		
		' Draws argMj in black, 12 pt, on a light grey 400×40 bitmap, shows it in Pict2, and
		' replaces PhotStd.BmpTb2 and its dimensions with that bitmap's pixels.
		iHaba = 400
		iTakasa = 40
		BmpTmp = New Bitmap(iHaba, iTakasa, Imaging.PixelFormat.Format24bppRgb)
		
		G = Graphics.FromImage(BmpTmp)
		F = New Font("ＭＳ ゴシック", 12)
		B = New SolidBrush(Color.Black)
		
		' The grey value of 240 lies above the 200 threshold in subMkSukash, so the background is
		' classed 0 and dark glyph pixels are classed 1.
		G.Clear(System.Drawing.Color.FromArgb(240, 240, 240))
		G.DrawString(argMj, F, B, 3, 4)
		Pict2.Image = (BmpTmp)
		
		B.Dispose()
		F.Dispose()
		G.Dispose()
		
		'イメージを作り、画像を取得する処理
		Brec = New Rectangle(0, 0, BmpTmp.Width, BmpTmp.Height)
		BmpD = BmpTmp.LockBits(Brec, Imaging.ImageLockMode.ReadWrite, BmpTmp.PixelFormat)
		hBtmp = BmpD.Scan0 '「２」のﾊﾝﾄﾞﾙ, ｽﾄﾗｲﾄﾞ幅, 「２」のﾃﾞｰﾀ数(byte 単位),
		iStride = BmpD.Stride '幅 400*3=1200 byte ぐらい
		' 400 px × 3 bytes = 1200, already a multiple of 4, so the stride is expected to be 1200
		' and the copy is 1200×40 = 48000 bytes.
		iPos = iStride * iTakasa 'ｽﾄﾗｲﾄﾞ*高さ byte
		' The previous buffer contents are discarded. Any caller relying on the earlier image in
		' BmpTb2 loses it here.
		ReDim PhotStd.BmpTb2(iPos - 1)
		System.Runtime.InteropServices.Marshal.Copy(hBtmp, PhotStd.BmpTb2, 0, iPos) '｢２」の内容を"BmpTb2"ﾃｰﾌﾞﾙに転送
		BmpTmp.UnlockBits(BmpD) ' ---Bitmapのｱｸｾｽ終了
		
		Pict2.Width = iHaba
		Pict2.Height = iTakasa
		Pict2.Image = BmpTmp
		PhotStd.BmpWdt2 = iHaba
		PhotStd.BmpHgt2 = iTakasa
		' The stride must be set together with the width and height, because every index into
		' BmpTb2 uses it as the row length.
		PhotStd.ScnHaba2 = iStride '<<< 20130421
		subMkSukash()
	End Sub
	
	''' <summary>
	''' Turns the current BmpTb2 into the 0/1 pattern BytTbl that subFukashi reads, judging each
	''' pixel by its red byte only.
	''' </summary>
	Private Sub subMkSukash()
		'すかしCHARﾃｰﾌﾞﾙを作る
		Dim ix, iy As Integer
		For iy = 0 To PhotStd.BmpHgt2 - 1
			For ix = 0 To PhotStd.BmpWdt2 - 1
				If ix <= 400 And iy <= 40 Then
					' A red value below 200 marks the pixel as 1, so dark and anti-aliased glyph
					' edges count and the 240 background does not.
					If PhotStd.BmpTb2(iy * PhotStd.ScnHaba2 + ix * 3 + 2) < 200 Then
						BytTbl(ix, iy) = 1
					Else
						BytTbl(ix, iy) = 0
					End If
				End If
			Next 
		Next 
		
		' FukasMrk is set to 1 once BytTbl has been built.
		FukasMrk = 1
		LabMssg.Text = LabMssg.Text & " (すかしMark作った)"
	End Sub
End Class
