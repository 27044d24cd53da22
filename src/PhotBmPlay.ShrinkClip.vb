' Shrinks the working bitmap held in the form's byte buffers and manages a clipping frame over it.
' Two shrink paths read source pixels from BmpTb4 (3 bytes per pixel, rows ScnHaba4 bytes apart)
' and write a smaller image into BmpTb2. One is a fast nearest-pixel pick driven by the display
' denominator; the other is an area-weighted average driven by the width typed into TextSyuk. Each
' path records undo state with subForUndo and sets BmpWdt2/BmpHgt2 before calling subPutB2pre,
' then passes the result to subPutBits2. Two further routines resample 1-based two-dimensional
' byte planes, and the clip handlers keep two corners in ClipPnt and show, hide or nudge the frame
' while KClipFlg is 1.
Option Strict Off
Option Explicit On

#Const DEBUG = True

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Outlines the quadrilateral whose corners are AfinPnt columns 0 to 3 (row 0 is x, row 1 is
	''' y), joining 0-1-2-3 and back to 0 in light gray. Each coordinate is divided by HyojBnbo so
	''' the outline matches picture 1 at its current display scale: a corner at x=900 with
	''' HyojBnbo=3 is drawn at 300.
	''' </summary>
	Private Sub subDsp4kakP1()
        Call drawP1DrwLin(RGB(224, 224, 224), CShort(AfinPnt(0, 0) / HyojBnbo), CShort(AfinPnt(1, 0) / HyojBnbo), CShort(AfinPnt(0, 1) / HyojBnbo), CShort(AfinPnt(1, 1) / HyojBnbo))
        Call drawP1DrwLin(RGB(224, 224, 224), CShort(AfinPnt(0, 1) / HyojBnbo), CShort(AfinPnt(1, 1) / HyojBnbo), CShort(AfinPnt(0, 2) / HyojBnbo), CShort(AfinPnt(1, 2) / HyojBnbo))
        Call drawP1DrwLin(RGB(224, 224, 224), CShort(AfinPnt(0, 2) / HyojBnbo), CShort(AfinPnt(1, 2) / HyojBnbo), CShort(AfinPnt(0, 3) / HyojBnbo), CShort(AfinPnt(1, 3) / HyojBnbo))
        Call drawP1DrwLin(RGB(224, 224, 224), CShort(AfinPnt(0, 3) / HyojBnbo), CShort(AfinPnt(1, 3) / HyojBnbo), CShort(AfinPnt(0, 0) / HyojBnbo), CShort(AfinPnt(1, 0) / HyojBnbo))
	End Sub
	Private Sub ButtTeiSyk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtTeiSyk.Click

		' Under 8 pixels wide there is nothing worth shrinking; this also covers a width of 0,
		' when no image is loaded.
		If BmpWdt2 < 8 Then 'BmpWdt2>=8
			LabMssg.Text = "簡易縮小:nop"
			Exit Sub
		End If
		' The shrink factor is the display denominator itself, so values under 1.2 are refused; at
		' 1.0 the image would only be copied.
		If HyojBnbo < 1.2 Then
			LabMssg.Text = "表示分母に従って簡易縮小するが、" & vbCrLf & "表示分母=1.0 のとき無処理。"
			Exit Sub
		End If
		' ReNewCnt above zero means corrections have been applied. Because the nearest-pixel
		' shrink is low quality, the user may cancel here and save first.
		If ReNewCnt > 0 Then
            If MsgBox("画像は補正されています。" & vbCrLf & "［簡易縮小］は低画質の為、先に保存する事をお薦めします。" & vbCrLf & vbCrLf & "保存せず、このまま［簡易縮小］を実行しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
				LabMssg.Text = "（簡易縮小）Cancelした。"
				Exit Sub
			End If
		End If

		' The message is cleared so that subBsyk2's refusal can be detected by its exact text; the
		' two strings must stay identical.
		LabMssg.Text = ""
		Call subBsyk2()
		If LabMssg.Text = "簡易縮小の対象外" Then '禁じ手だが
			Exit Sub
		End If
		' After the shrink, the image is shown at 1:1. The denominator resets to 1, the scale list
		' is hidden, and picture 1 takes picture 2's size and image. TeiSykFlg records that the
		' quick shrink was done.
		ListBox3.SelectedIndex = 0
		ListBox3.Visible = False
		TextHyoj.Text = "1/1"
		HyojBnbo = 1
		ButtHyojRef.Enabled = False
		Pict1.SizeMode = PictureBoxSizeMode.StretchImage
		Pict1.Height = Pict2.Height
		Pict1.Width = Pict2.Width
		Pict1.Image = Pict2.Image
		TeiSykFlg = 1
		LabMssg.Text = "簡易縮小した。その後は縮小表示:不可。" & vbCrLf & "（簡易縮小：画像ﾃﾞｰﾀをﾒﾓﾘｰ上で縮小する）"
		Call drawP3Print("---簡易縮小---", 2105504, -1, -1)
		Call drawP3Print("(歪曲,あおり)補正：短時間トライ可能", 2105504, -1, -1)
	End Sub
	Private Sub subBsyk2()
		'簡易縮小
		Dim WrtBnbo As Single
		' WrtBnbo is the shrink factor; the new size is the source size divided by it and
		' truncated, so 1000x750 with 2.5 gives 400x300.
		WrtBnbo = HyojBnbo
		If WrtBnbo = 1 Then
			LabMssg.Text = "簡易縮小の対象外"
			Exit Sub
		End If

		' Undo state is taken before the sizes and buffers are replaced.
		Call subForUndo(KundoFuka)
		BmpWdt2 = Fix(BmpWdt4 / WrtBnbo)
		BmpHgt2 = Fix(BmpHgt4 / WrtBnbo)
		Pict2.SizeMode = PictureBoxSizeMode.StretchImage
        Pict2.Width = BmpWdt2
        Pict2.Height = BmpHgt2
		' BmpWdt2/BmpHgt2 are set before this call, and ScnHaba2 is read right after it as the
		' output row stride.
		Call subPutB2pre()

		Dim I As Integer, J As Integer
		Dim P1xOfstNxt As Integer
		ReDim BmpTb2(ScnHaba2 * BmpHgt2 - 1)
		For J = 0 To BmpHgt2 - 1
			For I = 0 To BmpWdt2 - 1
				' Nearest-pixel pick: output (I,J) reads source column CInt(I*WrtBnbo) and row
				' CInt(J*WrtBnbo), 3 bytes per pixel. CInt rounds halves to even, so with 2.5 the
				' columns for I=0,1,2,3 are 0,2,5,8.
				P1xOfstNxt = CInt(J * WrtBnbo) * ScnHaba4 + CInt(I * WrtBnbo) * 3
				BmpTb2(J * ScnHaba2 + I * 3) = BmpTb4(P1xOfstNxt)
				BmpTb2(J * ScnHaba2 + I * 3 + 1) = BmpTb4(P1xOfstNxt + 1)
				BmpTb2(J * ScnHaba2 + I * 3 + 2) = BmpTb4(P1xOfstNxt + 2)
			Next 
		Next 

		Call subPutBits2()
		' The shrunk image becomes the new baseline. The buffer 1 size fields match buffer 2,
		' BmpTb0 receives BmpTb2 through VB6.CopyArray, and the size boxes show the new
		' dimensions.
		ScnHaba1 = ScnHaba2 : BmpWdt1 = BmpWdt2 : BmpHgt1 = BmpHgt2
		ReDim BmpTb0(ScnHaba2 * BmpHgt2 - 1)
		BmpTb0 = VB6.CopyArray(BmpTb2)
		TextSyuk.Text = CStr(BmpWdt2)
		TextSyuk2.Text = CStr(BmpHgt2)
		LabMssg.Text = "(Wdt,Hgt)=" & CStr(BmpWdt2) & "," & CStr(BmpHgt2) & " ScnHaba2=" & CStr(ScnHaba2)
		LabMssg.Text = LabMssg.Text & vbCrLf & "縮小率：1/" & CStr(WrtBnbo)
		SagyoChu = 0
	End Sub
	Private Sub ComBsykBmp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComBsykBmp.Click
		On Error GoTo LabErr1

		If BmpWdt2 = 0 Then
			LabMssg.Text = "nop"
			Exit Sub
		End If
		Dim IsikSyukNew As Integer 'Bmp幅新寸法
		Dim JsikSyukNew As Integer '高さ新寸法
		' A non-numeric entry makes CInt throw and lands in LabErr1. The requested width must be
		' at least 4 and strictly below the current width, so only shrinking is accepted.
		IsikSyukNew = CInt(TextSyuk.Text)
		If IsikSyukNew < 4 Or BmpWdt2 <= IsikSyukNew Then
			LabMssg.Text = "縮小後のﾋﾟｸｾﾙ値が不適当。"
			Exit Sub
		End If
		' With setting 6 on, the user confirms the resulting size first. Height follows the width
		' ratio, so 800x600 with 300 typed gives a ratio of 0.375, that is 300x225 at 37.5%.
		If IntSett(6) = 1 Then
			Dim RedRitu As Double '縮小率
			Dim MsgTxt As String

			RedRitu = IsikSyukNew / BmpWdt2
			IsikSyukNew = Fix(BmpWdt2 * RedRitu + 0.5)
			JsikSyukNew = Fix(BmpHgt2 * RedRitu + 0.5)
			RedRitu = RedRitu * 100 '%表示用
			MsgTxt = "縮小後(W.H) ：（" + IsikSyukNew.ToString + "×" + JsikSyukNew.ToString() + "） " + Format(RedRitu, "0.0") + "％、OKか？"

			If funMsgBox("" & vbCrLf & MsgTxt, vbYesNo) = MsgBoxResult.No Then
				LabMssg.Text = "縮小をｷｬﾝｾﾙした。"
				Exit Sub
			End If
		End If
		Call subBsykNew()
		Exit Sub
LabErr1: 
		LabMssg.Text = "単純ｴﾗｰ"
	End Sub
	Private Sub subBsykNew()
		'縮小:多点平均法
		On Error GoTo LabErr1

		Dim KeisuW(21) As Double 'ウェイト
		Dim XgetTb(21) As Double 'ピクセル分割値
		Dim RxSum As Double, RySum As Double, RzSum As Double, RrSum As Double
		Dim I As Integer, J As Integer, N As Integer, Ir As Integer
		Dim IgetSta As Integer, IgetEnd As Integer
		Dim YgetSta As Integer, YgetEnd As Integer
		Dim Icopy As Integer
		Dim Again As Integer, Again2 As Integer
		Dim IsikSyukNew As Integer, JsikSyukNew As Integer
		Dim XgetSta3 As Double, XgetEnd3 As Double
		Dim YgetSta3 As Double, YgetEnd3 As Double
		Dim Bnbo1 As Double

		Dim RedRitu As Double

		' The ratio is taken against the current width before BmpWdt2 is overwritten below.
		RedRitu = CDbl(TextSyuk.Text) / BmpWdt2

		' Ratios below 1/20 are refused. With Bnbo1 at most 20, a span touches at most 22 source
		' indices, which fits the 22 entries (0 to 21) of KeisuW and XgetTb.
		If (RedRitu < 0.05) Then
			LabMssg.Text = "1/20以下の縮小は処理せず"
			Exit Sub
		End If

		' If subForUndo sets KundoFuka to 1, the shrink stops before any buffer changes.
		Call subForUndo(KundoFuka)
		If KundoFuka = 1 Then
			Exit Sub
		End If

		ProcTimr = VB.Timer()
		Call subUpdCnt()
		'測定開始ーーーーーーー
		ProcTimr = VB.Timer()
		System.Windows.Forms.Application.DoEvents()

		' Shape1 acts as a progress bar whose width is a fraction of ShapWdth.
		Shape1.Width = CInt(0.1 * ShapWdth)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		IsikSyukNew = Fix(BmpWdt2 * RedRitu + 0.5)
		JsikSyukNew = Fix(BmpHgt2 * RedRitu + 0.5)
		BmpWdt2 = IsikSyukNew
		BmpHgt2 = JsikSyukNew

		' Bnbo1 is the number of source pixels per output pixel. It is measured against the source
		' width BmpWdt4 and used for both axes.
		Bnbo1 = BmpWdt4 / CDbl(TextSyuk.Text)
		Call drawP3Print("縮小処理：(1/scal)=" + Format(Bnbo1, "0.00000"), 2105376, -1, -1)

        ' The new size is already in BmpWdt2/BmpHgt2 before this call, and BmpTb2 is then sized
        ' from ScnHaba2.
        Call subPutB2pre()
        ReDim BmpTb2(ScnHaba2 * BmpHgt2 - 1)

		YgetSta3 = 0
		YgetSta = 0 'Init
		For J = 0 To BmpHgt2 - 1
			' Output row J covers the real interval YgetSta3 to YgetEnd3 of source rows. XgetTb
			' holds each touched row's covered fraction: the first row gets the part after
			' YgetSta3, the last row the part before YgetEnd3, and rows between get 1. With
			' Bnbo1=2.5 and J=1 the interval is 2.5 to 5, so rows 2 to 5 get weights 0.5, 1, 1 and
			' 0, summing to 2.5.
			YgetEnd3 = Bnbo1 * (J + 1)
			YgetEnd = Fix(YgetEnd3)
			For N = YgetSta To YgetEnd
				If N = YgetSta Then
					XgetTb(N - YgetSta) = YgetSta + 1 - YgetSta3
				ElseIf N = YgetEnd Then
					XgetTb(N - YgetSta) = YgetEnd3 - YgetEnd
				Else
					XgetTb(N - YgetSta) = 1
				End If

			Next 
			' Diagnostic trace for the first nine and the last four rows.
			If J <= 8 Or J >= BmpHgt2 - 4 Then
				Call drawP3Print("j" & CStr(J) & ":(" & CStr(YgetSta) & "," & CStr(YgetEnd) & ") " & Format(XgetTb(0), "0.00000") & "," & Format(XgetTb(YgetEnd - YgetSta), "0.00000"), 2105376, -1, -1)
			End If

			' Clamping happens after the weights are set, so reads stay inside the source and the
			' weight of the dropped row goes unused.
			If YgetEnd > BmpHgt4 - 1 Then
				YgetEnd = BmpHgt4 - 1
			End If
			XgetSta3 = 0
			IgetSta = 0 'Init
			For I = 0 To BmpWdt2 - 1
				' The same fractional coverage is computed across columns and stored in KeisuW.
				XgetEnd3 = Bnbo1 * (I + 1)
				IgetEnd = Fix(XgetEnd3)
				For Again = IgetSta To IgetEnd
					If Again = IgetSta Then
						KeisuW(Again - IgetSta) = IgetSta + 1 - XgetSta3
					ElseIf Again = IgetEnd Then
						KeisuW(Again - IgetSta) = XgetEnd3 - IgetEnd
					Else
						KeisuW(Again - IgetSta) = 1
					End If
				Next 
				If IgetEnd > BmpWdt4 - 1 Then
					IgetEnd = BmpWdt4 - 1
				End If

				RxSum = 0
				RySum = 0
				RzSum = 0
				RrSum = 0
				' Each source pixel is weighted by its row fraction times its column fraction.
				' RxSum is the total weight, so dividing by it gives the area average of each
				' channel.
				For N = YgetSta To YgetEnd
					Again2 = N - YgetSta
					For Again = IgetSta To IgetEnd
						Ir = Again - IgetSta
						RxSum = RxSum + KeisuW(Ir) * XgetTb(Again2)
						RySum = RySum + KeisuW(Ir) * XgetTb(Again2) * BmpTb4(N * ScnHaba4 + Again * 3)
						RzSum = RzSum + KeisuW(Ir) * XgetTb(Again2) * BmpTb4(N * ScnHaba4 + Again * 3 + 1)
						RrSum = RrSum + KeisuW(Ir) * XgetTb(Again2) * BmpTb4(N * ScnHaba4 + Again * 3 + 2)
					Next 
				Next 
				RySum = RySum / RxSum
				RzSum = RzSum / RxSum
				RrSum = RrSum / RxSum
				'0〜255　濃度レベルに直す
				If RySum < 0 Then
					RySum = 0
				End If
				If RySum < 0 Then
					RySum = 0
				End If
				If RySum < 0 Then
					RySum = 0
				End If
				If RySum > 255 Then
					RySum = 255
				End If
				If RzSum > 255 Then
					RzSum = 255
				End If
				If RrSum > 255 Then
					RrSum = 255
				End If

				Icopy = I * 3 + J * ScnHaba2
				' Adding 0.5 before Fix rounds to the nearest level.
				BmpTb2(Icopy) = Fix(RySum + 0.5)
				BmpTb2(Icopy + 1) = Fix(RzSum + 0.5)
				BmpTb2(Icopy + 2) = Fix(RrSum + 0.5)
				' The next span starts where this one ended, so the boundary pixel is shared. Its
				' last weight here (XgetEnd3 - IgetEnd) plus its first weight next (IgetEnd + 1 -
				' XgetEnd3) equals 1, so a shared pixel contributes one unit in total.
				XgetSta3 = XgetEnd3
				IgetSta = IgetEnd
			Next I
			YgetSta3 = YgetEnd3
			YgetSta = YgetEnd
			' Every 100 rows the UI is pumped and the progress bar advanced, which keeps the form
			' responsive during long runs.
			If J Mod 100 = 0 Then
				System.Windows.Forms.Application.DoEvents()
				Shape1.Width = CInt(J / BmpHgt2 * ShapWdth)
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			End If
		Next J

		Call subPutBits2()

		Call subDspP2Img()

		LabMssg.Text = "画像を縮小した。" + Format((RedRitu * 100), "0.0") + "％" & vbCrLf _
			& "新ｻｲｽﾞ=" & CStr(IsikSyukNew) & "×" & CStr(JsikSyukNew) & vbCrLf _
			& "--(縮小後は一部機能せず：保存と再読)--"
		Call drawP3Print("画像縮小" + Format((RedRitu * 100), "0.0") + "％ " & _
						 "新ｻｲｽﾞ=" & CStr(IsikSyukNew) & "×" & CStr(JsikSyukNew), 2105376, -1, -1)

        '完了
        Shape1.Width = ShapWdth
        ' Elapsed seconds since the second timer read.
        ProcTimr = VB.Timer() - ProcTimr
        Call drawP3Print("所要時間(sec)= " + Format(ProcTimr, "0.0"), 2105376, -1, -1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		SagyoChu = 0
		Exit Sub
LabErr1: 
		' On error, the progress bar and cursor are reset and the busy flag is cleared.
		LabMssg.Text = "ｴﾗｰ：画像縮小"
		Shape1.Width = 0
		Me.Cursor = System.Windows.Forms.Cursors.Default
		SagyoChu = 0
	End Sub
	Private Sub subPress(ByRef kDbg As Integer, ByRef iNew As Integer, ByRef jNew As Integer, ByRef isiz As Integer, ByRef jsiz As Integer, ByRef inTb(,) As Byte, ByRef OuTb(,) As Byte)
		Dim R4sum As Single
		Dim JBpix3 As Single
		Dim JTpix3 As Single
		Dim IRpix3 As Single
		Dim ILpix3 As Single
        Dim I As Integer, J As Integer, i_s As Integer, i_e As Integer, j_s As Integer, j_e As Integer
		Dim PosIf As Single, PosJf As Single
        Dim Kepre As Single, k1 As Single

		Kepre = isiz / iNew
		k1 = 100 / Kepre
		If kDbg = 1 Then
            System.Diagnostics.Debug.Print("Prss1(" & CStr(isiz) & "," & CStr(jsiz) & ")→(" & CStr(iNew) & "," & CStr(jNew) & ") %=" & Format(k1, "0.0") & " scal=" & CStr(Kepre))
		End If
		For J = 1 To jNew
            PosJf = Kepre * J
            j_s = Fix(PosJf)
            j_e = j_s + 1
            JBpix3 = j_e - PosJf
            JTpix3 = PosJf - j_s
            If kDbg = 1 And (J < 10 Or J = jNew) Then
				System.Diagnostics.Debug.Print(J & " : " & CStr(j_s) & "-" & CStr(j_e))
			End If
            If j_s < 1 Then
                j_s = 1
            End If
            If j_e > jsiz Then j_e = jsiz
            For I = 1 To iNew
                PosIf = Kepre * I
                i_s = Fix(PosIf)
                i_e = i_s + 1
                IRpix3 = i_e - PosIf
                ILpix3 = PosIf - i_s
                If i_s < 1 Then
                    i_s = 1
                End If
                If i_e > isiz Then i_e = isiz
                R4sum = (inTb(i_s, j_s) * IRpix3 * JBpix3) _
                      + (inTb(i_e, j_s) * ILpix3 * JBpix3) _
                      + (inTb(i_s, j_e) * IRpix3 * JTpix3) _
                      + (inTb(i_e, j_e) * ILpix3 * JTpix3)
                '4点による合成
                If R4sum < 0 Then
                    R4sum = 0
                ElseIf R4sum > 255 Then
                    R4sum = 255
                End If
                OuTb(I, J) = Fix(R4sum + 0.5)
            Next
        Next J
    End Sub ' subPress

    ''' <summary>
    ''' Block-average shrink of a 1-based byte plane: output (I,J) averages the whole source pixels
    ''' from Fix((I-1)*Kepre+1) to Fix(I*Kepre) on each axis, with no fractional weights. With Kepre
    ''' 2.5 the column blocks are 1-2, 3-5 and 6-7, so block sizes alternate.
    ''' </summary>
    Private Sub subPrss2(ByRef kDbg As Integer, ByRef iNew As Integer, ByRef jNew As Integer, ByRef isiz As Integer, ByRef jsiz As Integer, ByRef inTb(,) As Byte, ByRef OuTb(,) As Byte)
        Dim I As Integer, J As Integer, i_s As Integer, i_e As Integer, j_s As Integer, j_e As Integer
        Dim kI As Integer, kJ As Integer
        Dim Kcnt As Integer
        Dim Kepre As Single
        Dim k1 As Single
        Dim pxlSum0 As Single

        Kepre = isiz / iNew
        k1 = 100 / Kepre
        If kDbg = 1 Then
            System.Diagnostics.Debug.Print("Prss2(" & CStr(isiz) & CStr(jsiz) & ")→(" & CStr(iNew) & CStr(jNew) & ") %=" & Format(k1, "0.0") & " scal=" & CStr(Kepre))
        End If
        For J = 1 To jNew
            j_s = Int((J - 1) * Kepre + 1)
            j_e = Int(J * Kepre)
            If j_e > jsiz Then j_e = jsiz
            If kDbg = 1 And J < 10 Then
                System.Diagnostics.Debug.Print(J & " : " & CStr(j_s) & "-" & CStr(j_e))
            End If
            For I = 1 To iNew
                i_s = Fix((I - 1) * Kepre + 1)
                i_e = Fix(I * Kepre)
                Kcnt = 0
                pxlSum0 = 0
                For kJ = j_s To j_e   '行
                    For kI = i_s To i_e   '列
                        Kcnt = Kcnt + 1
                        pxlSum0 = pxlSum0 + inTb(kI, kJ)
                    Next
                Next

                ' Kcnt counts the pixels summed, so this is their plain mean; adding 0.5 before
                ' Fix rounds it.
                pxlSum0 = pxlSum0 / Kcnt
                If pxlSum0 < 0 Then
                    pxlSum0 = 0
                ElseIf pxlSum0 > 255 Then
                    pxlSum0 = 255
                End If
                OuTb(I, J) = Fix(pxlSum0 + 0.5)
            Next
        Next J
    End Sub 'subPrss2
    ''' <summary>
    ''' Clears the message, resets KwGrph and clears all three drawing areas.
    ''' </summary>
    Private Sub ComP3Cls_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComP3Cls.Click
        LabMssg.Text = "" 'clear no.3 window /P3=no_3
        KwGrph = 0
        Call drawP3Clear()
		Call drawP2Clear()
		Call drawP1Clear()
	End Sub

    Private Sub ComClip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComClip.Click
    	On Error GoTo LabErr1

    	If BmpWdt2 = 0 Then
    		LabMssg.Text = "Cannot do."
    		Exit Sub
    	End If

    	If KClipFlg = 0 Then
    		' ClipPnt is indexed (axis, corner): axis 0 is x and 1 is y, and corners 0 and 1 are
    		' the two frame corners. A zeroed second corner means no frame has been set, so one
    		' inset 10 pixels from every edge is created; otherwise the previous frame is reused.
    		If ClipPnt(0, 1) = 0 And ClipPnt(1, 1) = 0 Then
    			ClipPnt(0, 0) = 10
    			ClipPnt(1, 0) = 10
    			ClipPnt(0, 1) = BmpWdt2 - 10
    			ClipPnt(1, 1) = BmpHgt2 - 10
    			LabMssg.Text = "クリップ位置：新"
    		Else
    			LabMssg.Text = "クリップ位置：再"
    		End If
    		' subDspWaku is used both to show the frame and to take it away, so its calls here and
    		' in the nudge handlers stay paired with KClipFlg.
    		Call subDspWaku()
    		KClipFlg = 1

    		' While the frame is shown, other commands are disabled through subComEnab, leaving
    		' only this button to turn it off.
    		Call subComEnab("clip", False)
    		ComClip.Enabled = True
    		ButtDummy.Focus()

    	Else
    		Call subDspWaku()
    		KClipFlg = 0
    		LabMssg.Text = "クリップ位置：非表示"
    		Call subComEnab("clip", True)
    	End If
    	Exit Sub
LabErr1: 

    	LabMssg.Text = "クリッピングでエラー発生。"
    End Sub

    ''' <summary>
    ''' Removes the frame and zeroes both corners, so the next ComClip starts again from the
    ''' 10-pixel default.
    ''' </summary>
    Private Sub ComClipOff_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComClipOff.Click

    	If BmpWdt2 = 0 Then
    		LabMssg.Text = "Cannot do."
    		Exit Sub
    	End If
    	If KClipFlg = 0 Then
    		LabMssg.Text = "nop"
    		Exit Sub
    	End If

    	Call subDspWaku()
    	KClipFlg = 0
    	ClipPnt(0, 0) = 0
    	ClipPnt(1, 0) = 0
    	ClipPnt(0, 1) = 0
    	ClipPnt(1, 1) = 0
    	LabMssg.Text = "クリップ位置：解除"
    	Call subComEnab("clip", True)

    End Sub

    ''' <summary>
    ''' Nudges corner 0's x by one pixel, toward smaller values when Option1 is checked and larger
    ''' otherwise. The frame is taken away, the point changed, and the frame drawn again. Nothing
    ''' moves unless the frame is showing.
    ''' </summary>
    Private Sub ComClipX1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComClipX1.Click
    	On Error GoTo LabErr1

    	Dim PlusMnus As Integer
    	If Me.Option1.Checked Then
    		PlusMnus = -1
    	Else
    		PlusMnus = 1
    	End If
    	If BmpWdt2 = 0 Then
    		LabMssg.Text = "Cannot do."
    		Exit Sub
    	End If

    	If KClipFlg = 1 Then
    		Call subDspWaku()
    		ClipPnt(0, 0) = ClipPnt(0, 0) + PlusMnus
    		Call subDspWaku()
    	End If
    	Exit Sub
LabErr1: 

    	LabMssg.Text = "ComClipRでエラー発生。"
    End Sub

    ''' <summary>
    ''' Moves corner 1's x, following the same pattern as ComClipX1_Click.
    ''' </summary>
    Private Sub ComClipX2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComClipX2.Click
    	On Error GoTo LabErr1

    	Dim PlusMnus As Integer
    	If Me.Option1.Checked Then
    		PlusMnus = -1
    	Else
    		PlusMnus = 1
    	End If
    	If BmpWdt2 = 0 Then
    		LabMssg.Text = "Cannot do."
    		Exit Sub
    	End If

    	If KClipFlg = 1 Then
    		Call subDspWaku()
    		ClipPnt(0, 1) = ClipPnt(0, 1) + PlusMnus
    		Call subDspWaku()
    	End If
    	Exit Sub
LabErr1: 

    	LabMssg.Text = "ComClipRでエラー発生。"
    End Sub

    ''' <summary>
    ''' Moves corner 0's y by one pixel in the direction chosen by Option1.
    ''' </summary>
    Private Sub ComClipY1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComClipY1.Click
    	On Error GoTo LabErr1

    	Dim PlusMnus As Integer
    	If Me.Option1.Checked Then
    		PlusMnus = -1
    	Else
    		PlusMnus = 1
    	End If
    	If BmpWdt2 = 0 Then
    		LabMssg.Text = "Cannot do."
    		Exit Sub
    	End If

    	If KClipFlg = 1 Then
    		Call subDspWaku()
    		ClipPnt(1, 0) = ClipPnt(1, 0) + PlusMnus
    		Call subDspWaku()
    	End If
    	Exit Sub
LabErr1: 

    	LabMssg.Text = "ComClipDでエラー発生。"
    End Sub

    ''' <summary>
    ''' Moves corner 1's y by one pixel in the direction chosen by Option1.
    ''' </summary>
    Private Sub ComClipY2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComClipY2.Click
    	On Error GoTo LabErr1

    	Dim PlusMnus As Integer
    	If Me.Option1.Checked Then
    		PlusMnus = -1
    	Else
    		PlusMnus = 1
    	End If
    	If BmpWdt2 = 0 Then
    		LabMssg.Text = "Cannot do."
    		Exit Sub
    	End If

    	If KClipFlg = 1 Then
    		Call subDspWaku()
    		ClipPnt(1, 1) = ClipPnt(1, 1) + PlusMnus
    		Call subDspWaku()
    	End If
    	Exit Sub
LabErr1: 

    	LabMssg.Text = "ComClipDでエラー発生。"
    End Sub


End Class
