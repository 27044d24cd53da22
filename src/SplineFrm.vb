' Runs a tone-curve editor window. The user shapes a curve on a 256×256 plot (Pict3), a natural
' cubic spline turns the control points into a 256-entry lookup curve, and that curve is applied
' byte by byte to a reduced copy of the shared image in PhotStd. Four curve sets are kept: the
' master curve (OptNow 0) and one per colour channel. PhotStd.Xsokbak/Ysokbak hold the working
' points of the mode in OptNow; subOption swaps them on a mode change, and FormClosed writes all
' four tables back to PhotStd.TonCrv0-3. Each edit follows one order: erase the old markers and
' curve with reversible screen drawing, change the points, rebuild with subMakeSpln, redraw, then
' re-apply with subGazoHose, which maps the untouched copy BmpSpTb0 into BmpSpTb1 for subPutBits
' to show in SplPict.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class SplineFrm
	''' <summary>
	''' OptNow also picks the table used for each pixel byte in subGazoHose. 24bpp pixels are stored
	''' as B,G,R, so in mode 1 SplineY acts on the third byte of each pixel.
	''' </summary>
	Public OptNow As Integer 'OptNow=0;ﾄｰﾝｶｰﾌﾞ中、1=R,2=G,3=B
	Public OptOld As Integer 'OptNow=0;ﾄｰﾝｶｰﾌﾞ中、1=R,2=G,3=B
	Public HoseShta As Integer '画像を補正中なら1
	''' <summary>
	''' The working curve is held as 256 samples. SplineX stays the identity 0..255, and SplineY(x)
	''' is the output level for input x, clamped to 0..255 by subMakeSpln.
	''' </summary>
	Dim SplineX(255) As Double
	Dim SplineY(255) As Double
	''' <summary>
	''' These are the stored curves for mode 0 and the three channel modes. While a mode is being
	''' edited its own table is stale, because SplineY is the live copy; subOption or FormClosed
	''' refreshes it.
	''' </summary>
	Dim Splin0Y(255) As Double
	Dim Splin1Y(255) As Double
	Dim Splin2Y(255) As Double
	Dim Splin3Y(255) As Double
	''' <summary>
	''' ShfCnt is the current shift level for the LU/RD buttons, in the range -20..20. ShfC0..ShfC3
	''' remember it per mode, and subCntlShfCnt saves it there.
	''' </summary>
	Dim ShfCnt As Integer
	Dim ShfC0 As Integer
	Dim ShfC1 As Integer
	Dim ShfC2 As Integer
	Dim ShfC3 As Integer
	''' <summary>
	''' ShfTb holds 21 text rows of three x,y pairs for the middle control points. subRenewTb parses
	''' them into the g*Tb columns, and their offsets from row 0 into the d*Tb columns.
	''' </summary>
	Dim ShfTb(20) As String
	Dim gx1Tb(20) As Single
	Dim gy1Tb(20) As Single
	Dim gx2Tb(20) As Single
	Dim gy2Tb(20) As Single
	Dim gx3Tb(20) As Single
	Dim gy3Tb(20) As Single
	Dim dx1Tb(20) As Single
	Dim dy1Tb(20) As Single
	Dim dx2Tb(20) As Single
	Dim dy2Tb(20) As Single
	Dim dx3Tb(20) As Single
	Dim dy3Tb(20) As Single
	''' <summary>
	''' These arrays record the text and lines drawn on Pict3 so drawP3Draw and drawP3Print can
	''' replay them. Each count is the last used index, and -1 means empty.
	''' </summary>
	Private P3TxCnt As Integer = -1
	Private P3TColr(2, 500) As Byte
	Private P3TxtTb(500) As String
	Private P3TlocX(500) As Short
	Private P3TlocY(500) As Short
	Private P3LiCnt As Integer = -1
	Private P3LColr(2, 2000) As Byte
	Private P3LinTb(3, 2000) As Short
	''' <summary>
	''' KStart stays 0 until Timer1 fires, so the option CheckedChanged handlers ignore the Checked
	''' changes made during Load.
	''' </summary>
	Private KStart As Integer 'Start=1
	Private OrgWth As Integer 'フォームの大きさ
	Private OrgHgt As Integer
	''' <summary>
	''' Kmove is the 1-based drag target: Kmove-1 is the Xsokbak index of the point being dragged,
	''' and 0 means no drag.
	''' </summary>
	Private Kmove As Integer
	''' <summary>
	''' Nnn and the following arrays are copies of the points handed to subMktable and funSpline,
	''' and Zzz receives the coefficient table subMktable builds. A capacity of 11 entries covers
	''' the limit of 7 points.
	''' </summary>
	Private Nnn As Integer
	Private Xxx(10) As Double
	Private Yyy(10) As Double
	Private Zzz(10) As Double
	''' <summary>
	''' GoCvHose is set to 1 only for the duration of the subGazoHose call made from ComHose_Click.
	''' </summary>
	Private GoCvHose As Integer 'Curve補正中
	''' <summary>
	''' SplPict_MouseDown draws a marker at this plot position and colour. SplPict_MouseUp needs the
	''' same values to erase it with a second reversible fill.
	''' </summary>
	Private MarkX As Integer
	Private MarkY As Integer
	Private MarkColr As System.Drawing.Color
	''' <summary>
	''' TotCnt counts accepted drag steps since mouse-down, so the image is re-applied only on every
	''' fifth step.
	''' </summary>
	Private TotCnt As Integer
	''' <summary>
	''' TheWdt and TheHgt are the preview size after subSyksyo divides the source size.
	''' </summary>
	Private TheWdt As Integer
	Private TheHgt As Integer
	''' <summary>
	''' ScnSpHaba is read from GDI+ by subPutB1Pre. It can exceed TheWdt*3 because bitmap rows are
	''' padded, so every byte offset uses it as the row step.
	''' </summary>
	Private ScnSpHaba As Integer 'SplPictのByte数
	''' <summary>
	''' BmpSpTb0 is the unadjusted preview, and BmpSpTb1 is the buffer shown. Each correction
	''' rebuilds BmpSpTb1 from BmpSpTb0, so corrections never stack.
	''' </summary>
	Private BmpSpTb0(1) As Byte
	Private BmpSpTb1(1) As Byte
	''' <summary>
	''' LArc is an integer polyline along SplineY with entries 0..NArc, built by subSplArc and used
	''' for hit-testing clicks on the curve.
	''' </summary>
	Private NArc As Integer
	Private LArc(1, 2000) As Short

	''' <summary>
	''' Redraws the whole plot. In channel modes the other two channels' points and curves are drawn
	''' first with ordinary painting. The current mode is then drawn reversibly, so later edits can
	''' erase it.
	''' </summary>
	Private Sub ButtReDsp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtReDsp.Click
		drawP3Clear()
		If OptNow = 0 Then
			subP3waku()
			subDspSokbak()
			subDspSpln()
		Else
			subP3waku()
			subDspSokAll()
			subDspSplAll()
			subDspSokbak()
			subDspSpln()
		End If
	End Sub
	Private Sub ComCls_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComCls.Click
		drawP3Clear()
	End Sub
	Private Sub ComHose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComHose.Click

		' Nsokbak<=1 means no curve is built for the current mode. In channel modes the correction
		' is refused only when the working count and all three stored counts are empty.
		If OptNow = 0 Then
			If PhotStd.Nsokbak <= 1 Then
				LabMssg.Text = "カーブなし：補正せず"
				Exit Sub
			End If
		Else
			If PhotStd.Nsokbak <= 1 And PhotStd.Nsokba1 <= 1 And PhotStd.Nsokba2 <= 1 And PhotStd.Nsokba3 <= 1 Then
				LabMssg.Text = "(R,G,B)カーブなし：補正せず"
				Exit Sub
			End If
		End If
		GoCvHose = 1
		subGazoHose()
		GoCvHose = 0
		HoseShta = 1
	End Sub
	''' <summary>
	''' Rebuilds the shown image from the untouched copy through 256-entry lookups, so repeated
	''' calls give the same result. Each byte value indexes a curve table, and the Double entry is
	''' converted back to Byte. Any exception lands in the Catch, which only sets the message.
	''' </summary>
	Private Sub subGazoHose()
		Dim xx As Integer
		Dim yy As Integer
		Dim kk As Integer
		If GoCvHose = 0 And PhotStd.Nsokbak < 3 Then
			'取消;、全削除した時。
		End If
		BmpSpTb1 = VB6.CopyArray(BmpSpTb0)
		Try
			' Mode 0 maps every byte of each row, padding included, through the master curve. For
			' example, with SplineY(100)=124.3 a byte 100 becomes 124.
			If OptNow = 0 Then
				For yy = 0 To TheHgt - 1
					For xx = 0 To ScnSpHaba - 1
						kk = ScnSpHaba * yy + xx
						BmpSpTb1(kk) = SplineY(BmpSpTb1(kk))
					Next xx
				Next yy
			ElseIf OptNow = 1 Then
				' Channel modes step one pixel (3 bytes) at a time in B,G,R order. The edited
				' channel uses the live SplineY and the other two use their stored tables; here
				' mode 1 puts SplineY on red, the third byte.
				For yy = 0 To TheHgt - 1
					For xx = 0 To ScnSpHaba - 3 Step 3
						kk = ScnSpHaba * yy + xx
						BmpSpTb1(kk) = Splin3Y(BmpSpTb1(kk))
						BmpSpTb1(kk + 1) = Splin2Y(BmpSpTb1(kk + 1))
						BmpSpTb1(kk + 2) = SplineY(BmpSpTb1(kk + 2))
					Next xx
				Next yy
			ElseIf OptNow = 2 Then
				For yy = 0 To TheHgt - 1
					For xx = 0 To ScnSpHaba - 3 Step 3
						kk = ScnSpHaba * yy + xx
						BmpSpTb1(kk) = Splin3Y(BmpSpTb1(kk))
						BmpSpTb1(kk + 1) = SplineY(BmpSpTb1(kk + 1))
						BmpSpTb1(kk + 2) = Splin1Y(BmpSpTb1(kk + 2))
					Next xx
				Next yy
			ElseIf OptNow = 3 Then
				For yy = 0 To TheHgt - 1
					For xx = 0 To ScnSpHaba - 3 Step 3
						kk = ScnSpHaba * yy + xx
						BmpSpTb1(kk) = SplineY(BmpSpTb1(kk))
						BmpSpTb1(kk + 1) = Splin2Y(BmpSpTb1(kk + 1))
						BmpSpTb1(kk + 2) = Splin1Y(BmpSpTb1(kk + 2))
					Next xx
				Next yy
			End If
			' The buffer reaches SplPict only after the loops finish. When they throw, the flag
			' and the success message are skipped.
			subPutBits()
			HoseShta = 1
			If OptNow = 0 Then
				LabMssg.Text = "ToneCurve補正した"
			Else
				LabMssg.Text = "(3色別)ToneCurve補正した"
			End If
		Catch ex As Exception
			LabMssg.Text = "(subGazoHose)エラー:補正不能"
		End Try
	End Sub
	''' <summary>
	''' Writes a diagnostic summary of LArc and SplineY to LabDbg, then puts the unadjusted preview
	''' back. Stored curves and points are left as they are, so a later correction reproduces the
	''' same result.
	''' </summary>
	Private Sub ComModosu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComModosu.Click
		Dim msgx As String
		msgx = "NArc=" & CStr(NArc) & " " & "0(" & CStr(LArc(0, 0)) & "," & CStr(LArc(1, 0)) & ")" & " " & "1(" & CStr(LArc(0, 1)) & "," & CStr(LArc(1, 1)) & ")" & " " & "2(" & CStr(LArc(0, 2)) & "," & CStr(LArc(1, 2)) & ")" & vbCrLf & "     " & "n-2(" & CStr(LArc(0, NArc - 2)) & "," & CStr(LArc(1, NArc - 2)) & " " & "n-1(" & CStr(LArc(0, NArc - 1)) & "," & CStr(LArc(1, NArc - 1)) & ")" & " " & "n(" & CStr(LArc(0, NArc)) & "," & CStr(LArc(1, NArc)) & ")" & vbCrLf
		msgx = msgx & "SplY(0-3)= " & CStr(SplineY(0)) & "," & CStr(SplineY(1)) & "," & CStr(SplineY(2)) & "," & CStr(SplineY(3)) & vbCrLf & "SplY(252-255)= " & CStr(SplineY(252)) & "," & CStr(SplineY(253)) & "," & CStr(SplineY(254)) & "," & CStr(SplineY(255))
		LabDbg.Text = msgx
		If OptNow = 0 Then
			If PhotStd.Nsokbak <= 1 Then
				LabMssg.Text = "戻す：カーブなし：無処理"
				Exit Sub
			End If
		Else
			If PhotStd.Nsokbak <= 1 And PhotStd.Nsokba1 <= 1 And PhotStd.Nsokba2 <= 1 And PhotStd.Nsokba3 <= 1 Then
				LabMssg.Text = "戻す：(R,G,B)カーブなし：無処理"
				Exit Sub
			End If
		End If
		BmpSpTb1 = VB6.CopyArray(BmpSpTb0)
		subPutBits()
		HoseShta = 0
		LabMssg.Text = "ToneCurve補正：戻した。"
	End Sub
	''' <summary>
	''' Restores the image first. It then collapses the working points to a single start point, so
	''' subMakeSpln rebuilds the identity line (0,0)-(255,255) and raises Nsokbak to 2.
	''' </summary>
	Private Sub ComReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComReset.Click
		Dim xx As Integer
		ComModosu.PerformClick()
		HoseShta = 0
		PhotStd.Nsokbak = 1
		Nnn = 1
		PhotStd.Xsokbak(0) = 0
		PhotStd.Ysokbak(0) = 0
		subMakeSpln()
		' Mode 0 resets only the master table. A channel mode resets all three channel tables and
		' their stored counts together.
		If OptNow = 0 Then
			ShfC0 = 0
			PhotStd.Nsokba0 = 1
			For xx = 0 To 255
				Splin0Y(xx) = xx
			Next xx
			LabMssg.Text = "トーンカーブ：Resetした。"
		Else
			ShfC1 = 0
			ShfC2 = 0
			ShfC3 = 0
			PhotStd.Nsokba1 = 1
			PhotStd.Nsokba2 = 1
			PhotStd.Nsokba3 = 1
			For xx = 0 To 255
				Splin1Y(xx) = xx
				Splin2Y(xx) = xx
				Splin3Y(xx) = xx
			Next xx
			LabMssg.Text = "トーンカーブ３本：Resetした。"
		End If
		drawP3Clear()
		subP3waku()
		subDspSokbak()
		subDspSpln()
	End Sub
	''' <summary>
	''' Draws the middle control points (indices 1..N-2, endpoints excluded) of the channels other
	''' than OptNow as 5×5 squares centred on their position. Plot x maps to pixel x+2 and plot y to
	''' pixel 257-y. Normal painting is used, so reversible redraws leave these in place.
	''' </summary>
	Private Sub subDspSokAll()
		Dim brush As System.Drawing.SolidBrush
		Dim G As System.Drawing.Graphics
		Dim hh As Integer
		Dim ww As Integer
		Dim zz As Integer
		Dim xc As Integer
		Dim yc As Integer
		Dim ii As Integer
		ww = 5
		hh = 5
		zz = 2
		G = Pict3.CreateGraphics()
		If OptNow <> 1 Then
			brush = New System.Drawing.SolidBrush(Color.FromArgb(224, 0, 0))
			For ii = 1 To PhotStd.Nsokba1 - 2
				xc = PhotStd.Xsokba1(ii) + 2 - zz
				yc = 257 - PhotStd.Ysokba1(ii) - zz
				G.FillRectangle(brush, xc, yc, ww, hh)
			Next ii
			brush.Dispose()
		End If
		If OptNow <> 2 Then
			brush = New SolidBrush(Color.FromArgb(0, 224, 0))
			For ii = 1 To PhotStd.Nsokba2 - 2
				xc = PhotStd.Xsokba2(ii) + 2 - zz
				yc = 257 - PhotStd.Ysokba2(ii) - zz
				G.FillRectangle(brush, xc, yc, ww, hh)
			Next ii
			brush.Dispose()
		End If
		If OptNow <> 3 Then
			brush = New SolidBrush(Color.FromArgb(0, 0, 224))
			For ii = 1 To PhotStd.Nsokba3 - 2
				xc = PhotStd.Xsokba3(ii) + 2 - zz
				yc = 257 - PhotStd.Ysokba3(ii) - zz
				G.FillRectangle(brush, xc, yc, ww, hh)
			Next ii
			brush.Dispose()
		End If
		G.Dispose()
	End Sub
	''' <summary>
	''' Draws the stored curves of the channels other than OptNow. Only curves whose stored count
	''' exceeds 2, meaning they have at least one middle point, are drawn.
	''' </summary>
	Private Sub subDspSplAll()
		Dim ii As Integer
		Dim G As System.Drawing.Graphics
		Dim SPen As System.Drawing.Pen
		Dim P(255) As System.Drawing.Point
		G = Pict3.CreateGraphics()
		If OptNow <> 1 Then
			If PhotStd.Nsokba1 > 2 Then
				SPen = New System.Drawing.Pen(Color.FromArgb(240, 0, 0))
				For ii = 0 To 255
					P(ii).X = 2 + SplineX(ii)
					P(ii).Y = 257 - Splin1Y(ii)
				Next ii
				G.DrawLines(SPen, P)
				SPen.Dispose()
			End If
		End If
		If OptNow <> 2 Then
			If PhotStd.Nsokba2 > 2 Then
				SPen = New System.Drawing.Pen(Color.FromArgb(0, 240, 0))
				For ii = 0 To 255
					P(ii).X = 2 + SplineX(ii)
					P(ii).Y = 257 - Splin2Y(ii)
				Next ii
				G.DrawLines(SPen, P)
				SPen.Dispose()
			End If
		End If
		If OptNow <> 3 Then
			If PhotStd.Nsokba3 > 2 Then
				SPen = New System.Drawing.Pen(Color.FromArgb(0, 0, 240))
				For ii = 0 To 255
					P(ii).X = 2 + SplineX(ii)
					P(ii).Y = 257 - Splin3Y(ii)
				Next ii
				G.DrawLines(SPen, P)
				SPen.Dispose()
			End If
		End If
		G.Dispose()
	End Sub
	''' <summary>
	''' Toggles the current mode's middle-point markers with reversible screen fills. Drawing twice
	''' erases them, which is why every edit calls this once before changing the points and once
	''' after. The fills take screen coordinates, hence PointToScreen.
	''' </summary>
	Private Sub subDspSokbak()
		Dim xx As Integer
		Dim yy As Integer
		Dim colr As System.Drawing.Color
		Dim P As System.Drawing.Point
		Dim pp As System.Drawing.Point
		Dim xxx(10) As Integer
		Dim yyy(10) As Integer
		Dim R As Rectangle
		For xx = 1 To PhotStd.Nsokbak - 2
			P.X = PhotStd.Xsokbak(xx) + 2
			P.Y = 257 - PhotStd.Ysokbak(xx)
			pp = Pict3.PointToScreen(P)
			xxx(xx) = pp.X
			yyy(xx) = pp.Y
		Next xx
		If OptNow = 0 Then
			colr = Color.FromArgb(96, 96, 96)
		ElseIf OptNow = 1 Then
			colr = Color.FromArgb(224, 0, 0)
		ElseIf OptNow = 2 Then
			colr = Color.FromArgb(0, 224, 0)
		ElseIf OptNow = 3 Then
			colr = Color.FromArgb(0, 0, 224)
		End If
		For yy = 1 To PhotStd.Nsokbak - 2
			R = New Rectangle(xxx(yy) - 2, yyy(yy) - 2, 5, 5)
			ControlPaint.FillReversibleRectangle(R, colr)
		Next yy
	End Sub
	''' <summary>
	''' Toggles the current curve as 255 reversible segments through the screen points (x+2,
	''' 257-SplineY). Like subDspSokbak, it must be called in pairs around any change of SplineY, or
	''' a stale curve stays on screen.
	''' </summary>
	Private Sub subDspSpln()
		Dim ii As Integer
		Dim colr As System.Drawing.Color
		Dim P As System.Drawing.Point
		Dim down(255) As System.Drawing.Point
		If PhotStd.Nsokbak >= 2 Then
			For ii = 0 To 255
				P.X = SplineX(ii) + 2
				P.Y = 257 - SplineY(ii)
				down(ii) = Pict3.PointToScreen(P)
			Next ii
			If OptNow = 0 Then
				colr = Color.FromArgb(96, 96, 96)
			ElseIf OptNow = 1 Then
				colr = Color.FromArgb(224, 0, 0)
			ElseIf OptNow = 2 Then
				colr = Color.FromArgb(0, 224, 0)
			ElseIf OptNow = 3 Then
				colr = Color.FromArgb(0, 0, 224)
			End If
			For ii = 1 To 255
				ControlPaint.DrawReversibleLine(down(ii - 1), down(ii), colr)
			Next ii
		End If
	End Sub
	''' <summary>
	''' Turns the working points into SplineY. More than 7 points leaves the curve unchanged, one
	''' point becomes the identity with an added end (255,255), two give a straight line, and three
	''' or more go through the cubic spline. Every branch except a rejected spline ends with
	''' subSplArc, so LArc follows the new curve.
	''' </summary>
	Private Sub subMakeSpln()
		Dim Retc As Integer
		Dim deltX As Double
		Dim deltY As Double
		Dim tana As Double
		Dim xx As Integer
		'y(x) =tana * (x - Xsokbak(0) ) + Ysokbak(0)  を使う場合の傾き。
		Dim keika As Double
		Dim yval As Double
		Dim tt As Double
		If PhotStd.Nsokbak > 7 Then
			LabMssg.Text = "中間の指示点が多すぎる。5点以内に。"
		Else
			If PhotStd.Nsokbak = 1 Then
				PhotStd.Xsokbak(0) = 0
				PhotStd.Ysokbak(0) = 0
				PhotStd.Nsokbak = PhotStd.Nsokbak + 1
				PhotStd.Xsokbak(PhotStd.Nsokbak - 1) = 255
				PhotStd.Ysokbak(PhotStd.Nsokbak - 1) = 255
				For xx = 0 To 255
					SplineX(xx) = xx
					SplineY(xx) = xx
				Next xx
			ElseIf PhotStd.Nsokbak = 2 Then
				'終点間で直線。
				deltX = (PhotStd.Xsokbak(1) - PhotStd.Xsokbak(0))
				deltY = (PhotStd.Ysokbak(1) - PhotStd.Ysokbak(0))
				' For example, a start moved to (20,0) with the end at (255,255) gives
				' tana=255/235≈1.085 and keika=-20*tana≈-21.7. Outputs up to x=20 are therefore
				' clamped to 0, and the values are stored unrounded.
				tana = deltY / deltX
				' When the start lies on x=0, its y is the intercept. Otherwise the start lies on
				' y=0, since funP3OutMov sets Ysokbak(0) to 0 whenever it moves the start's x, so
				' the intercept is -x0*tana.
				If PhotStd.Xsokbak(0) = 0 Then
					keika = PhotStd.Ysokbak(0) 'y(x) =tana * (x - Xsokbak(0) ) + Ysokbak(0)
				Else
					keika = (0 - PhotStd.Xsokbak(0)) * tana
				End If
				For xx = 0 To 255
					yval = tana * xx + keika
					If yval < 0 Then yval = 0
					If yval > 255 Then yval = 255
					SplineY(xx) = yval
				Next xx
			Else
				' The points are copied into fields because subMktable and funSpline take arrays
				' ByRef, and Zzz must persist from the table build through the 256 evaluations.
				Nnn = PhotStd.Nsokbak
				For xx = 0 To PhotStd.Nsokbak - 1
					Xxx(xx) = PhotStd.Xsokbak(xx)
					Yyy(xx) = PhotStd.Ysokbak(xx)
				Next xx
				subMktable(Nnn, Xxx, Yyy, Zzz, Retc)
				' Retc>0 means two neighbouring x values are less than 0.9 apart. In that case the
				' previous SplineY and LArc are kept.
				If Retc > 0 Then
					LabMssg.Text = "スプライン補間できない点の並びだ。"
					Exit Sub
				End If
				For xx = 0 To 255
					tt = xx
					yval = funSpline(tt, Nnn, Xxx, Yyy, Zzz)
					If yval < 0 Then yval = 0
					If yval > 255 Then yval = 255
					SplineX(xx) = xx
					' Values are rounded half up, so 124.5 becomes 125.
					SplineY(xx) = Fix(yval + 0.5)
				Next xx
				'*****ここは一定間隔にしてある。******
				'Curveの内部等間隔点(SplineX(xx),SplineY(xx) )を作っている。
			End If
			subSplArc()
		End If
	End Sub
	''' <summary>
	''' Walks the 256 curve samples and records integer points whose neighbours are about one y unit
	''' apart at most. Where |slope|&lt;1, one point is taken per x; steeper steps are filled one y
	''' unit at a time, with x from the slope. For example, (10,20) to (11,23) has kaku=3 and adds
	''' (10,21), (11,22) and (11,23), since 10.33 and 10.67 round to Integer.
	''' </summary>
	Private Sub subSplArc()
		On Error Resume Next
		Dim ix1 As Integer
		Dim iy1 As Integer
		Dim ix2 As Integer
		Dim iy2 As Integer
		Dim ixk As Integer
		Dim iyk As Integer
		Dim ik As Integer
		Dim iyx As Short
		Dim kaku As Double
		NArc = 0 '0からNArc
		LArc(0, NArc) = SplineX(0)
		LArc(1, NArc) = SplineY(0)
		ix1 = SplineX(0)
		iy1 = SplineY(0)
		For ik = 1 To 255
			ix2 = SplineX(ik)
			iy2 = SplineY(ik)
			kaku = (iy2 - iy1) / (ix2 - ix1)
			If Math.Abs(kaku) < 1 Then
				NArc = NArc + 1
				LArc(0, NArc) = SplineX(ik)
				LArc(1, NArc) = SplineY(ik)
			Else
				' The step direction follows the curve, and the starting y is skipped because the
				' previous step already recorded it.
				If iy2 < iy1 Then iyx = -1 Else iyx = 1 '下向き。
				For iyk = iy1 To iy2 Step iyx
					ixk = ix1 + ((iyk - iy1) / kaku)
					If iyk <> iy1 Then
						NArc = NArc + 1
						LArc(0, NArc) = ixk
						LArc(1, NArc) = iyk
					End If
				Next iyk
			End If
			ix1 = ix2
			iy1 = iy2
		Next ik
	End Sub
	''' <summary>
	''' Evaluates the spline at tt. The loop binary-searches for the first knot with x &gt;= tt,
	''' capped at Np+1 iterations, and stepping back one gives the interval start jj. The cubic is
	''' then evaluated in nested form from the width xx1, the offset xx2 and zz. For example, tt at
	''' the first knot gives jj=0, xx2=0 and the result yy(0).
	''' </summary>
	Private Function funSpline(ByRef tt As Double, ByRef Np As Integer, ByRef xx() As Double, ByRef yy() As Double, ByRef zz() As Double) As Double
		Dim cnt As Integer
		Dim ii As Integer
		Dim jj As Integer
		Dim x1 As Integer
		Dim xx1 As Double
		Dim xx2 As Double
		jj = 0
		ii = Np - 1
		Do While jj < ii
			x1 = Fix((jj + ii) / 2)
			If xx(x1) < tt Then
				jj = x1 + 1
			Else
				ii = x1
			End If
			cnt = cnt + 1
			If cnt > Np Then Exit Do
		Loop
		If jj > 0 Then jj = jj - 1
		xx1 = xx(jj + 1) - xx(jj)
		xx2 = tt - xx(jj)
		funSpline = ((zz(jj + 1) - zz(jj)) * xx2 / xx1 + zz(jj) * 3) * xx2 + (((yy(jj + 1) - yy(jj)) / xx1) - (zz(jj) * 2 + zz(jj + 1)) * xx1)
		funSpline = funSpline * xx2 + yy(jj)
	End Function
	''' <summary>
	''' Builds the zz table for funSpline, with zz fixed at 0 at both ends. The first pass stores
	''' the gaps in delta and the segment slopes in samb, and any gap under 0.9 sets aRet=1, so x
	''' must strictly increase. samb then becomes the elimination diagonal, and a forward pass plus
	''' back substitution solve the tridiagonal system for zz(1)..zz(Np-2).
	''' </summary>
	Private Sub subMktable(ByRef Np As Integer, ByRef xx() As Double, ByRef yy() As Double, ByRef zz() As Double, ByRef aRet As Integer)
		Dim delta(10) As Double
		Dim samb(10) As Double
		Dim ii As Integer
		Dim tanaka As Double
		aRet = 0
		zz(0) = 0
		zz(Np - 1) = 0
		For ii = 0 To Np - 2
			delta(ii) = xx(ii + 1) - xx(ii)
			If delta(ii) < 0.9 Then
				aRet = 1
				Exit Sub
			End If
			samb(ii + 1) = (yy(ii + 1) - yy(ii)) / delta(ii)
		Next ii
		zz(1) = samb(2) - samb(1) - delta(0) * zz(0)
		samb(1) = 2 * (xx(2) - xx(0))
		For ii = 1 To Np - 3
			tanaka = delta(ii) / samb(ii)
			zz(ii + 1) = samb(ii + 2) - samb(ii + 1) - zz(ii) * tanaka
			samb(ii + 1) = 2 * (xx(ii + 2) - xx(ii)) - delta(ii) * tanaka
		Next ii
		zz(Np - 2) = zz(Np - 2) - delta(Np - 2) * zz(Np - 1)
		For ii = Np - 2 To 1 Step -1
			zz(ii) = (zz(ii) - delta(ii) * zz(ii + 1)) / samb(ii)
		Next ii
	End Sub
	''' <summary>
	''' Copies all 11 working point slots and SplineY into the stored set for OptNow; FormClosed
	''' performs the same copy.
	''' </summary>
	Private Sub subNowSave()
		Dim xx As Integer
		If OptNow = 0 Then
			PhotStd.Nsokba0 = PhotStd.Nsokbak
			For xx = 0 To 10
				PhotStd.Xsokba0(xx) = PhotStd.Xsokbak(xx)
				PhotStd.Ysokba0(xx) = PhotStd.Ysokbak(xx)
			Next xx
			For xx = 0 To 255
				Splin0Y(xx) = SplineY(xx)
			Next xx
		ElseIf OptNow = 1 Then
			PhotStd.Nsokba1 = PhotStd.Nsokbak
			For xx = 0 To 10
				PhotStd.Xsokba1(xx) = PhotStd.Xsokbak(xx)
				PhotStd.Ysokba1(xx) = PhotStd.Ysokbak(xx)
			Next xx
			For xx = 0 To 255
				Splin1Y(xx) = SplineY(xx)
			Next xx
		ElseIf OptNow = 2 Then
			PhotStd.Nsokba2 = PhotStd.Nsokbak
			For xx = 0 To 10
				PhotStd.Xsokba2(xx) = PhotStd.Xsokbak(xx)
				PhotStd.Ysokba2(xx) = PhotStd.Ysokbak(xx)
			Next xx
			For xx = 0 To 255
				Splin2Y(xx) = SplineY(xx)
			Next xx
		ElseIf OptNow = 3 Then
			PhotStd.Nsokba3 = PhotStd.Nsokbak
			For xx = 0 To 10
				PhotStd.Xsokba3(xx) = PhotStd.Xsokbak(xx)
				PhotStd.Ysokba3(xx) = PhotStd.Ysokbak(xx)
			Next xx
			For xx = 0 To 255
				Splin3Y(xx) = SplineY(xx)
			Next xx
		End If
	End Sub
	''' <summary>
	''' Draws the frame at pixels 2..257, the identity diagonal, the grid lines at plot values 63,
	''' 127 and 191, and the axis labels. Each line is also recorded through drawP3DrwLin.
	''' </summary>
	Private Sub subP3waku()
		drawP3DrwLin(RGB(192, 192, 192), 2, 257, 257, 257)
		drawP3DrwLin(RGB(192, 192, 192), 257, 257, 257, 2)
		drawP3DrwLin(RGB(192, 192, 192), 257, 2, 2, 2)
		drawP3DrwLin(RGB(192, 192, 192), 2, 2, 2, 257)
		drawP3DrwLin(RGB(192, 192, 192), 2, 257, 257, 2)
		drawP3DrwLin(RGB(192, 192, 192), 2, 66, 257, 66)
		drawP3DrwLin(RGB(192, 192, 192), 2, 130, 257, 130)
		drawP3DrwLin(RGB(192, 192, 192), 2, 194, 257, 194)
		drawP3DrwLin(RGB(192, 192, 192), 65, 2, 65, 257)
		drawP3DrwLin(RGB(192, 192, 192), 129, 2, 129, 257)
		drawP3DrwLin(RGB(192, 192, 192), 193, 2, 193, 257)
		drawP3Print("X=In", RGB(0, 0, 0), 215, 243)
		drawP3Print("Y=Out", RGB(0, 0, 0), 6, 15)
	End Sub
	''' <summary>
	''' Builds the preview by sampling the shared image. The factor c grows with the longer side:
	''' for example, 1000×600 gives MaxLt 1000&gt;960, c=2 and a 500×300 preview. Source offsets
	''' round jj*c and ii*c with CInt. subPutB1Pre must run before the copy because it sets
	''' ScnSpHaba, which sizes the buffer.
	''' </summary>
	Private Sub subSyksyo()
		'とりあえず画素以上に縮小しない。
		Dim c As Single
		Dim xSord As Integer
		Dim ii As Integer
		Dim jj As Integer
		Dim bytN As Integer
		TheWdt = PhotStd.BmpWdt2
		TheHgt = PhotStd.BmpHgt2
		Dim MaxLt As Integer
		If TheWdt > TheHgt Then MaxLt = TheWdt Else MaxLt = TheHgt
		c = 1
		If MaxLt > 720 Then c = 1.5
		If MaxLt > 960 Then c = 2
		If MaxLt > 1440 Then c = 3
		If MaxLt > 1920 Then c = 4
		If MaxLt > 2880 Then c = 6
		If MaxLt > 3840 Then c = 8
		If MaxLt > 5760 Then c = 12
		If MaxLt > 7680 Then c = 16
		TheWdt = Fix(TheWdt / c)
		TheHgt = Fix(TheHgt / c)
		SplPict.Width = TheWdt
		SplPict.Height = TheHgt
		subPutB1Pre()
		bytN = ScnSpHaba * TheHgt
		ReDim BmpSpTb1(bytN - 1)
		For jj = 0 To TheHgt - 1
			For ii = 0 To TheWdt - 1
				xSord = CInt(jj * c) * PhotStd.ScnHaba2 + CInt(ii * c) * 3
				BmpSpTb1(jj * ScnSpHaba + ii * 3) = PhotStd.BmpTb2(xSord)
				BmpSpTb1(jj * ScnSpHaba + ii * 3 + 1) = PhotStd.BmpTb2(xSord + 1)
				BmpSpTb1(jj * ScnSpHaba + ii * 3 + 2) = PhotStd.BmpTb2(xSord + 2)
			Next ii
		Next jj
		subPutBits()
		LabMssg.Text = "(Wdt,Hgt)=" & CStr(TheWdt) & "," & CStr(TheHgt) & " " & "ScnSpHaba=" & CStr(ScnSpHaba)
		LabBairi.Text = "表示倍率：1/" & c
		' BmpSpTb0 keeps this unadjusted preview as the source for every later correction and for
		' the colour readout in SplPict_MouseDown.
		ReDim BmpSpTb0(bytN - 1)
		BmpSpTb0 = VB6.CopyArray(BmpSpTb1)
	End Sub
	''' <summary>
	''' Copies ScnSpHaba*TheHgt bytes, padding included, straight into a new 24bpp bitmap. This
	''' works only because the stride came from a bitmap of the same size and format in subPutB1Pre.
	''' The previous image is disposed before it is replaced.
	''' </summary>
	Private Sub subPutBits()
		Dim APicture As System.Drawing.Bitmap
		Dim BmpDat As System.Drawing.Imaging.BitmapData
		Dim scan0 As IntPtr
		Dim bytNumb As Integer
		APicture = New System.Drawing.Bitmap(TheWdt, TheHgt, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
		Dim rect As New Rectangle(0, 0, APicture.Width, APicture.Height)
		BmpDat = APicture.LockBits(rect, System.Drawing.Imaging.ImageLockMode.ReadWrite, APicture.PixelFormat)
		scan0 = BmpDat.Scan0
		bytNumb = ScnSpHaba * TheHgt
		System.Runtime.InteropServices.Marshal.Copy(BmpSpTb1, 0, scan0, bytNumb)
		APicture.UnlockBits(BmpDat)
		If SplPict.Image IsNot Nothing Then SplPict.Image.Dispose()
		SplPict.Image = Nothing
		SplPict.Image = APicture
	End Sub
	''' <summary>
	''' Creates a bitmap of the preview size only to read its stride. 24bpp rows are padded to a
	''' multiple of 4 bytes, so width 501 needs 1503 bytes and gets a stride of 1504.
	''' </summary>
	Private Sub subPutB1Pre()
		Dim APicture As System.Drawing.Bitmap
		Dim BmpDat As System.Drawing.Imaging.BitmapData
		Dim scan0 As IntPtr
		APicture = New System.Drawing.Bitmap(TheWdt, TheHgt, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
		Dim rect As New Rectangle(0, 0, APicture.Width, APicture.Height)
		BmpDat = APicture.LockBits(rect, System.Drawing.Imaging.ImageLockMode.ReadWrite, APicture.PixelFormat)
		scan0 = BmpDat.Scan0
		ScnSpHaba = BmpDat.Stride
		APicture.UnlockBits(BmpDat)
	End Sub
	''' <summary>
	''' Without a loaded image (ScnHaba2=0) nothing is set up. Otherwise Load builds the preview,
	''' loads the four stored tables, copies the stored points of OptNow into the working set, and
	''' builds and draws its curve. Setting OptionN.Checked here is ignored by the handlers because
	''' KStart is still 0.
	''' </summary>
	Private Sub SplineFrm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim ii As Integer
		If PhotStd.ScnHaba2 = 0 Then
			LabMssg.Text = "画像が読まれて無いので処理不能：戻って下さい。"
			Beep()
		Else
			LabMssg.Text = "(Form_Load):Start OptNow= " & CStr(OptNow)
			LabMssg.Text = LabMssg.Text & vbCrLf & "現状、ToneCurve起点・終点は変えられない。"
			LabZahyo.Text = ""
			Label1.Text = "R-G-B色調変更" & vbCrLf & "中間調明度変更"
			LabDbg.Text = ""
			subSyksyo()
			For ii = 0 To 255
				SplineX(ii) = ii
				SplineY(ii) = ii
				Splin0Y(ii) = PhotStd.TonCrv0(ii)
				Splin1Y(ii) = PhotStd.TonCrv1(ii)
				Splin2Y(ii) = PhotStd.TonCrv2(ii)
				Splin3Y(ii) = PhotStd.TonCrv3(ii)
			Next ii
			If OptNow = 0 Then
				Option0.Checked = True
				PhotStd.Nsokbak = PhotStd.Nsokba0
				For ii = 0 To 10
					PhotStd.Xsokbak(ii) = PhotStd.Xsokba0(ii)
					PhotStd.Ysokbak(ii) = PhotStd.Ysokba0(ii)
				Next ii
			ElseIf OptNow = 1 Then
				Option1.Checked = True
				PhotStd.Nsokbak = PhotStd.Nsokba1
				For ii = 0 To 10
					PhotStd.Xsokbak(ii) = PhotStd.Xsokba1(ii)
					PhotStd.Ysokbak(ii) = PhotStd.Ysokba1(ii)
				Next ii
			ElseIf OptNow = 2 Then
				Option2.Checked = True
				PhotStd.Nsokbak = PhotStd.Nsokba2
				For ii = 0 To 10
					PhotStd.Xsokbak(ii) = PhotStd.Xsokba2(ii)
					PhotStd.Ysokbak(ii) = PhotStd.Ysokba2(ii)
				Next ii
			ElseIf OptNow = 3 Then
				Option3.Checked = True
				PhotStd.Nsokbak = PhotStd.Nsokba3
				For ii = 0 To 10
					PhotStd.Xsokbak(ii) = PhotStd.Xsokba3(ii)
					PhotStd.Ysokbak(ii) = PhotStd.Ysokba3(ii)
				Next ii
			End If
			subMakeSpln()
			If OptNow = 0 Then
				drawP3Clear()
				subP3waku()
				subDspSokbak()
				subDspSpln()
			Else
				drawP3Clear()
				subP3waku()
				subDspSokAll()
				subDspSplAll()
				subDspSokbak()
				subDspSpln()
			End If
			' The form is sized to fit the preview, kept at least 435 high and held inside the
			' screen working area.
			OrgWth = Me.Width
			OrgHgt = Me.Height
			Me.Width = SplPict.Left + SplPict.Width + 15
			If Me.Width > My.Computer.Screen.WorkingArea.Width - Me.Left - 10 Then
				Me.Width = My.Computer.Screen.WorkingArea.Width - Me.Left - 10
			End If
			Me.Height = SplPict.Top + SplPict.Height + 35
			If Me.Height < 435 Then Me.Height = 435
			If Me.Height > My.Computer.Screen.WorkingArea.Height - Me.Top - 10 Then
				Me.Height = My.Computer.Screen.WorkingArea.Height - Me.Top - 10
			End If
			HoseShta = 0
			' This is the default shift table: row k gives the three middle points for level k,
			' and row 0 puts them on the identity diagonal.
			ShfTb(0) = "63 63 127 127 191 191"
			ShfTb(1) = "62 63 126 127 191 192"
			ShfTb(2) = "61 63 126 128 191 193"
			ShfTb(3) = "60 63 125 128 191 194"
			ShfTb(4) = "60 63 125 129 191 194"
			ShfTb(5) = "59 63 124 129 191 195"
			ShfTb(6) = "58 63 124 130 191 196"
			ShfTb(7) = "57 63 123 130 191 197"
			ShfTb(8) = "56 63 123 131 191 198"
			ShfTb(9) = "55 63 122 131 191 199"
			ShfTb(10) = "55 63 122 132 191 200"
			ShfTb(11) = "54 63 121 132 191 201"
			ShfTb(12) = "53 63 121 133 191 201"
			ShfTb(13) = "52 63 120 133 191 202"
			ShfTb(14) = "51 63 120 134 191 203"
			ShfTb(15) = "51 63 119 134 191 204"
			ShfTb(16) = "50 63 119 135 191 205"
			ShfTb(17) = "49 63 118 135 191 206"
			ShfTb(18) = "49 63 118 136 191 207"
			ShfTb(19) = "48 63 117 136 191 207"
			ShfTb(20) = "47 63 117 137 191 208"
			subRenewTb()
			' Timer1 later enables the option handlers and repaints the plot once the form is
			' running.
			Timer1.Enabled = True
		End If
	End Sub
	''' <summary>
	''' Splits each row on spaces into at most 9 fields and converts the first six to Single. A
	''' short or non-numeric row throws, which ButtoRdtb relies on. The d*Tb columns are offsets
	''' from row 0; row 2, for example, gives dx1Tb(2)=61-63=-2 and dy3Tb(2)=193-191=2.
	''' </summary>
	Private Sub subRenewTb()
		Dim ibuf() As String = New String(9) {}
		Dim ii As Single
		For ii = 0 To 20
			ibuf = Split(ShfTb(ii), " ", 9, CompareMethod.Text)
			gx1Tb(ii) = ibuf(0)
			gy1Tb(ii) = ibuf(1)
			gx2Tb(ii) = ibuf(2)
			gy2Tb(ii) = ibuf(3)
			gx3Tb(ii) = ibuf(4)
			gy3Tb(ii) = ibuf(5)
		Next ii
		For ii = 0 To 20
			dx1Tb(ii) = gx1Tb(ii) - gx1Tb(0)
			dy1Tb(ii) = gy1Tb(ii) - gy1Tb(0)
			dx2Tb(ii) = gx2Tb(ii) - gx2Tb(0)
			dy2Tb(ii) = gy2Tb(ii) - gy2Tb(0)
			dx3Tb(ii) = gx3Tb(ii) - gx3Tb(0)
			dy3Tb(ii) = gy3Tb(ii) - gy3Tb(0)
		Next ii
	End Sub
	''' <summary>
	''' Replaces the shift table from tonshft.txt in the current directory, read as UTF-8 and split
	''' into at most 21 CRLF lines. A backup copy lets the old table be restored if parsing fails.
	''' </summary>
	Private Sub ButtoRdtb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtoRdtb.Click
		On Error Resume Next
		Dim pathNm As String = ".\tonshft.txt"
		Dim lines As String = "" 'read all in here
		Dim ibuf2(21) As String
		Dim ii As Integer
		If System.IO.File.Exists(pathNm) = True Then
			Dim oldTb() As String = ShfTb.Clone()
			lines = My.Computer.FileSystem.ReadAllText(pathNm, System.Text.Encoding.UTF8)
			ibuf2 = Split(lines, vbCrLf, 21)
			For ii = 0 To 20
				ShfTb(ii) = ibuf2(ii)
			Next ii
			' Err is cleared here so only errors raised while parsing are seen below. An error
			' inside subRenewTb ends that call, and Resume Next continues at the check.
			Err.Clear()
			subRenewTb()
			If Err.Number <> 0 Then ' a row that is not six numbers: the table stays as it was
				ShfTb = oldTb : subRenewTb()
				LabMssg.Text = "tonshft.txtの内容が不適切：読込まず"
			End If
		End If
	End Sub
	''' <summary>
	''' Runs once: it disables itself, opens the option handlers and triggers a full redraw.
	''' </summary>
	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
		Timer1.Enabled = False
		KStart = 1
		ButtReDsp.PerformClick()
	End Sub
	Private Sub SplineFrm_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
		Me.Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	''' <summary>
	''' Saves the current mode's working set as subNowSave does, then writes all four curve tables
	''' back to PhotStd so the next Load starts from them.
	''' </summary>
	Private Sub SplineFrm_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		'現在のOptNow分を、Nsokba0()等に転記
		Dim xx As Integer
		If OptNow = 0 Then
			PhotStd.Nsokba0 = PhotStd.Nsokbak
			For xx = 0 To 10
				PhotStd.Xsokba0(xx) = PhotStd.Xsokbak(xx)
				PhotStd.Ysokba0(xx) = PhotStd.Ysokbak(xx)
			Next xx
			For xx = 0 To 255
				Splin0Y(xx) = SplineY(xx)
			Next xx
		ElseIf OptNow = 1 Then
			PhotStd.Nsokba1 = PhotStd.Nsokbak
			For xx = 0 To 10
				PhotStd.Xsokba1(xx) = PhotStd.Xsokbak(xx)
				PhotStd.Ysokba1(xx) = PhotStd.Ysokbak(xx)
			Next xx
			For xx = 0 To 255
				Splin1Y(xx) = SplineY(xx)
			Next xx
		ElseIf OptNow = 2 Then
			PhotStd.Nsokba2 = PhotStd.Nsokbak
			For xx = 0 To 10
				PhotStd.Xsokba2(xx) = PhotStd.Xsokbak(xx)
				PhotStd.Ysokba2(xx) = PhotStd.Ysokbak(xx)
			Next xx
			For xx = 0 To 255
				Splin2Y(xx) = SplineY(xx)
			Next xx
		ElseIf OptNow = 3 Then
			PhotStd.Nsokba3 = PhotStd.Nsokbak
			For xx = 0 To 10
				PhotStd.Xsokba3(xx) = PhotStd.Xsokbak(xx)
				PhotStd.Ysokba3(xx) = PhotStd.Ysokbak(xx)
			Next xx
			For xx = 0 To 255
				Splin3Y(xx) = SplineY(xx)
			Next xx
		End If
		For xx = 0 To 255
			PhotStd.TonCrv0(xx) = Splin0Y(xx)
			PhotStd.TonCrv1(xx) = Splin1Y(xx)
			PhotStd.TonCrv2(xx) = Splin2Y(xx)
			PhotStd.TonCrv3(xx) = Splin3Y(xx)
		Next xx
	End Sub
	''' <summary>
	''' Stores the current level under the mode in OptNow. The option handlers call this before
	''' changing OptNow, so the level is saved under the mode being left.
	''' </summary>
	Private Sub subCntlShfCnt()
		If OptNow = 0 Then
			ShfC0 = ShfCnt
		End If
		If OptNow = 1 Then
			ShfC1 = ShfCnt
		End If
		If OptNow = 2 Then
			ShfC2 = ShfCnt
		End If
		If OptNow = 3 Then
			ShfC3 = ShfCnt
		End If
	End Sub
	''' <summary>
	''' Switching from a channel mode to the master curve first restores the unadjusted image,
	''' because mode 0's correction does not include the channel tables. The level, working points
	''' and curve are then swapped to mode 0, and the plot is redrawn without the other channels.
	''' </summary>
	Private Sub Option0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option0.CheckedChanged
		If KStart = 0 Then Exit Sub
		Dim Cancel As Boolean = eventSender.Checked
		If Cancel Then
			If OptNow > 0 Then ComModosu.PerformClick()
			subCntlShfCnt()
			ShfCnt = ShfC0
			LabMssg.Text = "Level=" & CStr(ShfCnt)
			OptOld = OptNow
			OptNow = 0
			subOption()
			subMakeSpln()
			drawP3Clear()
			subP3waku()
			subDspSokbak()
			subDspSpln()
		End If
	End Sub
	''' <summary>
	''' Only a switch from mode 0 restores the image; moving between channel modes keeps the current
	''' correction on screen. The order subCntlShfCnt, OptOld/OptNow, subOption, subMakeSpln
	''' matters, because each step reads the state the previous one leaves.
	''' </summary>
	Private Sub Option1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option1.CheckedChanged
		If KStart = 0 Then Exit Sub
		Dim Cancel As Boolean = eventSender.Checked
		If Cancel Then
			If OptNow = 0 Then ComModosu.PerformClick()
			subCntlShfCnt()
			ShfCnt = ShfC1
			LabMssg.Text = "Level=" & CStr(ShfCnt)
			OptOld = OptNow
			OptNow = 1
			subOption()
			subMakeSpln()
			drawP3Clear()
			subP3waku()
			subDspSokAll()
			subDspSplAll()
			subDspSokbak()
			subDspSpln()
		End If
	End Sub
	''' <summary>
	''' Runs the same sequence as Option1_CheckedChanged, for mode 2.
	''' </summary>
	Private Sub Option2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option2.CheckedChanged
		If KStart = 0 Then Exit Sub
		Dim Cancel As Boolean = eventSender.Checked
		If Cancel Then
			If OptNow = 0 Then ComModosu.PerformClick()
			subCntlShfCnt()
			ShfCnt = ShfC2
			LabMssg.Text = "Level=" & CStr(ShfCnt)
			OptOld = OptNow
			OptNow = 2
			subOption()
			subMakeSpln()
			drawP3Clear()
			subP3waku()
			subDspSokAll()
			subDspSplAll()
			subDspSokbak()
			subDspSpln()
		End If
	End Sub
	''' <summary>
	''' Runs the same sequence as Option1_CheckedChanged, for mode 3.
	''' </summary>
	Private Sub Option3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option3.CheckedChanged
		If KStart = 0 Then Exit Sub
		Dim Cancel As Boolean = eventSender.Checked
		If Cancel Then
			If OptNow = 0 Then ComModosu.PerformClick()
			subCntlShfCnt()
			ShfCnt = ShfC3
			LabMssg.Text = "Level=" & CStr(ShfCnt)
			OptOld = OptNow
			OptNow = 3
			subOption()
			subMakeSpln()
			drawP3Clear()
			subP3waku()
			subDspSokAll()
			subDspSplAll()
			subDspSokbak()
			subDspSpln()
		End If
	End Sub
	''' <summary>
	''' Swaps working sets. It snapshots the working points, loads the new mode's stored points,
	''' then stores the snapshot under OptOld; the snapshot is needed because loading overwrites
	''' Xsokbak/Ysokbak. SplineY can be copied to the old mode's table directly because subMakeSpln
	''' has not yet rebuilt it for the new mode.
	''' </summary>
	Private Sub subOption()
		Dim Nqq As Integer
		Dim xx As Integer
		Dim Xqq(10) As Integer
		Dim Yqq(10) As Integer
		Dim Yqq2(255) As Double
		Nqq = PhotStd.Nsokbak
		For xx = 0 To 10
			Xqq(xx) = PhotStd.Xsokbak(xx)
			Yqq(xx) = PhotStd.Ysokbak(xx)
		Next xx
		For xx = 0 To 255
			Yqq2(xx) = SplineY(xx)
		Next xx
		If OptNow = 0 Then
			PhotStd.Nsokbak = PhotStd.Nsokba0
			For xx = 0 To 10
				PhotStd.Xsokbak(xx) = PhotStd.Xsokba0(xx)
				PhotStd.Ysokbak(xx) = PhotStd.Ysokba0(xx)
			Next xx
		ElseIf OptNow = 1 Then
			PhotStd.Nsokbak = PhotStd.Nsokba1
			For xx = 0 To 10
				PhotStd.Xsokbak(xx) = PhotStd.Xsokba1(xx)
				PhotStd.Ysokbak(xx) = PhotStd.Ysokba1(xx)
			Next xx
		ElseIf OptNow = 2 Then
			PhotStd.Nsokbak = PhotStd.Nsokba2
			For xx = 0 To 10
				PhotStd.Xsokbak(xx) = PhotStd.Xsokba2(xx)
				PhotStd.Ysokbak(xx) = PhotStd.Ysokba2(xx)
			Next xx
		ElseIf OptNow = 3 Then
			PhotStd.Nsokbak = PhotStd.Nsokba3
			For xx = 0 To 10
				PhotStd.Xsokbak(xx) = PhotStd.Xsokba3(xx)
				PhotStd.Ysokbak(xx) = PhotStd.Ysokba3(xx)
			Next xx
		End If
		If OptOld = 0 Then
			PhotStd.Nsokba0 = Nqq
			For xx = 0 To 10
				PhotStd.Xsokba0(xx) = Xqq(xx)
				PhotStd.Ysokba0(xx) = Yqq(xx)
			Next xx
			For xx = 0 To 255
				Splin0Y(xx) = SplineY(xx)
			Next xx
		ElseIf OptOld = 1 Then
			PhotStd.Nsokba1 = Nqq
			For xx = 0 To 10
				PhotStd.Xsokba1(xx) = Xqq(xx)
				PhotStd.Ysokba1(xx) = Yqq(xx)
			Next xx
			For xx = 0 To 255
				Splin1Y(xx) = SplineY(xx)
			Next xx
		ElseIf OptOld = 2 Then
			PhotStd.Nsokba2 = Nqq
			For xx = 0 To 10
				PhotStd.Xsokba2(xx) = Xqq(xx)
				PhotStd.Ysokba2(xx) = Yqq(xx)
			Next xx
			For xx = 0 To 255
				Splin2Y(xx) = SplineY(xx)
			Next xx
		ElseIf OptOld = 3 Then
			PhotStd.Nsokba3 = Nqq
			For xx = 0 To 10
				PhotStd.Xsokba3(xx) = Xqq(xx)
				PhotStd.Ysokba3(xx) = Yqq(xx)
			Next xx
			For xx = 0 To 255
				Splin3Y(xx) = SplineY(xx)
			Next xx
		End If
	End Sub
	''' <summary>
	''' Button \ &amp;H100000 turns MouseButtons into 1 for left, 2 for right and 4 for middle, and
	''' the click becomes plot coordinates (x-2, 257-y). Edge clicks go to funP3OutMov. A click
	''' within 8 units of a middle point deletes it with a non-left button or starts a drag with the
	''' left one; otherwise a left click near the curve inserts a point.
	''' </summary>
	Private Sub Pict3_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Pict3.MouseDown
		Dim xx As Double
		Dim kaku As Double
		Dim ic As Integer
		Dim ib As Integer
		Dim ip As Integer
		Dim iq As Integer
		Dim [is] As Integer
		Dim NearCo As String
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Dim nX As Integer = X - 2
		Dim nY As Integer = 257 - Y
		If funP3OutMov(Button, nX, nY) = 1 Then Exit Sub
		TotCnt = 0
		Kmove = 0
		If PhotStd.Nsokbak < 3 Then GoTo lastof3
		' ip runs 2..N-1, so ip-1 covers only the middle points. The endpoints change only through
		' funP3OutMov.
		For ip = 2 To PhotStd.Nsokbak - 1
			If Math.Abs(PhotStd.Xsokbak(ip - 1) - nX) < 9 And Math.Abs(PhotStd.Ysokbak(ip - 1) - nY) < 9 Then
				If Button > 1 Then '削除
					subDspSokbak()
					subDspSpln()
					' Shifts the later points down over the deleted one. The old markers and curve
					' were erased first and are redrawn after the rebuild.
					For ic = ip + 1 To PhotStd.Nsokbak
						PhotStd.Xsokbak(ic - 2) = PhotStd.Xsokbak(ic - 1)
						PhotStd.Ysokbak(ic - 2) = PhotStd.Ysokbak(ic - 1)
					Next ic
					PhotStd.Nsokbak = PhotStd.Nsokbak - 1
					subMakeSpln()
					subDspSokbak()
					subDspSpln()
					Kmove = 0
					NearCo = CStr(PhotStd.Xsokbak(0))
					For ic = 1 To Nnn - 1
						NearCo = NearCo & "," & CStr(PhotStd.Xsokbak(ic))
					Next ic
					LabMssg.Text = "束縛点 削除(" & NearCo & ")"
					subGazoHose()
				Else '移動準備
					Kmove = ip
				End If
				Exit Sub
			End If
		Next ip
lastof3:
		If Button > 1 Then Exit Sub
		' Insertion needs a curve with at least 200 LArc points and room for another point under
		' the limit of 7.
		If 200 <= NArc And PhotStd.Nsokbak < 7 Then
			'Curveを構成する線分を求め、マウスと最近点を求める。
			kaku = 10
			' Finds the nearest LArc point within 10 units, skipping 5 entries at each end and
			' points within 5 of the border, so a new point cannot land beside an endpoint.
			For ip = 5 To NArc - 5
				If 5 < LArc(0, ip) And LArc(0, ip) < 250 And 5 < LArc(1, ip) And LArc(1, ip) < 250 Then
					xx = Math.Sqrt(((LArc(0, ip) - nX) * (LArc(0, ip) - nX)) + ((LArc(1, ip) - nY) * (LArc(1, ip) - nY)))
					If xx < kaku Then
						kaku = xx
						iq = LArc(0, ip)
						[is] = LArc(1, ip)
					End If
				End If
			Next ip
			ib = 0
			' For example, points at x 0,127,255 and a hit at x=60 give ib=1. The points at 127
			' and 255 move up to slots 2 and 3, the new point takes slot 1, Nsokbak becomes 4, and
			' Kmove=2 lets the same press drag it.
			If kaku < 5 Then '最近点で順次比較
				For ip = 1 To PhotStd.Nsokbak - 1
					If iq < PhotStd.Xsokbak(ip) Then
						ib = ip
						Exit For
					End If
				Next ip
				If ib > 0 Then
					subDspSokbak()
					subDspSpln()
					For ip = PhotStd.Nsokbak - 1 To ib Step -1
						PhotStd.Xsokbak(ip + 1) = PhotStd.Xsokbak(ip)
						PhotStd.Ysokbak(ip + 1) = PhotStd.Ysokbak(ip)
					Next ip
					PhotStd.Nsokbak = PhotStd.Nsokbak + 1
					PhotStd.Xsokbak(ib) = iq
					PhotStd.Ysokbak(ib) = [is]
					subMakeSpln()
					subDspSokbak()
					subDspSpln()
					Kmove = ib + 1
					subGazoHose()
				End If
				NearCo = CStr(PhotStd.Xsokbak(0))
				For ip = 1 To Nnn - 1
					NearCo = NearCo & "," & CStr(PhotStd.Xsokbak(ip))
				Next ip
				LabMssg.Text = "束縛点:追加(" & NearCo & ")"
			Else
				Kmove = 0
				LabMssg.Text = "束縛点:追加せず"
			End If
		Else
			LabMssg.Text = "束縛点:作成限界"
		End If
	End Sub
	''' <summary>
	''' Returns 1 when the plot coordinate is on or beyond an edge, which tells callers to stop. The
	''' left edge (y&lt;=64) and right edge (y&gt;=192) move the start or end vertically; the bottom
	''' edge (x&lt;=64) and top edge (x&gt;=160) move them horizontally, keeping at least 5 units
	''' from the neighbour. A non-left button puts the endpoint back at (0,0) or (255,255).
	''' </summary>
	Private Function funP3OutMov(ByVal argButto As Short, ByVal argX As Integer, ByVal argY As Integer) As Integer
		Dim ret As Integer = 0
		Dim Chg As Integer = 0
		' While a middle point is being dragged, the edges are ignored.
		If Kmove <> 0 Then Return ret
		If argX <= 0 Then
			ret = 1
			If argY <= 64 Then '始端左上を上下に移動(右引き戻し。)
				subDspSpln()
				If argButto = 1 Then
					PhotStd.Xsokbak(0) = 0
					PhotStd.Ysokbak(0) = argY
				Else
					PhotStd.Xsokbak(0) = 0
					PhotStd.Ysokbak(0) = 0
				End If
				Chg = 1
			End If
		ElseIf argY <= 0 Then
			ret = 1
			If argX <= 64 Then '始端右下を左右に移動(上引き戻し。)
				If PhotStd.Xsokbak(1) - 5 < argX Then
					LabMssg.Text = "始端移動:不可(X座標まずい)"
					Return ret
				End If
				subDspSpln()
				PhotStd.Xsokbak(0) = argX
				PhotStd.Ysokbak(0) = 0
				If argButto = 1 Then
					PhotStd.Xsokbak(0) = argX
					PhotStd.Ysokbak(0) = 0
				Else
					PhotStd.Xsokbak(0) = 0
					PhotStd.Ysokbak(0) = 0
				End If
				Chg = 1
			End If
		ElseIf 255 <= argX Then
			ret = 1
			If 192 <= argY And 2 <= PhotStd.Nsokbak Then '終端左上を上下に移動(右引き戻し。)
				subDspSpln()
				If argButto = 1 Then
					PhotStd.Xsokbak(PhotStd.Nsokbak - 1) = 255
					PhotStd.Ysokbak(PhotStd.Nsokbak - 1) = argY
				Else
					PhotStd.Xsokbak(PhotStd.Nsokbak - 1) = 255
					PhotStd.Ysokbak(PhotStd.Nsokbak - 1) = 255
				End If
				Chg = 1
			End If
		ElseIf 255 <= argY Then
			ret = 1
			If 160 <= argX And 2 <= PhotStd.Nsokbak Then '終端右下を左右に移動(上引き戻し。)
				If argX < PhotStd.Xsokbak(PhotStd.Nsokbak - 2) + 5 Then
					LabMssg.Text = "終端移動:不可(X座標まずい)"
					Return ret
				End If
				subDspSpln()
				If argButto = 1 Then
					PhotStd.Xsokbak(PhotStd.Nsokbak - 1) = argX
					PhotStd.Ysokbak(PhotStd.Nsokbak - 1) = 255
				Else
					PhotStd.Xsokbak(PhotStd.Nsokbak - 1) = 255
					PhotStd.Ysokbak(PhotStd.Nsokbak - 1) = 255
				End If
				Chg = 1
			End If
		End If
		' Only the curve is toggled around the change, because subDspSokbak never draws endpoint
		' markers.
		If Chg = 1 Then
			subMakeSpln()
			subDspSpln()
			subGazoHose()
		End If
		Return ret
	End Function
	''' <summary>
	''' Shows the plot coordinates. During a left drag, edge positions go to funP3OutMov first, and
	''' the dragged middle point moves only while 1&lt;Kmove&lt;Nsokbak.
	''' </summary>
	Private Sub Pict3_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Pict3.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Dim xx As Integer
		Dim yy As Integer
		Me.Cursor = System.Windows.Forms.Cursors.Cross
		xx = X - 2
		yy = 257 - Y
		LabZahyo.Text = "X" & CStr(xx) & " " & "Y" & CStr(yy)
		If Button = VB6.MouseButtonConstants.LeftButton Then
			Dim iretc As Integer
			iretc = funP3OutMov(Button, xx, yy)
			If iretc = 1 Then Exit Sub
			If Kmove = 0 Then Exit Sub
			If xx < 0 Then xx = 0
			If yy < 0 Then yy = 0
			If xx > 255 Then xx = 255
			If yy > 255 Then yy = 255
			If 1 < Kmove And Kmove < PhotStd.Nsokbak Then
				LabMssg.Text = "(P3MouMov) Kmove= " & CStr(Kmove)
				' The point must stay more than 5 units from both neighbours; neighbours at 63 and
				' 191, for example, allow x 69..185. Moves outside that range are ignored rather
				' than clamped.
				If PhotStd.Xsokbak(Kmove - 2) + 5 < xx And xx < PhotStd.Xsokbak(Kmove) - 5 Then
					subDspSokbak() '削除
					subDspSpln() '削除
					PhotStd.Xsokbak(Kmove - 1) = xx
					PhotStd.Ysokbak(Kmove - 1) = yy
					subMakeSpln()
					subDspSokbak()
					subDspSpln()
					TotCnt = TotCnt + 1
					' The image is re-applied only on every fifth accepted step, and MouseUp
					' applies the final position.
					If TotCnt Mod 5 = 0 Then subGazoHose()
				End If
			End If
		End If
	End Sub
	Private Sub Pict3_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Pict3.MouseUp
		Dim Button As Short = eventArgs.Button \ &H100000
		If Button = VB6.MouseButtonConstants.LeftButton Then
			If 0 < Kmove Then
				' Any press that set Kmove, including one with no movement, re-applies the image
				' here.
				subGazoHose()
			End If
		End If
		Kmove = 0
	End Sub
	''' <summary>
	''' Reads the clicked pixel from the unadjusted preview (bytes B,G,R) and picks its input level
	''' for the current mode. It then marks (level, SplineY(level)) on the plot with a reversible
	''' 7×7 fill. In mode 0 the level is (R+2G+0.38B)/3.38, so R=G=B=100 gives 100.
	''' </summary>
	Private Sub SplPict_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SplPict.MouseDown
		Dim intAveSita As Integer
		Dim intAveKuri As Integer
		Dim intRe As Integer
		Dim intGr As Integer
		Dim intBa As Integer
		Dim pp As System.Drawing.Point
		Dim P As System.Drawing.Point
		Dim R As Rectangle
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		intBa = BmpSpTb0(CInt(Y) * ScnSpHaba + CInt(X) * 3)
		intGr = BmpSpTb0(CInt(Y) * ScnSpHaba + CInt(X) * 3 + 1)
		intRe = BmpSpTb0(CInt(Y) * ScnSpHaba + CInt(X) * 3 + 2)
		LabMssg.Text = "(R,G,B)=" & CStr(intRe) & "," & CStr(intGr) & "," & CStr(intBa)
		If OptNow = 0 Then
			intAveKuri = (intRe + intGr * 2 + intBa * 0.38) / 3.38
			intAveSita = Fix((intBa + intRe + intGr) / 3 + 0.5)
			MarkX = intAveKuri
			MarkColr = Color.FromArgb(90, 90, 90)
			LabMssg.Text = LabMssg.Text & " ave=" & CStr(intAveSita) & " 輝度=" & CStr(intAveKuri)
		ElseIf OptNow = 1 Then
			MarkX = intRe
			MarkColr = Color.FromArgb(160, 80, 80)
		ElseIf OptNow = 2 Then
			MarkX = intGr
			MarkColr = Color.FromArgb(80, 160, 80)
		ElseIf OptNow = 3 Then
			MarkX = intBa
			MarkColr = Color.FromArgb(80, 80, 160)
		End If
		' The clamps keep MarkX a valid SplineY index.
		If MarkX < 0 Then MarkX = 0
		If MarkX > 255 Then MarkX = 255
		MarkY = Fix(SplineY(MarkX) + 0.5)
		LabMssg.Text = LabMssg.Text & "  " & "(X,Y)=" & "(" & CStr(MarkX) & "," & CStr(MarkY) & ")"
		P.X = MarkX + 2
		P.Y = 257 - MarkY
		pp = Pict3.PointToScreen(P)
		R = New Rectangle(pp.X - 3, pp.Y - 3, 7, 7)
		ControlPaint.FillReversibleRectangle(R, MarkColr)
	End Sub
	Private Sub SplPict_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SplPict.MouseMove
		Me.Cursor = System.Windows.Forms.Cursors.Cross
	End Sub
	''' <summary>
	''' Repeats the same reversible fill at the stored mark position, which erases the marker drawn
	''' on mouse-down.
	''' </summary>
	Private Sub SplPict_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SplPict.MouseUp
		Dim pp As System.Drawing.Point
		Dim P As System.Drawing.Point
		Dim R As Rectangle
		P.X = MarkX + 2
		P.Y = 257 - MarkY
		pp = Pict3.PointToScreen(P)
		R = New Rectangle(pp.X - 3, pp.Y - 3, 7, 7)
		ControlPaint.FillReversibleRectangle(R, MarkColr)
	End Sub
	''' <summary>
	''' Clears Pict3 and empties the replay records, so later draws start a fresh list.
	''' </summary>
	Private Sub drawP3Clear()
		Dim myGraph As System.Drawing.Graphics
		P3LiCnt = -1
		P3TxCnt = -1
		myGraph = Pict3.CreateGraphics
		myGraph.Clear(Pict3.BackColor)
		myGraph.Dispose()
	End Sub
	''' <summary>
	''' Replays the recorded lines, using the colour byte order described in drawP3DrwLin.
	''' </summary>
	Private Sub drawP3Draw()
		Dim myGraph As System.Drawing.Graphics
		Dim MPen As System.Drawing.Pen
		Dim ii As Integer
		Dim iR As Integer
		Dim iG As Integer
		Dim iB As Integer
		Dim ix1 As Single
		Dim ix2 As Single
		Dim iy1 As Single
		Dim iy2 As Single
		If P3LiCnt >= 0 Then
			myGraph = Pict3.CreateGraphics
			For ii = 0 To P3LiCnt
				iB = P3LColr(0, ii)
				iG = P3LColr(1, ii)
				iR = P3LColr(2, ii)
				ix1 = P3LinTb(0, ii)
				iy1 = P3LinTb(1, ii)
				ix2 = P3LinTb(2, ii)
				iy2 = P3LinTb(3, ii)
				MPen = New System.Drawing.Pen(Color.FromArgb(iB, iG, iR))
				myGraph.DrawLine(MPen, ix1, iy1, ix2, iy2)
				MPen.Dispose()
			Next ii
			myGraph.Dispose()
		End If
	End Sub
	''' <summary>
	''' Records a line, then draws it. argColr comes from RGB(), which keeps red in the low byte, so
	''' ixB holds red and ixR blue, and FromArgb(ixB, ixG, ixR) gives the intended colour. Only
	''' entries up to index 2000 are recorded.
	''' </summary>
	Private Sub drawP3DrwLin(ByVal argColr As Integer, ByVal argX1 As Short, ByVal argY1 As Short, ByVal argX2 As Short, ByVal argY2 As Short)
		Dim myGraph As System.Drawing.Graphics
		Dim myPen As System.Drawing.Pen
		Dim ixR As Integer
		Dim ixG As Integer
		Dim ixB As Integer
		If P3LiCnt < 2000 Then
			P3LiCnt = P3LiCnt + 1
			ixR = argColr \ &H10000
			ixG = (argColr - ixR * &H10000) \ 256
			ixB = (argColr - (ixR * &H10000) - (ixG * 256))
			P3LColr(0, P3LiCnt) = ixB
			P3LColr(1, P3LiCnt) = ixG
			P3LColr(2, P3LiCnt) = ixR
			P3LinTb(0, P3LiCnt) = argX1
			P3LinTb(1, P3LiCnt) = argY1
			P3LinTb(2, P3LiCnt) = argX2
			P3LinTb(3, P3LiCnt) = argY2
		End If
		myPen = New System.Drawing.Pen(Color.FromArgb(ixB, ixG, ixR))
		myGraph = Pict3.CreateGraphics
		myGraph.DrawLine(myPen, argX1, argY1, argX2, argY2)
		myGraph.Dispose()
		myPen.Dispose()
	End Sub
	Private Sub drawP3Print(ByVal argMoj As String, ByVal argColr As Integer, ByVal argX As Short, ByVal argY As Short)
		Dim vMoj() As String
		Dim ix2 As Integer
		Dim iR As Integer
		Dim iG As Integer
		Dim iB As Integer
		Dim myFont As System.Drawing.Font
		Dim G As System.Drawing.Graphics
		Dim sBrush As System.Drawing.SolidBrush
		Dim ix1 As Single
		Dim iy As Single
		Dim ii As Integer
		vMoj = Split(argMoj, vbCrLf, -1, CompareMethod.Text)
		If argMoj <> "" And P3TxCnt < 500 Then
			ix2 = P3TxCnt + 1
			iR = argColr \ &H10000
			iG = (argColr - iR * &H10000) \ 256
			iB = argColr - iR * &H10000 - iG * 256
			For ii = 0 To UBound(vMoj)
				P3TxCnt = P3TxCnt + 1
				P3TxtTb(P3TxCnt) = vMoj(ii)
				P3TColr(0, P3TxCnt) = iB
				P3TColr(1, P3TxCnt) = iG
				P3TColr(2, P3TxCnt) = iR
				If argX = -1 And P3TxCnt >= 1 Then
					P3TlocX(P3TxCnt) = 1
					P3TlocY(P3TxCnt) = P3TlocY(P3TxCnt - 1) + 13
				Else
					P3TlocX(P3TxCnt) = argX
					P3TlocY(P3TxCnt) = argY + ii * 13
				End If
			Next ii
		Else
			ix2 = 0
		End If
		G = Pict3.CreateGraphics()
		myFont = New System.Drawing.Font("ＭＳ ゴシック", 10)
		For ii = ix2 To P3TxCnt
			iB = P3TColr(0, ii)
			iG = P3TColr(1, ii)
			iR = P3TColr(2, ii)
			sBrush = New System.Drawing.SolidBrush(Color.FromArgb(iB, iG, iR))
			If P3TlocX(ii) = -1 Then
				ix1 = 1
				iy = (ii * 13)
			Else
				ix1 = P3TlocX(ii)
				iy = P3TlocY(ii)
			End If
			G.DrawString(P3TxtTb(ii), myFont, sBrush, ix1, iy)
			sBrush.Dispose()
		Next ii
		myFont.Dispose()
		G.Dispose()
	End Sub
	''' <summary>
	''' Installs the default three middle points on the diagonal, matching row 0 of the shift table.
	''' It keeps the start point, sets the end to (255,255) and toggles the new markers on. The
	''' curve is not rebuilt here.
	''' </summary>
	Private Sub subSokBak3()
		PhotStd.Xsokbak(1) = 63
		PhotStd.Ysokbak(1) = 63
		PhotStd.Xsokbak(2) = 127
		PhotStd.Ysokbak(2) = 127
		PhotStd.Xsokbak(3) = 191
		PhotStd.Ysokbak(3) = 191
		PhotStd.Xsokbak(4) = 255
		PhotStd.Ysokbak(4) = 255
		PhotStd.Nsokbak = 5
		ShfCnt = 0
		subDspSokbak()
	End Sub
	''' <summary>
	''' With no middle points, this installs the defaults instead of shifting. Otherwise it acts
	''' only with exactly three middle points, raises the level up to 20 and places the points from
	''' that table row.
	''' </summary>
	Private Sub ButtoLU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtoLU.Click
		If PhotStd.Nsokbak <= 2 Then
			subSokBak3()
			Exit Sub
		End If
		If PhotStd.Nsokbak <> 5 Then
			LabMssg.Text = "中間束縛点が無いまたは３個の場合のみ"
		Else
			LabMssg.Text = ""
			ShfCnt = ShfCnt + 1
			If ShfCnt > 20 Then ShfCnt = 20
			subDspSokbak() '削除
			subDspSpln() '削除
			' Positive levels apply the row offsets directly, so level 2 gives (61,63), (126,128)
			' and (191,193). Negative levels mirror the row, with point 1 taking point 3's negated
			' offsets and point 3 taking point 1's. Level -2 thus gives point 1 (63,61) and point
			' 3 (193,191).
			If ShfCnt >= 0 Then
				PhotStd.Xsokbak(1) = gx1Tb(0) + dx1Tb(ShfCnt)
				PhotStd.Ysokbak(1) = gy1Tb(0) + dy1Tb(ShfCnt)
				PhotStd.Xsokbak(2) = gx2Tb(0) + dx2Tb(ShfCnt)
				PhotStd.Ysokbak(2) = gy2Tb(0) + dy2Tb(ShfCnt)
				PhotStd.Xsokbak(3) = gx3Tb(0) + dx3Tb(ShfCnt)
				PhotStd.Ysokbak(3) = gy3Tb(0) + dy3Tb(ShfCnt)
			Else
				PhotStd.Xsokbak(1) = gx1Tb(0) - dx3Tb(0 - ShfCnt)
				PhotStd.Ysokbak(1) = gy1Tb(0) - dy3Tb(0 - ShfCnt)
				PhotStd.Xsokbak(2) = gx2Tb(0) - dx2Tb(0 - ShfCnt)
				PhotStd.Ysokbak(2) = gy2Tb(0) - dy2Tb(0 - ShfCnt)
				PhotStd.Xsokbak(3) = gx3Tb(0) - dx1Tb(0 - ShfCnt)
				PhotStd.Ysokbak(3) = gy3Tb(0) - dy1Tb(0 - ShfCnt)
			End If
			subMakeSpln()
			subDspSokbak()
			subDspSpln()
			subGazoHose()
			LabMssg.Text &= vbCrLf & "Level=" & CStr(ShfCnt)
		End If
	End Sub
	''' <summary>
	''' Works like ButtoLU_Click but lowers the level, down to -20.
	''' </summary>
	Private Sub ButtoRD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtoRD.Click
		If PhotStd.Nsokbak <= 2 Then
			subSokBak3()
			Exit Sub
		End If
		If PhotStd.Nsokbak <> 5 Then
			LabMssg.Text = "中間束縛点が無いまたは３個の場合のみ"
		Else
			LabMssg.Text = ""
			ShfCnt = ShfCnt - 1
			If ShfCnt < -20 Then ShfCnt = -20
			subDspSokbak() '削除
			subDspSpln() '削除
			If ShfCnt >= 0 Then
				PhotStd.Xsokbak(1) = gx1Tb(0) + dx1Tb(ShfCnt)
				PhotStd.Ysokbak(1) = gy1Tb(0) + dy1Tb(ShfCnt)
				PhotStd.Xsokbak(2) = gx2Tb(0) + dx2Tb(ShfCnt)
				PhotStd.Ysokbak(2) = gy2Tb(0) + dy2Tb(ShfCnt)
				PhotStd.Xsokbak(3) = gx3Tb(0) + dx3Tb(ShfCnt)
				PhotStd.Ysokbak(3) = gy3Tb(0) + dy3Tb(ShfCnt)
			Else
				PhotStd.Xsokbak(1) = gx1Tb(0) - dx3Tb(0 - ShfCnt)
				PhotStd.Ysokbak(1) = gy1Tb(0) - dy3Tb(0 - ShfCnt)
				PhotStd.Xsokbak(2) = gx2Tb(0) - dx2Tb(0 - ShfCnt)
				PhotStd.Ysokbak(2) = gy2Tb(0) - dy2Tb(0 - ShfCnt)
				PhotStd.Xsokbak(3) = gx3Tb(0) - dx1Tb(0 - ShfCnt)
				PhotStd.Ysokbak(3) = gy3Tb(0) - dy1Tb(0 - ShfCnt)
			End If
			subMakeSpln()
			subDspSokbak()
			subDspSpln()
			subGazoHose()
			LabMssg.Text &= vbCrLf & "Level=" & CStr(ShfCnt)
		End If
	End Sub
End Class
