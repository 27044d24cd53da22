' Saves the edited picture to disk and stretches it along one axis, and also holds a filter that
' nudges a 16-bit working copy of the pixels by one level. Saving checks the folder, file name and
' extension, asks before replacing an existing file, and then writes BMP, TIFF or JPEG from the
' image shown in Pict2. Stretching snapshots the undo state, copies BmpTb2 and its sizes into
' BmpTbx and the working sizes, rebuilds BmpTb2 from that copy with linear blending, and then
' redraws. Shape1 is used as a progress bar throughout, growing from 0 to ShapWdth.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Drawing.Imaging
Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form
	'   PhotBmPlay.frm  (この画面の名前)     変数
	''' <summary>
	''' Sharpens each of the three bytes per pixel with a centre-minus-four-neighbours filter. wght
	''' must not be zero, and self is overwritten with wght+4 for the caller. The outer rows and
	''' columns are skipped because they lack four neighbours.
	''' </summary>
	Private Sub subBoke416(ByRef wght As Integer, ByRef self As Integer, ByRef isiz As Integer, ByRef jsiz As Integer, ByRef inTb() As Byte)
		Dim BboksnW As Integer
		' A checked Check2 limits each change to the levels HistChk accepts, and sorts the changes
		' into the "bok" and "pek" counters. Unchecked, every change is applied and counted as
		' "bok".
		BboksnW = CInt(Check2.CheckState)
		RbokCnt = 0 : GbokCnt = 0 : BbokCnt = 0
		RpekCnt = 0 : GpekCnt = 0 : BpekCnt = 0
		Dim i, j, im1, ip1, i3bij, jm3, jp3, bij As Integer
		Dim bout As Single
		Dim Bidx, Bidx2, bnew, shift As Integer
		Shape1.Width = 0
		self = wght + 4
		For i = 1 To jsiz - 2
			ip1 = i + 1 : im1 = i - 1
			For j = 1 To isiz - 2
				' bij points at the first of the three bytes of pixel (j, i), using ScnHaba2 as
				' the row stride; j runs across isiz columns and i down jsiz rows.
				bij = i * ScnHaba2 + j * 3
				i3bij = j * 3
				jp3 = i3bij + 3
				jm3 = i3bij - 3
				Bidx = inTb(i * ScnHaba2 + i3bij)
				bout = self * Bidx _
				  - inTb(i * ScnHaba2 + jm3) _
				  - inTb(i * ScnHaba2 + jp3) _
				  - inTb(im1 * ScnHaba2 + i3bij) _
				  - inTb(ip1 * ScnHaba2 + i3bij)
				' Example with wght 1 (so self 5), a centre of 100 and neighbours of 90: bout =
				' 500 - 360 = 140, which rounds to 140, so shift = 40 and is clamped below to +1.
				shift = CInt(Fix(bout / wght + 0.5) - Bidx)
				If shift <> 0 Then
					If shift < -1 Then shift = -1
					If 1 < shift Then shift = 1
					' B16Tb2 holds each level times 100 (0 to 25500), so one step changes it by
					' exactly one display level.
					bnew = B16Tb2(bij) + shift * 100
					If bnew < 0 Then bnew = 0
					If 25500 < bnew Then bnew = 25500
					If BboksnW = 0 Then
						B16Tb2(bij) = bnew
						BbokCnt = BbokCnt + 1
					Else
						' Bidx2 is the candidate level rounded back to the 0 to 255 scale. A level
						' HistChk marks 1 takes the change, and otherwise the change is kept only
						' if the old level is marked 2.
						Bidx2 = CInt(Fix((bnew / 100) + 0.5))
						If HistChk(Bidx2, 2) = 1 Then
							B16Tb2(bij) = bnew
							BbokCnt = BbokCnt + 1
						ElseIf HistChk(Bidx, 2) = 2 Then
							B16Tb2(bij) = bnew
							BpekCnt = BpekCnt + 1
						End If
					End If
				End If
				' The same steps repeat for the second byte of the pixel, counted in the G
				' counters and checked against HistChk column 1.
				i3bij = i3bij + 1
				jp3 = i3bij + 3
				jm3 = i3bij - 3
				Bidx = inTb(i * ScnHaba2 + i3bij)
				bout = self * Bidx _
				  - inTb(i * ScnHaba2 + jm3) _
				  - inTb(i * ScnHaba2 + jp3) _
				  - inTb(im1 * ScnHaba2 + i3bij) _
				  - inTb(ip1 * ScnHaba2 + i3bij)
				shift = CInt(Fix((bout / wght) + 0.5) - Bidx)
				If shift <> 0 Then
					If shift < -1 Then shift = -1
					If 1 < shift Then shift = 1
					bnew = B16Tb2(bij + 1) + shift * 100
					If bnew < 0 Then bnew = 0
					If 25500 < bnew Then bnew = 25500
					If BboksnW = 0 Then
						B16Tb2(bij + 1) = bnew
						GbokCnt = GbokCnt + 1
					Else
						Bidx2 = CInt(Fix((bnew / 100) + 0.5))
						If HistChk(Bidx2, 1) = 1 Then
							B16Tb2(bij + 1) = bnew
							GbokCnt = GbokCnt + 1
						ElseIf HistChk(Bidx, 1) = 2 Then
							B16Tb2(bij + 1) = bnew
							GpekCnt = GpekCnt + 1
						End If
					End If
				End If
				' The third byte is counted in the R counters and checked against HistChk column
				' 0.
				i3bij = i3bij + 1
				jp3 = i3bij + 3
				jm3 = i3bij - 3
				Bidx = inTb(i * ScnHaba2 + i3bij)
				bout = self * Bidx _
				  - inTb(i * ScnHaba2 + jm3) _
				  - inTb(i * ScnHaba2 + jp3) _
				  - inTb(im1 * ScnHaba2 + i3bij) _
				  - inTb(ip1 * ScnHaba2 + i3bij)
				shift = CInt(Fix((bout / wght) + 0.5) - Bidx)
				If shift <> 0 Then
					If shift < -1 Then shift = -1
					If 1 < shift Then shift = 1
					bnew = B16Tb2(bij + 2) + shift * 100
					If bnew < 0 Then bnew = 0
					If 25500 < bnew Then bnew = 25500
					If BboksnW = 0 Then
						B16Tb2(bij + 2) = bnew
						RbokCnt = RbokCnt + 1
					Else
						Bidx2 = CInt(Fix((bnew / 100) + 0.5))
						If HistChk(Bidx2, 0) = 1 Then
							B16Tb2(bij + 2) = bnew
							RbokCnt = RbokCnt + 1
						ElseIf HistChk(Bidx, 0) = 2 Then
							B16Tb2(bij + 2) = bnew
							RpekCnt = RpekCnt + 1
						End If
					End If
				End If
			Next j
			' The progress bar is updated only every 50 rows to keep redraw cost low.
			If i Mod 50 = 0 Then
				Shape1.Width = CInt((ShapWdth * i) / jsiz)
			End If
		Next i
		Shape1.Width = ShapWdth
	End Sub
	Private Sub ComSaveImg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComSaveImg.Click
		Dim SaveFnam, SaveExt, pic1fn, AskMssg As String
		If SagyoChu = 1 Then MsgBox("application busy.") : Exit Sub
		If TxtInpDir.Text = "" Or TxtBmpFnam.Text = "" Then
			LabMssg.Text = "ﾌｫﾙﾀﾞとﾌｧｲﾙ名を指定して下さい。" : Exit Sub
		End If
		If BmpWdt2 < 4 Then
			LabMssg.Text = "保存不能：画像がありません。" : Exit Sub
		End If
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		' Example: "photo.v2.JPG" splits into three tokens, giving SaveFnam "photo.v2." and
		' SaveExt "jpg". A name with no dot leaves SaveExt empty, which the check below turns into
		' "bmp".
		Dim dirTok() As String = (Split(TxtBmpFnam.Text, ".", -1, CompareMethod.Text)) : Dim Jmax, j As Integer
		Jmax = UBound(dirTok)
		SaveFnam = "" : SaveExt = "" : LabMssg.Text = ""
		If Jmax < 0 Then
			LabMssg.Text = "ファイル名が不適切。" : Exit Sub
		End If
		If Jmax = 0 Then
			SaveFnam = dirTok(0) & "." 'BMPファイル名の主要部そのとおり
		Else
			For j = 0 To Jmax - 1
				SaveFnam = SaveFnam & dirTok(j) & "." 'dirTok[]はTxtBmpFnamそのとおり
			Next
			SaveExt = dirTok(Jmax) : SaveExt = LCase(SaveExt)
		End If
		'SaveExtの拡張子候補：bmp/tif/jpg
		If IntSett(8) = 1 Then 'ユーザー設定のため
			If SaveExt <> "bmp" And SaveExt <> "tif" Then
				SaveExt = "bmp" : TxtBmpFnam.Text = SaveFnam & SaveExt
				Call funMsgBox("bmp/tif 以外で画像保存するとき、" & vbCrLf & vbCrLf & "bmpになります。", MsgBoxStyle.OkOnly)
			End If
		Else
			If SaveExt <> "bmp" And SaveExt <> "tif" And SaveExt <> "jpg" Then
				SaveExt = "bmp" : TxtBmpFnam.Text = SaveFnam & SaveExt
				Call funMsgBox("bmp/tif/jpg 以外で画像保存するとき、" & vbCrLf & vbCrLf & "bmpになります。", MsgBoxStyle.OkOnly)
			End If
		End If
		SaveFnam = SaveFnam & SaveExt
		Dim SavePath As String = TxtInpDir.Text & "\" & SaveFnam
		If System.IO.File.Exists(SavePath) = True Then
			' With IntSett(2) set, the file about to be overwritten is previewed in Pict3 and its
			' size is shown. An unreadable file leaves bmpMoji empty, so no size line appears.
			If IntSett(2) = 1 Then 'オプション設定において、ファイル名入力窓にて表示しているとき
				Dim bmpMoji As String : bmpMoji = ""
				Call subP3drwBmp(SavePath, bmpMoji)
				If bmpMoji <> "" Then LabMssg.Text = "上の表示は「書込予定ファイル」の画像" & vbCrLf & "ｻｲｽﾞ " & bmpMoji
			End If
			pic1fn = System.IO.Path.GetFileName(Pict1Fnam) '読込ファイル名を取得
			' The comparison ignores case, so the prompt can say the target has the same name as
			' the file that was loaded.
			If LCase(pic1fn) = LCase(SaveFnam) Then
				AskMssg = "画像保存：同名ﾌｧｲﾙあり、置き換えますか？" & vbCrLf & vbCrLf & "（読込時とﾌｧｲﾙ名同じ）"
			Else
				AskMssg = "画像保存：同名ﾌｧｲﾙあり、置き換えますか？" & vbCrLf _
				& "書込ﾌｧｲﾙ名 ： " & SaveFnam & vbCrLf _
				& "（ 読込時 ： " & pic1fn & " ）"
			End If
			If funMsgBox(AskMssg, MsgBoxStyle.YesNo) = vbYes Then
				' The old file is deleted before writing. If the user answers No, nothing is
				' written, but Pict3 is still cleared.
				System.IO.File.Delete(SavePath) : subSaveImg(SaveExt, SavePath)
				LabMssg.Text = LabMssg.Text & "Save(rePlace)した。" & vbCrLf & SavePath : Pict2Fnam = SavePath
				' ReNewCnt and LabUpdCnt are reset only when a save happens, so the count of
				' unsaved updates starts again from the saved file.
				ReNewCnt = 0 : LabUpdCnt.Text = ""
			Else
				LabMssg.Text = "Saveしなかった。"
			End If
			Call drawP3Clear()
		Else
			Call subSaveImg(SaveExt, SavePath) : LabMssg.Text = LabMssg.Text & "Saveした。" & vbCrLf & SavePath : Pict2Fnam = SavePath
			ReNewCnt = 0 : LabUpdCnt.Text = ""
		End If
		TeiSykFlg = 0
		If ButtHyojRef.Enabled = False Then ButtHyojRef.Enabled = True
		Me.Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	Private Sub subP3drwBmp(ByVal argPath As String, ByRef argMoj As String)
		' Any failure while loading or drawing jumps to the end with argMoj still empty, which
		' tells the caller that no preview was made.
		On Error GoTo subP3drwBmp_Error
		argMoj = ""
		Dim bmp1w As Bitmap = New Bitmap(argPath.Replace("\"c, Path.DirectorySeparatorChar))
		Dim wide As Integer = bmp1w.Width
		Dim high As Integer = bmp1w.Height
		Dim gPw, gPh As Integer
		' The longer side is fitted to Pict3 and the other side keeps the aspect ratio. Example:
		' 800×600 in a 200-wide Pict3 is drawn at 200×150.
		If wide >= high Then
			gPw = Pict3.Width
			gPh = CInt((gPw * high) / wide)
		Else
			gPh = Pict3.Height
			gPw = CInt((gPh * wide) / high)
		End If
		Dim rec1w As Rectangle = New Rectangle(0, 0, gPw, gPh)
		Dim gra1w As Graphics = Pict3.CreateGraphics()
		gra1w.DrawImage(bmp1w, rec1w)
		gra1w.Dispose() : bmp1w.Dispose()
		rec1w = Nothing
		argMoj = wide.ToString & "×" & high.ToString
subP3drwBmp_Error:
	End Sub
	Private Sub subSaveImg(ByVal argExt As String, ByVal argPath As String)
		argPath = argPath.Replace("\"c, Path.DirectorySeparatorChar)
		Dim bmpw As Bitmap
		' When IntSett(5) is 1, the image is stamped at 150 dpi in both directions before any
		' format is written.
		If IntSett(5) = 1 Then
			bmpw = Pict2.Image
			Dim vert, hori As Single
			hori = 150 : vert = 150
			bmpw.SetResolution(hori, vert)
		End If
		If argExt = "bmp" Then
			If IntSett(5) = 1 Then
				bmpw.Save(argPath, System.Drawing.Imaging.ImageFormat.Bmp)
			Else
				Pict2.Image.Save(argPath, System.Drawing.Imaging.ImageFormat.Bmp)
				LabMssg.Text = "(Pict2.Image→)"
			End If
		ElseIf argExt = "tif" Then
			Dim codecInfo As System.Drawing.Imaging.ImageCodecInfo = GetEncoderInfo("image/tiff")
			Dim encoderKind As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.ColorDepth
			Dim encoderParams As New System.Drawing.Imaging.EncoderParameters(1)
			' TIFF is always written at 24 bits per pixel through the encoder found by MIME type.
			Dim encoderParam As New System.Drawing.Imaging.EncoderParameter(encoderKind, 24&)
			encoderParams.Param(0) = encoderParam
			If IntSett(5) = 1 Then
				bmpw.Save(argPath, codecInfo, encoderParams)
			Else
				Pict2.Image.Save(argPath, codecInfo, encoderParams)
				LabMssg.Text = "(Pict2.Image→)"
			End If
		ElseIf argExt = "jpg" Then
			Dim qualityPrompt As String : qualityPrompt = "～64：Poor、 65-74：Bad、" & vbCrLf _
			& "75-84：Average、 85-94：Good" & vbCrLf & vbCrLf _
			& "jpg_Quality (1～100) ="
			Dim qualt As Long = CLng(Val(InputBox(qualityPrompt, "JPEG品質", "88")))
			' Val of text that is not a number, or of the empty string a cancelled InputBox
			' returns, gives 0, so any out-of-range answer falls back to quality 88.
			If qualt < 1 Or qualt > 100 Then qualt = 88
			Dim codecInfo As System.Drawing.Imaging.ImageCodecInfo = GetEncoderInfo("image/jpeg")
			Dim encoderKind As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality
			Dim encoderParams As New System.Drawing.Imaging.EncoderParameters(1)
			Dim encoderParam As New System.Drawing.Imaging.EncoderParameter(encoderKind, qualt)
			encoderParams.Param(0) = encoderParam
			If IntSett(5) = 1 Then
				bmpw.Save(argPath, codecInfo, encoderParams)
			Else
				Pict2.Image.Save(argPath, codecInfo, encoderParams)
				LabMssg.Text = "(Pict2.Image→)"
			End If
		End If
	End Sub
	''' <summary>
	''' Searches the installed encoders in order and returns the first whose MIME type matches
	''' exactly, or Nothing if none does.
	''' </summary>
	Private Shared Function GetEncoderInfo(ByVal mimeType As String) As System.Drawing.Imaging.ImageCodecInfo
		Dim j As Integer
		Dim encoders() As ImageCodecInfo
		encoders = ImageCodecInfo.GetImageEncoders()
		j = 0
		Do While j < encoders.Length
			If encoders(j).MimeType = mimeType Then
				Return encoders(j)
			End If
			j = j + 1
		Loop
		Return Nothing
	End Function
	Private Sub ComAGoKdai_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComAGoKdai.Click
		On Error Resume Next
		Dim MsgTxt As String
		Dim xfac, yfac As Single
		If BmpWdt2 < 8 Then LabMssg.Text = "nop" : Exit Sub
		' Under On Error Resume Next, text that fails to convert leaves its factor at 0, which the
		' range check below rejects.
		xfac = CSng(TextKdai_0.Text) : yfac = CSng(TextKdai_1.Text)
		If xfac < 1 Or yfac < 1 Then LabMssg.Text = "拡大率は1.0以上であるべき" : Exit Sub
		If xfac > 2 Or yfac > 2 Then LabMssg.Text = "拡大率は2.0以下であるべき" : Exit Sub
		' Only one axis may be stretched, and by a factor from 1.0 to 2.0. Both factors at 1.0 is
		' refused as having nothing to do.
		If xfac <> 1 And yfac <> 1 Then
			LabMssg.Text = "拡大率を指示するとき、縦か横か一方のみ" : Exit Sub
		End If
		If xfac = 1 And yfac = 1 Then
			LabMssg.Text = "縦横とも1.0の場合、無処理" : Exit Sub
		End If
		If xfac > yfac Then MsgTxt = "横拡大：実行OKか？" Else MsgTxt = "縦拡大：実行OKか？"
		If funMsgBox(vbCrLf & MsgTxt, MsgBoxStyle.YesNo) = vbNo Then
			LabMssg.Text = "縦か横の拡大：中止した。" : Exit Sub
		End If
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		' An undo snapshot is taken first. If subForUndo reports KundoFuka = 1, the stretch is
		' abandoned before any buffer is touched.
		Call subForUndo(KundoFuka)
		If KundoFuka = 1 Then Exit Sub
		ProcTimr = VB.Timer()
		Call subUpdCnt()
		' The current sizes, stride and pixels are copied into the working set, because subGoTrans
		' reads BmpTbx while it replaces BmpTb2 and the 2-suffixed sizes.
		BmpWdtw = BmpWdt2 : BmpHgtw = BmpHgt2 : ScnHabaw = ScnHaba2
		ReDim BmpTbx(ScnHabaw * BmpHgtw - 1)
		BmpTbx = BmpTb2.Clone
		Call subGoTrans(xfac, yfac)
		Shape1.Width = ShapWdth
		Call subPutBits2()
		Call subDspP2Img()
		MsgTxt = "新画像ｻｲｽﾞ=(" & BmpWdt2 & "×" & BmpHgt2 & ")"
		Call drawP3Print("縦か横か拡大 " & MsgTxt _
		, &H202020, -1, -1)
		LabMssg.Text = LabMssg.Text & vbCrLf & MsgTxt
		ProcTimr = VB.Timer() - ProcTimr
		Call drawP3Print("所要時間(sec)= " _
		& VB.Format(ProcTimr, "0.0") _
		, &H202020, -1, -1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		SagyoChu = 0
		' The resize boxes are refreshed with the new pixel size.
		TextSyuk.Text = CStr(BmpWdt2)
		TextSyuk2.Text = CStr(BmpHgt2)
	End Sub
	Private Sub subGoTrans(ByRef argFacX As Single, ByRef argFacY As Single)
		Dim lx, ly, ixt, iyt, c3 As Integer
		Dim srcPos, shift, pix2 As Single
		Dim minshft As Single
		Dim naan2, naan3 As Integer
		minshft = Val(TextWmix.Text) 'データ型に注意
		' Values outside 0.1 to 1.0, and text that is not a number, fall back to 0.1.
		If minshft < 0.1 Or minshft > 1.0 Then minshft = 0.1
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		Shape1.Width = 0
		If argFacX > argFacY Then
			BmpWdt2 = CInt(BmpWdtw * argFacX) : BmpHgt2 = BmpHgtw
			' The new buffer is sized from ScnHaba2 after subPutB2pre runs. Output rows use that
			' stride, while source rows are read with the saved stride ScnHabaw.
			Call subPutB2pre() : ReDim BmpTb2(ScnHaba2 * BmpHgt2 - 1)
			For iyt = 0 To BmpHgt2 - 1
				If iyt Mod 100 = 0 Then
					System.Windows.Forms.Application.DoEvents()
					Shape1.Width = CInt((ShapWdth * iyt) / BmpHgt2)
					Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				End If
				For ixt = 0 To BmpWdt2 - 1
					' Example: factor 1.5 and ixt 5 give srcPos 3.33, so the output is 0.67 of
					' source pixel 3 plus 0.33 of pixel 4.
					srcPos = ixt / argFacX '小数点以下あり
					lx = CInt(Fix(srcPos)) : naan2 = lx + 1 '横2点間の近似
					If lx < 0 Then lx = 0 '実際にはsrcPos >= 0が保証されている
					If lx > BmpWdtw - 1 Then lx = BmpWdtw - 1
					' At the right edge the neighbour is clamped onto the last pixel, so that
					' pixel is blended with itself.
					If naan2 > BmpWdtw - 1 Then naan2 = BmpWdtw - 1
					shift = srcPos - lx '現画素に隣画素の混ぜる率
					' Fractions below minshft copy the lower source pixel unblended. Example: at
					' factor 1.5 with minshft 0.5, the 0.33 fraction is dropped, but the 0.67
					' fraction is kept.
					If shift < minshft Then shift = 0
					For c3 = 0 To 2
						pix2 = (1.0 - shift) * BmpTbx(iyt * ScnHabaw + lx * 3 + c3) _
						+ shift * BmpTbx(iyt * ScnHabaw + naan2 * 3 + c3)
						If pix2 < 0 Then pix2 = 0
						If pix2 > 255 Then pix2 = 255
						BmpTb2(ScnHaba2 * iyt + ixt * 3 + c3) = CByte(Fix(pix2 + 0.5))
					Next c3
				Next ixt
			Next iyt
		ElseIf argFacY > argFacX Then
			BmpWdt2 = BmpWdtw : BmpHgt2 = CInt(BmpHgtw * argFacY)
			Call subPutB2pre() : ReDim BmpTb2(ScnHaba2 * BmpHgt2 - 1)
			' A vertical stretch walks column by column, so the progress bar and DoEvents follow
			' columns here.
			For ixt = 0 To BmpWdt2 - 1
				If ixt Mod 100 = 0 Then
					System.Windows.Forms.Application.DoEvents()
					Shape1.Width = CInt((ShapWdth * ixt) / BmpWdt2)
					Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				End If
				For iyt = 0 To BmpHgt2 - 1
					' Example: factor 2 maps output row 7 to 3.5, which blends half of source row
					' 3 with half of row 4. Output row 6 copies row 3 exactly.
					srcPos = iyt / argFacY : ly = CInt(Fix(srcPos))
					naan3 = ly + 1 '縦2点間の近似
					If ly < 0 Then ly = 0
					If ly > BmpHgtw - 1 Then ly = BmpHgtw - 1
					If naan3 > BmpHgtw - 1 Then naan3 = BmpHgtw - 1
					shift = srcPos - ly
					If shift < minshft Then shift = 0
					For c3 = 0 To 2
						pix2 = (1.0 - shift) * BmpTbx(ScnHabaw * ly + ixt * 3 + c3) _
						+ shift * BmpTbx(ScnHabaw * naan3 + ixt * 3 + c3)
						If pix2 < 0 Then pix2 = 0
						If pix2 > 255 Then pix2 = 255
						BmpTb2(ScnHaba2 * iyt + ixt * 3 + c3) = CByte(Fix(pix2 + 0.5))
					Next c3
				Next iyt
			Next ixt
		Else
			' With equal factors the source pixels are copied back unchanged, and the sizes stay
			' as they were.
			ReDim BmpTb2(ScnHaba2 * BmpHgt2 - 1)
			BmpTb2 = BmpTbx.Clone ' 案外これだと早い!?
		End If
	End Sub
End Class
