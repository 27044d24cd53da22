' Handles mouse input and drawing for three picture boxes on the form. On Pict2 the user can read
' a pixel's colour, pan the image, drag the edges of a clip rectangle, or move the corners of a
' four-corner outline; Pict3 is a handle grid for dragging the same outline. Mouse-down handlers
' store their choice (nearest corner or edge, or a zone) in P2hantei or P3Zone, and the matching
' mouse-move handlers read it to edit AfinPnt or ClipPnt, so each drag depends on the preceding
' mouse-down. Lines on Pict1 and Pict2, and text on Pict1, are drawn straight away and also
' recorded in counted tables so they can be replayed; a count of -1 means empty. Colours are
' passed as integers with red in the low byte, the RGB layout.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form
	
	'-------------- Pict1 --------------
	'-------------- Pict2 --------------
	'-------------- Pict3 --------------
	'------------------------
	'------------------------
	
	
	Private Sub Pict2_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Pict2.MouseDown
		' MouseButtons values are multiples of &H100000, so integer division maps Left to 1 and
		' Right to 2, matching the VB6 constants tested below; no button gives 0.
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Dim Gcod As Integer
		Dim gRh As Integer
		Dim gGu As Integer
		Dim gBl As Integer
		Dim Moji As String
		
		Dim lxm As Integer
		Dim lx1, ly1, lx2, ly2 As Integer
		Dim lx3, lx4 As Integer
		
		Dim xn, yn As Integer
		Dim lpx, lpy As Single
		
		' Converts the pointer position from control space to image space; every later comparison
		' against AfinPnt, ClipPnt and the pixel table uses xn and yn.
		xn = CInt(X * HyojBnbo)
		yn = CInt(Y * HyojBnbo)
		
		' -1 means nothing picked; Pict2_MouseMove acts only on the values 1 to 4 set by the clip
		' branch.
		P2hantei = -1
		
		' Outline editing needs AfinBFlg = 1 and the seventh character of StdSett to be "1";
		' otherwise the click goes on to clipping, pixel readout or the list box.
		If AfinBFlg = 1 And PhotStd.StdSett.Substring(6, 1) = "1" Then
			Cursor = System.Windows.Forms.Cursors.Cross
			
			If Button = VB6.MouseButtonConstants.LeftButton Then
				lx1 = CInt(System.Math.Sqrt((AfinPnt(0, 0) - xn) * (AfinPnt(0, 0) - xn) + (AfinPnt(1, 0) - yn) * (AfinPnt(1, 0) - yn)))
				lx2 = CInt(System.Math.Sqrt((AfinPnt(0, 1) - xn) * (AfinPnt(0, 1) - xn) + (AfinPnt(1, 1) - yn) * (AfinPnt(1, 1) - yn)))
				lx3 = CInt(System.Math.Sqrt((AfinPnt(0, 2) - xn) * (AfinPnt(0, 2) - xn) + (AfinPnt(1, 2) - yn) * (AfinPnt(1, 2) - yn)))
				lx4 = CInt(System.Math.Sqrt((AfinPnt(0, 3) - xn) * (AfinPnt(0, 3) - xn) + (AfinPnt(1, 3) - yn) * (AfinPnt(1, 3) - yn)))
				
				' Picks the corner nearest the click by straight-line distance; starting at 99999
				' lets any real distance win, and strict < gives ties to the lower corner index.
				ly1 = 99999
				
				If lx1 < ly1 Then
					ly1 = lx1
					P2hantei = 0
				End If
				
				If lx2 < ly1 Then
					ly1 = lx2
					P2hantei = 1
				End If
				
				If lx3 < ly1 Then
					ly1 = lx3
					P2hantei = 2
				End If
				
				If lx4 < ly1 Then
					ly1 = lx4
					P2hantei = 3
				End If
				
				' The outline routine runs once with the old corner and again with the new one,
				' around the update.
				If 0 <= P2hantei And P2hantei <= 3 Then
					subDsp4kaku()
					AfinPnt(0, P2hantei) = xn
					AfinPnt(1, P2hantei) = yn
					subDsp4kaku()
				End If
				
				Dim Rtio As Single
				' Bottom-edge width (corner 2 minus corner 3) over top-edge width (corner 1 minus
				' corner 0); equal widths give 1.
				Rtio = CSng((AfinPnt(0, 2) - AfinPnt(0, 3)) / (AfinPnt(0, 1) - AfinPnt(0, 0)))
				LabMssg.Text = "下辺/上辺= " & Rtio
				
				Dim L01, Rx01, Ry01 As Single
				Dim L02, Rx02, Ry02 As Single
				
				Rx01 = AfinPnt(0, 0) - AfinPnt(0, 3)
				Ry01 = AfinPnt(1, 0) - AfinPnt(1, 3)
				L01 = CSng(System.Math.Sqrt(Rx01 * Rx01 + Ry01 * Ry01))
				' Side length divided by its vertical extent, negated because the lower corner has
				' the larger y. Example: corner 0 at (100,50) and corner 3 at (80,250) give
				' Rx01=20, Ry01=-200, L01≈201.0, so lpx≈1.005; a vertical side gives exactly 1.
				lpx = -(L01 / Ry01)
				Rx02 = AfinPnt(0, 1) - AfinPnt(0, 2)
				Ry02 = AfinPnt(1, 1) - AfinPnt(1, 2)
				L02 = CSng(System.Math.Sqrt(Rx02 * Rx02 + Ry02 * Ry02))
				lpy = -(L02 / Ry02)
				
				LabMssg.Text = LabMssg.Text & vbCrLf & "L1/y1=" & lpx & " L2/y2=" & lpy
				
				TextKdai_1.Text = ((lpx + lpy) / 2.0).ToString("0.0000")
			End If
			
		Else
			If KClipFlg = 1 Then
				
				If Button = VB6.MouseButtonConstants.LeftButton Then
					' Distances are measured along one axis only. The nearest edge becomes
					' P2hantei 1 (left), 2 (right), 3 (top) or 4 (bottom), which Pict2_MouseMove
					' then drags; ties keep the earlier edge.
					lx1 = Math.Abs(ClipPnt(0, 0) - xn)
					lx2 = Math.Abs(ClipPnt(0, 1) - xn)
					ly1 = Math.Abs(ClipPnt(1, 0) - yn)
					ly2 = Math.Abs(ClipPnt(1, 1) - yn)
					
					lxm = 99999
					If lx1 < lxm Then
						lxm = lx1
						P2hantei = 1
						Cursor = System.Windows.Forms.Cursors.SizeWE
					End If
					If lx2 < lxm Then
						lxm = lx2
						P2hantei = 2
						Cursor = System.Windows.Forms.Cursors.SizeWE
					End If
					If ly1 < lxm Then
						lxm = ly1
						P2hantei = 3
						Cursor = System.Windows.Forms.Cursors.SizeNS
					End If
					If ly2 < lxm Then
						lxm = ly2
						P2hantei = 4
						Cursor = System.Windows.Forms.Cursors.SizeNS
					End If
					
				ElseIf Button = VB6.MouseButtonConstants.RightButton Then
					' A right click cancels clipping: the frame routine runs once more, the flag
					' is cleared and the clip commands are turned back on.
					subDspWaku()
					KClipFlg = 0
					LabMssg.Text = "クリップ位置を解除した。"
					Call subComEnab("clip", True)
				End If
				
			ElseIf Button = VB6.MouseButtonConstants.LeftButton Then
				ListBox1.Visible = False
				If Pict2.Image IsNot Nothing Then
					' This control-space point becomes the pan anchor that Pict2_MouseMove
					' measures drags from.
					PicSx2 = CInt(X)
					PicSy2 = CInt(Y)
					
					' Byte offset into BmpTb2: yn rows of ScnHaba2 bytes plus 3 bytes per pixel,
					' stored blue, green, red. Example: ScnHaba2=1920, xn=10, yn=2 gives
					' 3840+30=3870, so bytes 3870 to 3872 are read.
					Gcod = (yn * PhotStd.ScnHaba2 + (xn * 3))
					' The upper bound keeps Gcod+2 inside the table, and xn < BmpWdt2 keeps a
					' point past the right edge from reading into the row's tail.
					If 0 <= Gcod And xn < PhotStd.BmpWdt2 And Gcod <= PhotStd.ScnHaba2 * PhotStd.BmpHgt2 - 3 Then
						gBl = PhotStd.BmpTb2(Gcod)
						gGu = PhotStd.BmpTb2(Gcod + 1)
						gRh = PhotStd.BmpTb2(Gcod + 2)
						
						Moji = "下図(R,G,B)=" & gRh & "," & gGu & "," & gBl
						LabMssg.Text = "(" & xn & "," & yn & ")" & Moji
						Dim lGcod As Integer
						' Repacks the channels with red in the low byte, the layout drawP3Print
						' takes, so a swatch is printed in the picked colour ahead of the values.
						lGcod = gRh + (gGu * 256) + (gBl * 65536)
						
						drawP3Print("■", lGcod, -1, -1)
						drawP3Print(Moji, &H202020, 18, P3TlocY(P3TxCnt))
						
					Else
						LabMssg.Text = "(" & xn & "," & yn & ")座標がPicture2の外"
					End If
				End If
			Else
				' Any other button outside clipping shows ListBox1 at the click point, converted
				' from Pict2 coordinates to those of its container.
				ListBox1.Left = CInt(Pict2.Left + X)
				ListBox1.Top = CInt(Pict2.Top + Y)
				ListBox1.Visible = True
				ListBox1.BringToFront()
				
			End If
		End If
	End Sub
	
	
	Private Sub Pict2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Pict2.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Dim xn, yn As Integer
		
		Dim lx10 As Integer
		Dim ly10 As Integer
		Dim lx20 As Integer
		Dim ly20 As Integer
		
		xn = CInt(X * HyojBnbo)
		yn = CInt(Y * HyojBnbo)
		
		' With no button held, the cursor only hints at an edge within 6 image pixels; the test
		' order gives left, right, top, then bottom priority.
		If Button = 0 And KClipFlg = 1 Then
			lx10 = Math.Abs(ClipPnt(0, 0) - xn)
			lx20 = Math.Abs(ClipPnt(0, 1) - xn)
			ly10 = Math.Abs(ClipPnt(1, 0) - yn)
			ly20 = Math.Abs(ClipPnt(1, 1) - yn)
			
			If lx10 < 6 Then
				Cursor = System.Windows.Forms.Cursors.SizeWE
			ElseIf lx20 < 6 Then
				Cursor = System.Windows.Forms.Cursors.SizeWE
			ElseIf ly10 < 6 Then
				Cursor = System.Windows.Forms.Cursors.SizeNS
			ElseIf ly20 < 6 Then
				Cursor = System.Windows.Forms.Cursors.SizeNS
			Else
				Cursor = System.Windows.Forms.Cursors.Cross
			End If
			
		ElseIf Button = VB6.MouseButtonConstants.LeftButton And KClipFlg = 1 Then
			' Drags the edge chosen on mouse-down, with the frame routine run before and after.
			' Left and top are refused below 0, right and bottom beyond BmpWdt2 and BmpHgt2; a
			' refused move leaves the edge in place.
			subDspWaku()
			If P2hantei = 1 Then
				If 0 <= xn Then
					ClipPnt(0, 0) = xn
				End If
			ElseIf P2hantei = 2 Then
				If xn <= PhotStd.BmpWdt2 Then
					ClipPnt(0, 1) = xn
				End If
			ElseIf P2hantei = 3 Then
				If 0 <= yn Then
					ClipPnt(1, 0) = yn
				End If
			ElseIf P2hantei = 4 Then
				If yn <= PhotStd.BmpHgt2 Then
					ClipPnt(1, 1) = yn
				End If
			End If
			subDspWaku()
			
			
		Else
			Cursor = System.Windows.Forms.Cursors.Cross
			
			' Panning is armed by time: once KpmvJkok is set, the first move more than 0.5 seconds
			' later (DateAndTime.Timer counts seconds since midnight) sets KpmvMod to 1 and clears
			' the stamp; while KpmvMod is 0, movement is ignored.
			If KpmvJkok > 0 And (DateAndTime.Timer - KpmvJkok) > 0.5 Then
				KpmvJkok = 0
				KpmvMod = 1
			ElseIf KpmvMod = 0 Then
			ElseIf Button = 0 Then
				PicSx2 = CInt(X)
				PicSy2 = CInt(Y)
			ElseIf Button = VB6.MouseButtonConstants.LeftButton Then
				' Moves the control by the pointer's offset from the anchor. The anchor stays
				' fixed because moving the control puts the pointer back at the same place inside
				' it.
				Pict2.Left = CInt(Pict2.Left + X - PicSx2)
				Pict2.Top = CInt(Pict2.Top + Y - PicSy2)
			End If
			
		End If
	End Sub
	
	
	Private Sub Pict2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pict2.Paint
		' With no image assigned, nothing is drawn here; the repaint is flagged and Timer1 is
		' started.
		If Pict2.Image Is Nothing Then
			P2rePaint = 1
			Timer1.Enabled = True
		End If
		
	End Sub
	
	Private Sub Pict3_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Pict3.MouseDown
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Dim StrMss As String
		
		Dim Pn3X, Pn3Ysw As Integer
		
		If Button = VB6.MouseButtonConstants.LeftButton And AfinBFlg = 1 Then
			' Grid zones: the 66-pixel corner squares are 0 top-left, 1 top-right, 2 bottom-right
			' and 3 bottom-left, the same order as the AfinPnt corners; the bottom middle is 9;
			' the top middle and the middle band stay -1. Example: a click at (30,220) gives 3.
			P3Zone = -1
			If Y < 66 Then
				If X < 66 Then
					P3Zone = 0
				ElseIf X > 193 Then
					P3Zone = 1
				End If
			ElseIf Y > 193 Then
				If X < 66 Then
					P3Zone = 3
				ElseIf X > 193 Then
					P3Zone = 2
				Else
					P3Zone = 9
				End If
			End If
		End If
		
		' Saved for every button and mode, so the first move measures its delta from here.
		P3oldX = X
		P3oldY = Y
		
		' Y is flipped so it grows upward: a click at (130,129) shows X=128, Y=128.
		Pn3X = CInt(X - 2)
		Pn3Ysw = CInt(256 + 1 - Y)
		
		StrMss = "（参考座標）X=" & Pn3X & "、Y=" & Pn3Ysw
		
		LabMssg.Text = StrMss
		If AfinBFlg = 1 Then
			LabMssg.Text = LabMssg.Text & " Zone=" & P3Zone
		End If
		
	End Sub
	
	
	Private Sub Pict3_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Pict3.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		
		Cursor = System.Windows.Forms.Cursors.Cross
		
		If Button = VB6.MouseButtonConstants.LeftButton And AfinBFlg = 1 Then
			Dim wm, hm As Single
			Dim lx1, ly1, L1 As Single
			Dim lx2, ly2, L2 As Single
			Dim Rtio As Single
			Dim lpx, lpy As Single
			
			wm = X - P3oldX
			hm = Y - P3oldY
			
			subDsp4kaku()
			
			' Zones 0 to 3 move one corner freely. Zone -1 edits the top edge and 9 the bottom
			' edge: a mostly vertical drag spreads the edge's two corners apart (down) or draws
			' them together (up), while a mostly horizontal drag shifts both sideways.
			If 0 <= P3Zone And P3Zone <= 3 Then
				AfinPnt(0, P3Zone) = CInt(AfinPnt(0, P3Zone) + (wm * HyojBnbo))
				AfinPnt(1, P3Zone) = CInt(AfinPnt(1, P3Zone) + (hm * HyojBnbo))
			ElseIf P3Zone = -1 Then
				If Math.Abs(wm) < Math.Abs(hm) Then
					AfinPnt(0, 0) = CInt(AfinPnt(0, 0) - (hm * HyojBnbo))
					AfinPnt(0, 1) = CInt(AfinPnt(0, 1) + (hm * HyojBnbo))
				Else
					AfinPnt(0, 0) = CInt(AfinPnt(0, 0) + (wm * HyojBnbo))
					AfinPnt(0, 1) = CInt(AfinPnt(0, 1) + (wm * HyojBnbo))
				End If
				
			ElseIf P3Zone = 9 Then
				If Math.Abs(wm) < Math.Abs(hm) Then
					AfinPnt(0, 3) = CInt(AfinPnt(0, 3) - (hm * HyojBnbo))
					AfinPnt(0, 2) = CInt(AfinPnt(0, 2) + (hm * HyojBnbo))
				Else
					AfinPnt(0, 3) = CInt(AfinPnt(0, 3) + (wm * HyojBnbo))
					AfinPnt(0, 2) = CInt(AfinPnt(0, 2) + (wm * HyojBnbo))
				End If
			End If
			
			subDsp4kaku()
			
			' The anchor moves on with every event, so each delta is incremental and CInt rounding
			' is applied per step.
			P3oldX = X
			P3oldY = Y
			
			
			' Same ratio and side factors as in Pict2_MouseDown, recomputed after each drag step.
			Rtio = CSng((AfinPnt(0, 2) - AfinPnt(0, 3)) / (AfinPnt(0, 1) - AfinPnt(0, 0)))
			LabMssg.Text = "下辺/上辺= " & Rtio
			
			lx1 = AfinPnt(0, 0) - AfinPnt(0, 3)
			ly1 = AfinPnt(1, 0) - AfinPnt(1, 3)
			L1 = CSng(System.Math.Sqrt(lx1 * lx1 + ly1 * ly1))
			lpx = -(L1 / ly1)
			
			lx2 = AfinPnt(0, 1) - AfinPnt(0, 2)
			ly2 = AfinPnt(1, 1) - AfinPnt(1, 2)
			L2 = CSng(System.Math.Sqrt(lx2 * lx2 + ly2 * ly2))
			lpy = -(L2 / ly2)
			
			LabMssg.Text = LabMssg.Text & vbCrLf & "L1/y1=" & lpx & " L2/y2=" & lpy
			
			TextKdai_1.Text = ((lpx + lpy) / 2.0).ToString("0.0000")
		End If
	End Sub
	
	
	Private Sub Pict3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pict3.Paint
		' Pict3 never draws during its own paint; it only flags a repaint and starts Timer1.
		P3rePaint = 1
		Timer1.Enabled = True
	End Sub
	
	
	Private Sub TextHei_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextHei.TextChanged
		Dim sPtn As String
		' Maps brightness steps -2 to 2 to one gamma text for all three channels; each positive
		' step is the reciprocal of the matching negative one (1/0.7≈1.4286, 1/0.8367≈1.1952). Any
		' other text empties all three boxes.
		sPtn = ""
		If TextHei.Text = "-2" Then
			sPtn = "0.7"
		ElseIf TextHei.Text = "-1" Then
			sPtn = "0.8367"
		ElseIf TextHei.Text = "0" Then
			sPtn = "1.0"
		ElseIf TextHei.Text = "1" Then
			sPtn = "1.1952"
		ElseIf TextHei.Text = "2" Then
			sPtn = "1.4286"
		End If
		
		TxtGamm0.Text = sPtn
		TxtGamm1.Text = sPtn
		TxtGamm2.Text = sPtn
		
	End Sub
	
	
	Private Sub TextWaiBk_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextWaiBk.TextChanged
		
		' Editing either wait box resets HyoOn to 0.
		HyoOn = 0
		
	End Sub


	Private Sub TextWaiRt_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextWaiRt.TextChanged
		
		HyoOn = 0
		
	End Sub

	
	Private Sub subUpdCnt()
		
		ReNewCnt = ReNewCnt + 1
		LabUpdCnt.Text = "upd:" & ReNewCnt.ToString
		
	End Sub
	
	Private Function funMsgBox(ByRef argMoj As String, ByRef argLng As Integer) As String
		' With Resume Next, a failure while building or showing the dialog is skipped and reported
		' on Pict3; the function then returns whatever mjYesNo held, or the empty start value.
		On Error Resume Next
		Dim wwk As String

		Dim Form2 As New mBoxFrm
		wwk = ""
		' OkOnly shows one OK button, and any other style shows Yes/No.
		If argLng = MsgBoxStyle.OkOnly Then
			Form2.ComYes.Visible = False
			Form2.ComNO.Text = "OK"
		Else
			Form2.ComYes.Visible = True
			Form2.ComNO.Text = "NO"
		End If
		Form2.Label1.Text = argMoj
		Form2.ShowDialog()
		wwk = Form2.mjYesNo
		
		If Err.Number > 0 Then
			drawP3Print("-----(funMsgBox...Error)-----", &H202020, -1, -1)
			Err.Clear()
		End If
		
		Form2.Dispose()
		
		funMsgBox = wwk
		
	End Function
	Private Function funP1prin() As String
		Dim wwk As String
		wwk = ""

		' Clears Pict1 and its recorded tables, then labels it in grey when P1DspSansyo is 1; the
		' return value is always empty.
		drawP1Clear()
		If P1DspSansyo = 1 Then
			drawP1Print("参照画像", RGB(128, 128, 128), -1, -1)
		End If

		funP1prin = wwk
		
	End Function
	
	Sub subDrawString()
		Dim Moji As String
		Moji = "Physical is sad, and the all books war read." & vbCrLf & "We'll run away, run away to everywhere." & vbCrLf & vbCrLf & "We are at the space, between" & vbCrLf & "the unknown vertical line and the skyline."
		Dim mojDraw As System.Drawing.Graphics
		Dim MojFnt As System.Drawing.Font
		Dim MojBrs As System.Drawing.SolidBrush
		' Draws onto the form with a temporary Graphics, so the text is not kept and disappears at
		' the next repaint; each line is then written to debug output with its index.
		mojDraw = Me.CreateGraphics
		MojFnt = New System.Drawing.Font("ＭＳ ゴシック", 11)
		MojBrs = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
		mojDraw.DrawString(Moji, MojFnt, MojBrs, 20, 3)
		MojFnt.Dispose()
		MojBrs.Dispose()
		mojDraw.Dispose()
		
		Dim xwk() As String
		xwk = Split(Moji, vbCrLf, -1, CompareMethod.Text)
		Dim lp As Integer
		For lp = LBound(xwk) To UBound(xwk)
			Debug.Print("lp=" & lp & " " & xwk(lp))
		Next lp
		
	End Sub
	
	
	
	Private Sub subxTran1(ByRef argMoj As String)
		Dim lPoint As Integer
		Dim xMoj As String
		Dim mxMoj As String
		Dim xLen As Integer
		Dim lLen As Integer
		
		' Swaps each printable ASCII character (32 to 126) for the character at position code-31
		' of GykTbl, so a space takes the first entry; other characters stay. The result goes back
		' through argMoj; an empty string is left as it is.
		If argMoj = "" Then Exit Sub
		mxMoj = argMoj
		xLen = Len(mxMoj)
		
		For lPoint = 1 To xLen
			xMoj = Mid(mxMoj, lPoint, 1)
			lLen = Asc(xMoj)
			If 32 <= lLen And lLen <= 126 Then
				Mid(mxMoj, lPoint, 1) = Mid(GykTbl, lLen - 31, 1)
			End If
		Next lPoint
		argMoj = mxMoj
	End Sub
	
	'------- Pict1  ------------------------------
	Private Sub drawP1Clear()
		' -1 marks Pict1's line and text tables empty; the next entries start again at index 0.
		P1LiCnt = -1
		P1TxCnt = -1
		
		Dim mojDraw As System.Drawing.Graphics
		mojDraw = Pict1.CreateGraphics
		mojDraw.Clear(Pict1.BackColor)
		mojDraw.Dispose()
		
		Pict1.Refresh()
	End Sub
	
	Private Sub drawP1Draw()
		' Replays each recorded line onto Pict1 in insertion order; does nothing while the table
		' is empty.
		If 0 > P1LiCnt Then Exit Sub
		Dim lSenN As Integer
		Dim lRh, lGu, lBl As Integer
		Dim lX1, lY1, lX2, lY2 As Single
		
		Dim SenDraw As System.Drawing.Graphics
		SenDraw = Pict1.CreateGraphics
		
		Dim myPen As Pen
		
		For lSenN = 0 To P1LiCnt
			lRh = P1LColr(0, lSenN)
			lGu = P1LColr(1, lSenN)
			lBl = P1LColr(2, lSenN)
			' ---------
			lX1 = P1LinTb(0, lSenN)
			lY1 = P1LinTb(1, lSenN)
			lX2 = P1LinTb(2, lSenN)
			lY2 = P1LinTb(3, lSenN)
			myPen = New Pen(System.Drawing.Color.FromArgb(lRh, lGu, lBl), 1)
			SenDraw.DrawLine(myPen, lX1, lY1, lX2, lY2)
			myPen.Dispose()
		Next lSenN
		SenDraw.Dispose()
		
	End Sub
	Private Sub drawP1DrwLin(ByVal argColr As Integer, ByVal argX1 As Short, ByVal argY1 As Short, ByVal argX2 As Short, ByVal argY2 As Short)
		
		Dim lr, lg, lb As Integer
		' Splits a colour with red in the low byte: &HFF gives lr=0, lg=0, lb=255 and is drawn as
		' FromArgb(255,0,0), pure red. lb goes into slot 0, which drawP1Draw reads back as red.
		lr = argColr \ &H10000
		lg = (argColr - (lr * 65536)) \ &H100
		lb = (argColr - (lr * 65536) - (lg * 256))
		
		' Lines are recorded only while P1P2Kioku is not "NO" and up to index 1000; past that, or
		' with recording off, a line is still drawn but cannot be replayed.
		If P1P2Kioku <> "NO" And P1LiCnt < 1000 Then
			P1LiCnt = P1LiCnt + 1
			P1LColr(0, P1LiCnt) = CByte(lb)
			P1LColr(1, P1LiCnt) = CByte(lg)
			P1LColr(2, P1LiCnt) = CByte(lr)
			P1LinTb(0, P1LiCnt) = argX1
			P1LinTb(1, P1LiCnt) = argY1
			P1LinTb(2, P1LiCnt) = argX2
			P1LinTb(3, P1LiCnt) = argY2
		End If
		
		Dim myPen As Pen
		Dim mojDraw As System.Drawing.Graphics
		myPen = New Pen(System.Drawing.Color.FromArgb(lb, lg, lr), 1)
		mojDraw = Pict1.CreateGraphics
		mojDraw.DrawLine(myPen, argX1, argY1, argX2, argY2)
		mojDraw.Dispose()
		myPen.Dispose()
	End Sub
	
	Private Sub drawP1Print(ByVal argMoj As String, Optional ByVal argColr As Integer = &H202020, Optional ByVal argX As Short = - 1, Optional ByVal argY As Short = - 1)
		Dim lTxN As Integer
		Dim lRh, lGu, lBl As Integer
		Dim kx, ky As Single
		Dim yLine() As String
		Dim RyCnt As Integer
		Dim MFont As System.Drawing.Font
		Dim mojDraw As System.Drawing.Graphics
		Dim MBrush As System.Drawing.SolidBrush
		
		yLine = Split(argMoj, vbCrLf, -1, CompareMethod.Text)
		
		
		If argMoj <> "" And P1TxCnt < 100 Then
			' RyCnt is the first new index, so only new lines are painted. When nothing is stored
			' (empty text or a full table) it is 0, and all recorded text is painted again.
			RyCnt = P1TxCnt + 1
			lRh = argColr \ &H10000
			lGu = (argColr - (lRh * 65536)) \ &H100
			lBl = (argColr - (lRh * 65536) - (lGu * 256))
			
			For lTxN = 0 To UBound(yLine)
				P1TxCnt = P1TxCnt + 1
				P1TxtTb(P1TxCnt) = yLine(lTxN)
				P1TColr(0, P1TxCnt) = CByte(lBl)
				P1TColr(1, P1TxCnt) = CByte(lGu)
				P1TColr(2, P1TxCnt) = CByte(lRh)
				' With argX -1 after the first entry, a line goes at X=0, 13 pixels below the
				' previous entry; otherwise lines start at argX, argY and go down 13 pixels each.
				' Example: after an entry at Y=26, three lines land at 39, 52 and 65.
				If argX = -1 And 1 <= P1TxCnt Then
					P1TlocX(P1TxCnt) = 0
					P1TlocY(P1TxCnt) = CShort(P1TlocY(P1TxCnt - 1) + 13)
				Else
					P1TlocX(P1TxCnt) = argX
					P1TlocY(P1TxCnt) = CShort(argY + (lTxN * 13))
				End If
				
			Next lTxN
		Else
			RyCnt = 0
		End If
		
		mojDraw = Pict1.CreateGraphics
		MFont = New System.Drawing.Font("ＭＳ ゴシック", 10)
		For lTxN = RyCnt To P1TxCnt
			lRh = P1TColr(0, lTxN)
			lGu = P1TColr(1, lTxN)
			lBl = P1TColr(2, lTxN)
			MBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(lRh, lGu, lBl))
			' A stored X of -1 is drawn at x=1 and y = 13 × index.
			If P1TlocX(lTxN) = -1 Then
				kx = 1
				ky = (lTxN * 13)
			Else
				kx = P1TlocX(lTxN)
				ky = P1TlocY(lTxN)
			End If
			mojDraw.DrawString(P1TxtTb(lTxN), MFont, MBrush, kx, ky)
			MBrush.Dispose()
		Next lTxN
		MFont.Dispose()
		
		mojDraw.Dispose()
	End Sub
	
	
	'------- Pict2  ------------------------------
	Private Sub drawP2Clear()
		P2LiCnt = -1
		P2TxCnt = -1
		Dim mojDraw As System.Drawing.Graphics
		mojDraw = Pict2.CreateGraphics
		mojDraw.Clear(Pict2.BackColor)
		mojDraw.Dispose()
		Pict2.Refresh()
	End Sub
	
	Private Sub drawP2Draw()
		If 0 > P2LiCnt Then Exit Sub
		Dim lSenN As Integer
		Dim lRh, lGu, lBl As Integer
		Dim lX1, lY1, lX2, lY2 As Single
		
		Dim SenDraw As System.Drawing.Graphics
		SenDraw = Pict2.CreateGraphics
		
		Dim myPen As Pen
		
		For lSenN = 0 To P2LiCnt
			lRh = P2LColr(0, lSenN)
			lGu = P2LColr(1, lSenN)
			lBl = P2LColr(2, lSenN)
			' ---------
			lX1 = P2LinTb(0, lSenN)
			lY1 = P2LinTb(1, lSenN)
			lX2 = P2LinTb(2, lSenN)
			lY2 = P2LinTb(3, lSenN)
			myPen = New Pen(System.Drawing.Color.FromArgb(lRh, lGu, lBl), 1)
			SenDraw.DrawLine(myPen, lX1, lY1, lX2, lY2)
			myPen.Dispose()
		Next lSenN
		SenDraw.Dispose()
		
	End Sub
	
	Private Sub drawP2DrwLin(ByVal argColr As Integer, ByVal argX1 As Short, ByVal argY1 As Short, ByVal argX2 As Short, ByVal argY2 As Short)
		
		Dim lRh, lGu, lBl As Integer
		lRh = argColr \ &H10000
		lGu = (argColr - (lRh * 65536)) \ &H100
		lBl = (argColr - (lRh * 65536) - (lGu * 256))
		
		' Pict2 records fewer lines than Pict1, stopping after index 100; later lines are drawn
		' without being stored. The byte order matches drawP1DrwLin.
		If P1P2Kioku <> "NO" And P2LiCnt < 100 Then
			P2LiCnt = P2LiCnt + 1
			P2LColr(0, P2LiCnt) = CByte(lBl)
			P2LColr(1, P2LiCnt) = CByte(lGu)
			P2LColr(2, P2LiCnt) = CByte(lRh)
			P2LinTb(0, P2LiCnt) = argX1
			P2LinTb(1, P2LiCnt) = argY1
			P2LinTb(2, P2LiCnt) = argX2
			P2LinTb(3, P2LiCnt) = argY2
		End If
		
		Dim myPen As Pen
		Dim mojDraw As System.Drawing.Graphics
		myPen = New Pen(System.Drawing.Color.FromArgb(lBl, lGu, lRh), 1)
		mojDraw = Pict2.CreateGraphics
		mojDraw.DrawLine(myPen, argX1, argY1, argX2, argY2)
		mojDraw.Dispose()
		myPen.Dispose()
	End Sub
End Class
