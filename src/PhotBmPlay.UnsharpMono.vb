' Sharpens or grays 3-byte-per-pixel image buffers, where byte (row * ScnHaba2 + column * 3 +
' channel) addresses one channel of one pixel. The two unsharp-mask routines read BmpTb4 and write
' into BmpTb2, so no result feeds a neighbour's calculation; each blurs with a weighted 5x5 or 3x3
' kernel whose centre weight comes from TextUnShp, then pushes the pixel away from that blur. The
' grayscale button rewrites BmpTb2 in place and then calls subPutBits2. Each loop yields every 100
' rows and widens Shape1 as a progress bar from 0 to ShapWdth.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' 5x5 unsharp mask; wght and self are written back to the caller as the neighbour-weight total
	''' and the centre weight.
	''' </summary>
	Private Sub subUnShrp2(ByRef wght As Single, ByRef self As Single)
		Dim Trow As Integer
		Dim j As Integer
		Dim y0 As Integer
		Dim y1 As Integer
		Dim y2 As Integer
		
		Dim dXl0 As Integer
		Dim dXl1 As Integer
		Dim dXl2 As Integer
		Dim dXl3 As Integer
		Dim dXl4 As Integer
		
		Dim dYl3 As Integer
		
		Dim row As Integer
		Dim dw3 As Single
		
		Dim wghA As Single
		Dim wghB As Single
		Dim wghC As Single
		Dim wghD As Single
		Dim wghself As Single
		
		Dim fself As Single
		Dim fBunbo As Single
		
		Dim Colr1 As Single
		Dim tmpScnHaba2 As Integer
		
		tmpScnHaba2 = ScnHaba2
		' Kernel rings: A at the corners, B beside the corners and beside the centre row, C at the
		' middle of the outer rows and columns, D on the inner diagonals, wghself beside the
		' centre.
		wghA = 3.5
		wghB = 4.25
		wghC = 5
		wghD = 7
		wghself = 10
		' CSng throws on non-numeric text, and this Sub has no error handler; larger values shrink
		' the centre weight, which strengthens the blur and therefore the sharpening.
		dw3 = 100 / CSng(TextUnShp.Text)
		' Sum of the 24 neighbour weights: 3.5*4 + 4.25*8 + 5*4 + 7*4 + 10*4 = 136.
		wght = (wghA * 4 + wghB * 8 + wghC * 4 + wghD * 4 + wghself * 4)
		self = wght * dw3
		fself = self
		' Divisor is the total of all 25 weights, so the blur is a true weighted mean; with
		' TextUnShp 50, dw3 = 2, self = 272, fBunbo = 408.
		fBunbo = (wght + self)
		
		Call drawP3Print("(uSpMsk2)fc=" & fself.ToString("0.0") & " ww=" & fBunbo.ToString("0.0"), 2105504, -1, -1)
		
		Shape1.Width = 0
		' First and last rows and columns are never written, so BmpTb2 keeps whatever it already
		' held there.
		For Trow = 1 To BmpHgt2 - 2
			y0 = Trow - 2
			y1 = Trow - 1
			y2 = Trow + 1
			dYl3 = Trow + 2
			
			' Near the top and bottom edges the out-of-range outer row is replaced by the adjacent
			' inner row, e.g. Trow = 1 gives y0 = -1, which becomes 0.
			If y0 < 0 Then y0 = y1
			If BmpHgt2 - 1 < dYl3 Then dYl3 = y2
			
			For j = 1 To BmpWdt2 - 2
				' Byte offset of the pixel's first channel; horizontal neighbours are 3 bytes
				' apart, so each sum stays within one channel.
				row = j * 3
				
				dXl0 = row - 2 * 3
				dXl1 = row - 1 * 3
				dXl2 = row
				dXl3 = row + 1 * 3
				dXl4 = row + 2 * 3
				
				If dXl0 < 0 Then dXl0 = dXl1
				' Highest valid byte in a row is (BmpWdt2 - 1) * 3 + 2; at the last processed
				' pixel dXl4 lands past it and falls back to dXl3.
				If (BmpWdt2 - 1) * 3 + 2 < dXl4 Then dXl4 = dXl3
				
				Colr1 = wghA * BmpTb4(y0 * tmpScnHaba2 + dXl0) + wghB * BmpTb4(y0 * tmpScnHaba2 + dXl1) + wghC * BmpTb4(y0 * tmpScnHaba2 + dXl2) + wghB * BmpTb4(y0 * tmpScnHaba2 + dXl3) + wghA * BmpTb4(y0 * tmpScnHaba2 + dXl4) _
					   + wghB * BmpTb4(y1 * tmpScnHaba2 + dXl0) + wghD * BmpTb4(y1 * tmpScnHaba2 + dXl1) + wghself * BmpTb4(y1 * tmpScnHaba2 + dXl2) + wghD * BmpTb4(y1 * tmpScnHaba2 + dXl3) + wghB * BmpTb4(y1 * tmpScnHaba2 + dXl4) _
					   + wghC * BmpTb4(Trow * tmpScnHaba2 + dXl0) + wghself * BmpTb4(Trow * tmpScnHaba2 + dXl1) + fself * BmpTb4(Trow * tmpScnHaba2 + dXl2) + wghself * BmpTb4(Trow * tmpScnHaba2 + dXl3) + wghC * BmpTb4(Trow * tmpScnHaba2 + dXl4) _
					   + wghB * BmpTb4(y2 * tmpScnHaba2 + dXl0) + wghD * BmpTb4(y2 * tmpScnHaba2 + dXl1) + wghself * BmpTb4(y2 * tmpScnHaba2 + dXl2) + wghD * BmpTb4(y2 * tmpScnHaba2 + dXl3) + wghB * BmpTb4(y2 * tmpScnHaba2 + dXl4) _
					   + wghA * BmpTb4(dYl3 * tmpScnHaba2 + dXl0) + wghB * BmpTb4(dYl3 * tmpScnHaba2 + dXl1) + wghC * BmpTb4(dYl3 * tmpScnHaba2 + dXl2) + wghB * BmpTb4(dYl3 * tmpScnHaba2 + dXl3) + wghA * BmpTb4(dYl3 * tmpScnHaba2 + dXl4)
				
				Colr1 = Colr1 / fBunbo
				
				' Result = centre + (centre - blur); e.g. centre 200 and blur 180 give 220, while
				' a flat area is left unchanged.
				Colr1 = 2 * BmpTb4(Trow * tmpScnHaba2 + dXl2) - Colr1
				If Colr1 < 0 Then
					Colr1 = 0
				End If
				If Colr1 > 255 Then
					Colr1 = 255
				End If
				' Clamping comes before the +0.5 rounding, so the value reaching CByte lies
				' between 0 and 255 and cannot overflow.
				BmpTb2(Trow * tmpScnHaba2 + dXl2) = CByte(VB.Fix(Colr1 + 0.5))
				
				' Repeats the same kernel for the second and then the third channel of the same
				' pixel, re-clamping the shifted column offsets.
				dXl2 = dXl2 + 1
				dXl0 = dXl2 - 2 * 3
				dXl1 = dXl2 - 1 * 3
				dXl3 = dXl2 + 1 * 3
				dXl4 = dXl2 + 2 * 3
				
				If dXl0 < 0 Then dXl0 = dXl1
				If (BmpWdt2 - 1) * 3 + 2 < dXl4 Then dXl4 = dXl3
				
				Colr1 = wghA * BmpTb4(y0 * tmpScnHaba2 + dXl0) + wghB * BmpTb4(y0 * tmpScnHaba2 + dXl1) + wghC * BmpTb4(y0 * tmpScnHaba2 + dXl2) + wghB * BmpTb4(y0 * tmpScnHaba2 + dXl3) + wghA * BmpTb4(y0 * tmpScnHaba2 + dXl4) _
					   + wghB * BmpTb4(y1 * tmpScnHaba2 + dXl0) + wghD * BmpTb4(y1 * tmpScnHaba2 + dXl1) + wghself * BmpTb4(y1 * tmpScnHaba2 + dXl2) + wghD * BmpTb4(y1 * tmpScnHaba2 + dXl3) + wghB * BmpTb4(y1 * tmpScnHaba2 + dXl4) _
					   + wghC * BmpTb4(Trow * tmpScnHaba2 + dXl0) + wghself * BmpTb4(Trow * tmpScnHaba2 + dXl1) + fself * BmpTb4(Trow * tmpScnHaba2 + dXl2) + wghself * BmpTb4(Trow * tmpScnHaba2 + dXl3) + wghC * BmpTb4(Trow * tmpScnHaba2 + dXl4) _
					   + wghB * BmpTb4(y2 * tmpScnHaba2 + dXl0) + wghD * BmpTb4(y2 * tmpScnHaba2 + dXl1) + wghself * BmpTb4(y2 * tmpScnHaba2 + dXl2) + wghD * BmpTb4(y2 * tmpScnHaba2 + dXl3) + wghB * BmpTb4(y2 * tmpScnHaba2 + dXl4) _
					   + wghA * BmpTb4(dYl3 * tmpScnHaba2 + dXl0) + wghB * BmpTb4(dYl3 * tmpScnHaba2 + dXl1) + wghC * BmpTb4(dYl3 * tmpScnHaba2 + dXl2) + wghB * BmpTb4(dYl3 * tmpScnHaba2 + dXl3) + wghA * BmpTb4(dYl3 * tmpScnHaba2 + dXl4)
				
				Colr1 = Colr1 / fBunbo
				
				Colr1 = 2 * BmpTb4(Trow * tmpScnHaba2 + dXl2) - Colr1
				If Colr1 < 0 Then
					Colr1 = 0
				End If
				If Colr1 > 255 Then
					Colr1 = 255
				End If
				BmpTb2(Trow * tmpScnHaba2 + dXl2) = CByte(VB.Fix(Colr1 + 0.5))
				
				dXl2 = dXl2 + 1
				dXl0 = dXl2 - 2 * 3
				dXl1 = dXl2 - 1 * 3
				dXl3 = dXl2 + 1 * 3
				dXl4 = dXl2 + 2 * 3
				
				If dXl0 < 0 Then dXl0 = dXl1
				If (BmpWdt2 - 1) * 3 + 2 < dXl4 Then dXl4 = dXl3
				
				Colr1 = wghA * BmpTb4(y0 * tmpScnHaba2 + dXl0) + wghB * BmpTb4(y0 * tmpScnHaba2 + dXl1) + wghC * BmpTb4(y0 * tmpScnHaba2 + dXl2) + wghB * BmpTb4(y0 * tmpScnHaba2 + dXl3) + wghA * BmpTb4(y0 * tmpScnHaba2 + dXl4) _
					   + wghB * BmpTb4(y1 * tmpScnHaba2 + dXl0) + wghD * BmpTb4(y1 * tmpScnHaba2 + dXl1) + wghself * BmpTb4(y1 * tmpScnHaba2 + dXl2) + wghD * BmpTb4(y1 * tmpScnHaba2 + dXl3) + wghB * BmpTb4(y1 * tmpScnHaba2 + dXl4) _
					   + wghC * BmpTb4(Trow * tmpScnHaba2 + dXl0) + wghself * BmpTb4(Trow * tmpScnHaba2 + dXl1) + fself * BmpTb4(Trow * tmpScnHaba2 + dXl2) + wghself * BmpTb4(Trow * tmpScnHaba2 + dXl3) + wghC * BmpTb4(Trow * tmpScnHaba2 + dXl4) _
					   + wghB * BmpTb4(y2 * tmpScnHaba2 + dXl0) + wghD * BmpTb4(y2 * tmpScnHaba2 + dXl1) + wghself * BmpTb4(y2 * tmpScnHaba2 + dXl2) + wghD * BmpTb4(y2 * tmpScnHaba2 + dXl3) + wghB * BmpTb4(y2 * tmpScnHaba2 + dXl4) _
					   + wghA * BmpTb4(dYl3 * tmpScnHaba2 + dXl0) + wghB * BmpTb4(dYl3 * tmpScnHaba2 + dXl1) + wghC * BmpTb4(dYl3 * tmpScnHaba2 + dXl2) + wghB * BmpTb4(dYl3 * tmpScnHaba2 + dXl3) + wghA * BmpTb4(dYl3 * tmpScnHaba2 + dXl4)
				
				Colr1 = Colr1 / fBunbo
				
				Colr1 = 2 * BmpTb4(Trow * tmpScnHaba2 + dXl2) - Colr1
				If Colr1 < 0 Then
					Colr1 = 0
				End If
				If Colr1 > 255 Then
					Colr1 = 255
				End If
				BmpTb2(Trow * tmpScnHaba2 + dXl2) = CByte(VB.Fix(Colr1 + 0.5))
			Next j
			
			' DoEvents keeps the window responsive, and the wait cursor is set again because
			' events processed meanwhile may have changed it.
			If Trow Mod 100 = 0 Then
				System.Windows.Forms.Application.DoEvents()
				Shape1.Width = CInt(ShapWdth * Trow / BmpHgt2)
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			End If
			
		Next Trow
		Shape1.Width = ShapWdth
	End Sub
	
	
	''' <summary>
	''' 3x3 unsharp mask with weight 1 on the four edge neighbours and 0.7 on the four diagonals; it
	''' returns wght and self like subUnShrp2.
	''' </summary>
	Private Sub subUnShrp(ByRef wght As Single, ByRef self As Single)
		Dim Trow As Integer
		Dim j As Integer
		Dim y1 As Integer
		Dim y2 As Integer
		
		Dim dXl0 As Integer
		Dim dXl2 As Integer
		
		Dim row As Integer
		Dim dw3 As Single
		
		Dim wghA As Single
		Dim wghB As Single
		
		Dim fself As Single
		Dim fBunbo As Single
		
		Dim Colr1 As Single
		
		Dim tmpScnHaba2 As Integer
		
		tmpScnHaba2 = ScnHaba2
		wghA = 1
		wghB = 0.7
		
		dw3 = 100 / CSng(TextUnShp.Text)
		' wght = 4 + 2.8 = 6.8; with TextUnShp 50, self = 13.6 and fBunbo = 20.4.
		wght = (wghA * 4 + wghB * 4)
		self = wght * dw3
		fself = self
		fBunbo = (wght + self)
		
		Call drawP3Print("(uSpMsk)fc=" & fself.ToString("0.0") & " ww=" & fBunbo.ToString("0.0"), 2105504, -1, -1)
		
		Shape1.Width = 0
		For Trow = 1 To BmpHgt2 - 2
			y1 = Trow + 1
			y2 = Trow - 1
			
			' With one-pixel neighbours and a loop that skips the border, every index stays inside
			' the buffer, so no clamping is needed here.
			For j = 1 To BmpWdt2 - 2
				
				row = j * 3
				dXl2 = row + 1 * 3
				dXl0 = row - 1 * 3
				
				Colr1 = wghB * BmpTb4(y2 * tmpScnHaba2 + dXl0) + wghA * BmpTb4(y2 * tmpScnHaba2 + row) + wghB * BmpTb4(y2 * tmpScnHaba2 + dXl2) _
					  + wghA * BmpTb4(Trow * tmpScnHaba2 + dXl0) + fself * BmpTb4(Trow * tmpScnHaba2 + row) + wghA * BmpTb4(Trow * tmpScnHaba2 + dXl2) _
					  + wghB * BmpTb4(y1 * tmpScnHaba2 + dXl0) + wghA * BmpTb4(y1 * tmpScnHaba2 + row) + wghB * BmpTb4(y1 * tmpScnHaba2 + dXl2)
				
				Colr1 = Colr1 / fBunbo
				
				' Same sharpening step as the 5x5 version: twice the source value minus the
				' weighted mean, then clamped and rounded.
				Colr1 = 2 * BmpTb4(Trow * tmpScnHaba2 + row) - Colr1
				If Colr1 < 0 Then Colr1 = 0
				If Colr1 > 255 Then Colr1 = 255
				
				BmpTb2(Trow * tmpScnHaba2 + row) = CByte(VB.Fix(Colr1 + 0.5))
				
				row = row + 1 '   山上シフト
				
				dXl2 = row + 1 * 3
				dXl0 = row - 1 * 3
				
				Colr1 = wghB * BmpTb4(y2 * tmpScnHaba2 + dXl0) + wghA * BmpTb4(y2 * tmpScnHaba2 + row) + wghB * BmpTb4(y2 * tmpScnHaba2 + dXl2) _
					  + wghA * BmpTb4(Trow * tmpScnHaba2 + dXl0) + fself * BmpTb4(Trow * tmpScnHaba2 + row) + wghA * BmpTb4(Trow * tmpScnHaba2 + dXl2) _
					  + wghB * BmpTb4(y1 * tmpScnHaba2 + dXl0) + wghA * BmpTb4(y1 * tmpScnHaba2 + row) + wghB * BmpTb4(y1 * tmpScnHaba2 + dXl2)
				
				Colr1 = Colr1 / fBunbo
				
				Colr1 = 2 * BmpTb4(Trow * tmpScnHaba2 + row) - Colr1
				If Colr1 < 0 Then Colr1 = 0
				If Colr1 > 255 Then Colr1 = 255
				
				BmpTb2(Trow * tmpScnHaba2 + row) = CByte(VB.Fix(Colr1 + 0.5))
				
				row = row + 1 '   山上シフト
				
				dXl2 = row + 1 * 3
				dXl0 = row - 1 * 3
				
				Colr1 = wghB * BmpTb4(y2 * tmpScnHaba2 + dXl0) + wghA * BmpTb4(y2 * tmpScnHaba2 + row) + wghB * BmpTb4(y2 * tmpScnHaba2 + dXl2) _
					  + wghA * BmpTb4(Trow * tmpScnHaba2 + dXl0) + fself * BmpTb4(Trow * tmpScnHaba2 + row) + wghA * BmpTb4(Trow * tmpScnHaba2 + dXl2) _
					  + wghB * BmpTb4(y1 * tmpScnHaba2 + dXl0) + wghA * BmpTb4(y1 * tmpScnHaba2 + row) + wghB * BmpTb4(y1 * tmpScnHaba2 + dXl2)
				
				Colr1 = Colr1 / fBunbo
				
				Colr1 = 2 * BmpTb4(Trow * tmpScnHaba2 + row) - Colr1
				If Colr1 < 0 Then Colr1 = 0
				If Colr1 > 255 Then Colr1 = 255
				
				BmpTb2(Trow * tmpScnHaba2 + row) = CByte(VB.Fix(Colr1 + 0.5))
				
			Next j
			
			If Trow Mod 100 = 0 Then
				System.Windows.Forms.Application.DoEvents()
				Shape1.Width = CInt(ShapWdth * Trow / BmpHgt2)
				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			End If
			
		Next Trow
		Shape1.Width = ShapWdth
	End Sub
	
    ''' <summary>
    ''' Converts BmpTb2 to gray in place by writing one weighted brightness into all three channels
    ''' of each pixel.
    ''' </summary>
    Private Sub ComWhitBlck_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComWhitBlck.Click
        Dim i0 As Integer
        Dim i1 As Integer
        Dim i2 As Integer
        Dim Colr1 As Single

        On Error GoTo PROC_ERR

        ' When KundoFuka is 1 after this call, the conversion is skipped and the cursor and
        ' SagyoChu are left untouched.
        Call subForUndo(KundoFuka)
        If KundoFuka = 1 Then Exit Sub
        ' VB.Timer records seconds since midnight as the start time.
        ProcTimr = VB.Timer
        Call subUpdCnt()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        For i2 = 0 To BmpHgt2 - 1
            ' Steps from one pixel's first byte to the next, covering every pixel of the row
            ' including the edges.
            For i1 = 0 To BmpWdt2 * 3 - 3 Step 3
                i0 = i2 * ScnHaba2 + i1

                ' The first byte is weighted as blue and the third as red; the weights sum to 1,
                ' so (B,G,R) = (0,0,255) gives 76.245, rounded to 76.
                Colr1 = BmpTb2(i0) * 0.114 + BmpTb2(i0 + 1) * 0.587 + BmpTb2(i0 + 2) * 0.299

                Colr1 = VB.Fix(Colr1 + 0.5)
                If Colr1 < 0 Then Colr1 = 0
                If Colr1 > 255 Then Colr1 = 255
                BmpTb2(i0) = CByte(Colr1)
                BmpTb2(i0 + 1) = CByte(Colr1)
                BmpTb2(i0 + 2) = CByte(Colr1)

            Next
            If i2 Mod 100 = 0 Then
                System.Windows.Forms.Application.DoEvents()
                Shape1.Width = CInt(i2 / BmpHgt2 * ShapWdth)
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            End If
        Next
        Shape1.Width = ShapWdth
        ' Called only after the whole buffer has been converted.
        Call subPutBits2()
        LabMssg.Text = "下図をﾓﾉｸﾛにした。"
        Me.Cursor = System.Windows.Forms.Cursors.Default
        SagyoChu = 0
        Exit Sub

' On any error the cursor and the busy flag are reset, but Shape1 is left at its partial width.
PROC_ERR:
        Me.Cursor = System.Windows.Forms.Cursors.Default
        LabMssg.Text = "ｴﾗｰ"
        SagyoChu = 0
    End Sub
	
    ''' <summary>
    ''' Copies the chosen file name into the text box and, when IntSett(1) is 1, clicks ButtRefDrw
    ''' so the selection is redrawn straight away.
    ''' </summary>
    Private Sub FilList1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FilList1.SelectedIndexChanged
        TxtBmpFnam.Text = FilList1.FileName
        If IntSett(1) = 1 Then
            ButtRefDrw.PerformClick()
        End If
    End Sub

End Class
