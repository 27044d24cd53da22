' Lets the user shape a lens-distortion curve on Pict3: 256 samples that map each level Y from 0
' to 255 to a horizontal position X from 0 to 383, centred on 191.5 and tilted by the percent in
' TextPer. The control points live in the shared Nsokwai, Xsokwai and Ysokwai, which survive
' reloads of the form. subSpline turns them into SplinX and SplinY through a natural cubic spline
' (subMktable, funSpline), and then into the pixel chain LArc that clicks are matched against.
' Markers and curve use reversible screen drawing, so each change draws the old picture again to
' erase it, updates the data, then draws the new picture. Points can be saved, read and deleted as
' comma-separated .dat files in the working folder, and closing the form copies SplinX into CrvTb.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Friend Class Lens2Spline
	Inherits System.Windows.Forms.Form
	'(Lens2Spline)
	'
	'  レンズ歪曲の指定
	'  Spline補間
	'

    Private NowFoldr As String    'File folder다루어지고 있는 곳

	''' <summary>
	''' While KStart is 0, TextPer_TextChanged does not run ComReset, so code sets it to 0 around
	''' its own writes to TextPer; Timer1_Tick holds it at 0 until the first drawing is done.
	''' </summary>
	Dim KStart As Integer

	''' <summary>
	''' 0 means no drag; otherwise it is the index plus one of the interior point being dragged.
	''' </summary>
	Dim Kmove As Integer
	'Kmove	Classレベルでは、束縛点の移動作業の有無を表わす。
	'		Classレベルでは、これわPict3_mouseDown時に設定。

	Dim Percen As Double	'01A03
	'[ComReset_Click]入力数字を最大、最小の範囲に収める。


	' 指定をしたSplineの点Table
	'	02A13	Class内Arrayの次元を増しても10+1に統一
	Dim Nnn As Integer
	''' <summary>
	''' Copies of the control points handed to the spline routines: Yyy are the knots, Xxx the
	''' values, and Zzz receives the coefficients from subMktable.
	''' </summary>
	Dim Xxx(10) As Double
	Dim Yyy(10) As Double
	Dim Zzz(10) As Double
	''' <summary>
	''' subSpline sets SplinY(i) to i and SplinX(i) to the X for that level.
	''' </summary>
	Dim SplinX(255) As Double
	Dim SplinY(255) As Double

	''' <summary>
	''' In LArc, index 0 of the first dimension is X and index 1 is Y. Each point is one unit from
	''' the previous one in X or in Y, and NArc is the last used index.
	''' </summary>
	Dim NArc As Integer	'Curve掛け線の本数
	Dim LArc(1, 2000) As Short	'Curve掛け線座標群

	'	3(P3) Buffer
	Dim P3TxCnt As Integer = -1	'  Character

	''' <summary>
	''' Text records for drawP3Print, with P3TxCnt as the last used index (-1 when empty). Colour
	''' slot 0 holds the low byte of the caller's colour, which is drawn as red.
	''' </summary>
	Dim P3TColr(2, 500) As Byte	'     色 B,G,R
	Dim P3TxtTb(500) As String	'     Text
	Dim P3TlocX(500) As Short	'     開始位置 X
	Dim P3TlocY(500) As Short	'              Y
	''' <summary>
	''' Line records for drawP3DrwLin and drawP3Draw, with P3LiCnt as the last used index (-1 when
	''' empty).
	''' </summary>
	Dim P3LiCnt As Integer = -1	'  Line

	Dim P3LColr(3, 2000) As Byte	'     色 B,G,R, 線幅
	Dim P3LinTb(3, 2000) As Short	'     開始 X1,Y1,終了 X2,Y2

	''' <summary>
	''' Runs on every load, so it refreshes the .dat list but leaves the shared points alone. If
	''' TextPer still shows its own name, it is filled from PhotBmPlay.WaiRit2 as a percent, e.g.
	''' 0.015 becomes "1.50".
	''' </summary>
	Private Sub Lens2Spline_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' 束縛点を変更したときもLoadされるので初期化しない,02A21,02B02

        LabMss2.Text = ""

        ' File Folder
        NowFoldr = System.IO.Directory.GetCurrentDirectory()
        LabFiName.Text = NowFoldr

        Dim FilNam As String
        Dim fNam As String
        Dim eXtn As String
        Dim InSD As String

        ListBox1.BeginUpdate()
        ListBox1.Items.Clear()
        ' The "=" test is case-sensitive, so only an exact ".dat" extension is listed.
        For Each InSD In System.IO.Directory.GetFiles(NowFoldr)
            FilNam = InSD
            fNam = System.IO.Path.GetFileName(FilNam)
            eXtn = System.IO.Path.GetExtension(FilNam)
            If eXtn = ".dat" Then
                ListBox1.Items.Add(fNam)
            End If
        Next InSD
        ListBox1.EndUpdate()

        LabMssg.Text = ""
        If TextPer.Text = "TextPer" Then
            TextPer.Text = Format(PhotBmPlay.WaiRit2 * 100, "0.00")
            'Form_Loadは呼びだした時だけで、状況により複数効くのでマズイ
            '    Form_LoadはTimer1を起動するだけにして、
            '    Timer1_TickでのPercen確定は、本来の「1回」であるはず
        End If
        ' Parsing and the first drawing happen in Timer1_Tick after Load returns.
        Timer1.Enabled = True
	End Sub

	''' <summary>
	''' One-shot: it turns itself off, then parses and clamps Percen, seeds the points on first
	''' entry, clears Pict3, draws the grid, and draws the curve and markers. Because of On Error
	''' Resume Next, an unparsable TextPer leaves Percen at its previous value.
	''' </summary>
	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

		On Error Resume Next

        Timer1.Enabled = False
		Debug.Print("(Lens2Spline)Form_Load(Timer1:Sta) Nsokwai=" & Nsokwai)

		KStart = 0

		Percen = CDbl(TextPer.Text)

		If Percen < - 6 Then Percen = - 6
		If Percen > 6 Then Percen = 6
        ' One start point is enough, because subSpline appends the top end from Percen.
        If Lens2SplCnt = 0 Or Nsokwai = 0 Then '初回入場
            Lens2SplCnt = 1
            Nsokwai = 1
            Xsokwai(0) = 191
            Ysokwai(0) = 0
        End If
		drawP3Clear()

		subP3waku()

		subSpline()
		subDspSokbak(4)
		subDspSpl(1)

		KStart = 1

		Debug.Print("(Lens2Spline)Form_Load(Timer1:End) Nsokwai=" & Nsokwai)
    End Sub

	Private Sub Lens2Spline_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
		Cursor = System.Windows.Forms.Cursors.Default
	End Sub

	''' <summary>
	''' CrvTb(i) receives the X position for level i.
	''' </summary>
	Private Sub Lens2Spline_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Debug.Print("(Lens2Spline)Form_UnLoad Nsokwai=" & Nsokwai)

		Dim II As Integer


		For II = 0 To 255
			CrvTb(II) = SplinX(II)
		Next II

	End Sub


	''' <summary>
	''' With one or two points, the curve is the straight line from X 191.5 at level 0 to 191.5 +
	''' 255*Percen*32/256 at level 255 (Percen 2 gives 255.25). With three or more points, a spline
	''' through the points is sampled at levels 1..254. An early return leaves LArc as it was.
	''' </summary>
	Private Sub subSpline()
		' 束縛点よりたる、全湾曲静点を計算
		'
		Dim Nerr As Integer
		Dim I As Integer

		Dim TtPr As Double

		On Error Resume Next

		' More than 7 means more than five points between the two ends.
		If Nsokwai > 7 Then
			LabMssg.Text = "中間の指示点が多すぎる。5点以内に。"
			Exit Sub
		End If

		SplinY(0) = 0
		SplinX(0) = 191.5
		SplinY(255) = 255
		SplinX(255) = 191.5 + 255 * Percen * 32 / 256

		' The appended top end changes the shared count to 2, so later calls take the next branch
		' until a third point exists.
		If Nsokwai = 1 Then

			Nsokwai = Nsokwai + 1
			Ysokwai(Nsokwai - 1) = 255
			Xsokwai(Nsokwai - 1) = 191 + Percen * 32


			Nnn = Nsokwai

			For I = 0 To Nsokwai - 1
				Xxx(I) = Xsokwai(I)
				Yyy(I) = Ysokwai(I)
			Next

			For I = 1 To 254
				SplinY(I) = I
				SplinX(I) = 191.5 + (I * Percen * 32 / 256)
			Next I

		ElseIf Nsokwai = 2 Then

			Nnn = Nsokwai

			For I = 0 To Nsokwai - 1
				Xxx(I) = Xsokwai(I)
				Yyy(I) = Ysokwai(I)
			Next

			For I = 1 To 254
				SplinY(I) = I
				SplinX(I) = 191.5 + (I * Percen * 32 / 256)
			Next I

		Else
			' A file whose points already end at level 255 keeps its own top X for the spline,
			' while SplinX(255) is still set from Percen.
			If Ysokwai(Nsokwai - 1) < 255 Then
				Nsokwai = Nsokwai + 1
				Ysokwai(Nsokwai - 1) = 255
				Xsokwai(Nsokwai - 1) = 191 + Percen * 32
			End If
			Nnn = Nsokwai

			For I = 0 To Nsokwai - 1
				Xxx(I) = Xsokwai(I)
				Yyy(I) = Ysokwai(I)
			Next

			' The knots are levels and the values are X positions, so the spline gives X as a
			' function of level. Nerr is set when the levels do not rise by at least 0.9 each.
			Call subMktable(Nnn, Yyy, Xxx, Zzz, Nerr)
			If Nerr > 0 Then
				LabMssg.Text = "スプライン補間できない点の並びだ。"
				Exit Sub
			End If

			For I = 1 To 254
				' 2002.02.03 TtPr Linearizing Adjusting   Percentの減少が、範囲を超える・・・と認識
				TtPr = funSpline(I, Nnn, Yyy, Xxx, Zzz)
				' The spline can overshoot between points, so results are held to the 0..383
				' width.
				If TtPr < 0 Then TtPr = 0
				If TtPr > 383 Then TtPr = 383

				SplinY(I) = I
				SplinX(I) = TtPr
			Next I

		End If

		Call subSplArc()
	End Sub
	''' <summary>
	''' Each X is rounded to an integer, and samples one level apart are joined by unit steps.
	''' Example: from (191,10) to (194,11), the steps add (192,10), (193,11) and (194,11), with Y
	''' rounded from 10 + dx/3.
	''' </summary>
	Private Sub subSplArc()
		' SplinX,Y がらLArc になおす
		'

		Dim BfX, BfY As Short
		Dim PrX As Integer
		Dim PrY As Short
		Dim InY As Integer
		Dim ArClt As Double
		Dim Ibak As Integer
		Dim II As Integer

		On Error Resume Next

		NArc = 0
		LArc(0, NArc) = SplinX(0)
		LArc(1, NArc) = SplinY(0)

		BfX = SplinX(0)
		BfY = SplinY(0)

		For II = 1 To 255

			PrX = SplinX(II)
			PrY = SplinY(II)
			' PrY - BfY is one level, so ArClt is the X change per level. A rounded change of 0
			' adds one point per level; any other change adds one point per unit of X.
			ArClt = (PrX - BfX) / (PrY - BfY)

			If Math.Abs(ArClt) < 1 Then
				' i.e. Vertical
				For InY = BfY + 1 To PrY
					PrX = BfX + (InY - BfY) * ArClt

					NArc = NArc + 1
					LArc(0, NArc) = PrX
					LArc(1, NArc) = InY
				Next InY
			Else
				If PrX < BfX Then
					Ibak = - 1
				Else
					Ibak = 1
				End If
				' The loop end is read once, so reusing PrX as the counter still walks to the new
				' X; the first point repeats the previous end and is skipped.
				For PrX = BfX To PrX Step Ibak
					InY = BfY + (PrX - BfX) / ArClt

					If PrX <> BfX Then
						NArc = NArc + 1
						LArc(0, NArc) = PrX
						LArc(1, NArc) = InY
					End If
				Next PrX
			End If

			BfX = SplinX(II)
			BfY = SplinY(II)

		Next II

	End Sub

	''' <summary>
	''' Solves a natural cubic spline over Np knots xx with values yy. Both end entries of zz are 0,
	''' and each interior entry becomes one sixth of the second derivative at its knot, the form
	''' funSpline evaluates. aRet becomes 1 on equal or reversed knots. Np must be at least 3, since
	''' xx(2) is read.
	''' </summary>
	Private Sub subMktable(ByRef Np As Integer, ByRef xx() As Double, ByRef yy() As Double, ByRef zz() As Double, ByRef aRet As Integer)

		' Calculate third derivatibe at Np points
		Dim dh(10) As Double
		Dim c1(10) As Double
		Dim mrt As Double
		Dim Ix As Integer
		Dim II As Integer

		aRet = 0
		zz(0) = 0#
		zz(Np - 1) = 0#   '自由境界条件：自動設定
		For Ix = 0 To Np - 2
			dh(Ix) = xx(Ix + 1) - xx(Ix)
			If dh(Ix) < 0.9 Then
				aRet = 1
				Exit Sub
			End If
			' c1 first holds segment slopes at indices 1..Np-1. The sweep then overwrites c1(i)
			' with a diagonal entry only after the slopes it still needs have been read.
			c1(Ix + 1) = (yy(Ix + 1) - yy(Ix)) / dh(Ix)
		Next Ix

		zz(1) = c1(2) - c1(1) - dh(0) * zz(0)
		c1(1) = 2.0# * (xx(2) - xx(0))

		' Row i is dh(i-1)z(i-1) + 2(dh(i-1)+dh(i))z(i) + dh(i)z(i+1) = slope(i) - slope(i-1), and
		' mrt eliminates the lower entry. The loop is skipped when Np is 3.
		For II = 1 To Np - 3 '    Sweep
			mrt = dh(II) / c1(II)
			zz(II + 1) = c1(II + 2) - c1(II + 1) - zz(II) * mrt
			c1(II + 1) = 2.0# * (xx(II + 2) - xx(II)) - dh(II) * mrt
		Next II


		zz(Np - 2) = zz(Np - 2) - dh(Np - 2) * zz(Np - 1)
		For II = Np - 2 To 1 Step - 1
			zz(II) = (zz(II) - dh(II) * zz(II + 1)) / c1(II)
		Next II

	End Sub


	''' <summary>
	''' A bisection finds the first knot at or above tt, and the step back selects segment [Ileft,
	''' Ileft+1]. The value is y0 + dr*(Df/dl - dl*(2z0+z1)) + 3*z0*dr^2 + (z1-z0)/dl*dr^3, which
	''' equals the knot values at both ends. Example: knots 0, 100, 255 with tt 150 end with Ileft
	''' 1.
	''' </summary>
	Private Function funSpline(ByRef tt As Double, ByRef Np As Integer, ByRef xx() As Double, ByRef yy() As Double, ByRef zz() As Double) As Double

		'Find Out appropriate Range
		Dim dl, dr, Df As Double
		Dim Ileft, Iright, Imd As Integer
		Dim II As Integer

		Ileft = 0

		Iright = Np - 1

		For II = 1 To Np
			If Ileft >= Iright Then Exit For
			Imd = Fix((Ileft + Iright) / 2)
			If xx(Imd) >= tt Then
				Iright = Imd
			Else
				Ileft = Imd + 1
			End If
		Next II

		If Ileft > 0 Then Ileft = Ileft - 1

		dl = xx(Ileft + 1) - xx(Ileft)
		dr = tt - xx(Ileft)
		Df = yy(Ileft + 1) - yy(Ileft)

		funSpline = ((((zz(Ileft + 1) - zz(Ileft)) * dr / dl + zz(Ileft) * 3) * dr + (Df / dl - (zz(Ileft) * 2 + zz(Ileft + 1)) * dl))) * dr + yy(Ileft)
	End Function

	Private Sub subP3waku()
		' P3-over-laying waku
		drawP3DrwLin(&HC0C0C0, 1, 2, 257, 385, 257)
		drawP3DrwLin(&HC0C0C0, 1, 385, 257, 385, 2)
		drawP3DrwLin(&HC0C0C0, 1, 385, 2, 2, 2)
		drawP3DrwLin(&HC0C0C0, 1, 2, 2, 2, 257)
		drawP3DrwLin(&HC0C0C0, 1, 2, 33, 385, 33)
		drawP3DrwLin(&HC0C0C0, 1, 2, 65, 385, 65)
		drawP3DrwLin(&HC0C0C0, 1, 2, 97, 385, 97)
		drawP3DrwLin(&HC0C0C0, 1, 2, 129, 385, 129)
		drawP3DrwLin(&HC0C0C0, 1, 2, 161, 385, 161)
		drawP3DrwLin(&HC0C0C0, 1, 2, 193, 385, 193)
		drawP3DrwLin(&HC0C0C0, 1, 2, 225, 385, 225)
		drawP3DrwLin(&HC0C0C0, 1, 33, 2, 33, 257)
		drawP3DrwLin(&HC0C0C0, 1, 65, 2, 65, 257)
		drawP3DrwLin(&HC0C0C0, 1, 97, 2, 97, 257)
		drawP3DrwLin(&HC0C0C0, 1, 129, 2, 129, 257)
		drawP3DrwLin(&HC0C0C0, 1, 161, 2, 161, 257)
		drawP3DrwLin(&HC0C0C0, 1, 193, 2, 193, 257)
		drawP3DrwLin(&HC0C0C0, 1, 225, 2, 225, 257)
		drawP3DrwLin(&HC0C0C0, 1, 257, 2, 257, 257)
		drawP3DrwLin(&HC0C0C0, 1, 289, 2, 289, 257)
		drawP3DrwLin(&HC0C0C0, 1, 321, 2, 321, 257)
		drawP3DrwLin(&HC0C0C0, 1, 353, 2, 353, 257)
	End Sub


	''' <summary>
	''' Toggles a 5 by 5 grey square on each interior point; the two ends get none. Reversible
	''' drawing uses screen coordinates, hence PointToScreen, and a second identical call erases the
	''' squares.
	''' </summary>
	Private Sub subDspSokbak(ByRef ArgWdth As Integer)
		' 束縛点連線	組織グレイ
		Dim szColor As Color
		Dim Pnt1 As Point
		Dim I As Integer
		Dim PntP3(10) As Integer
		Dim PntS3(10) As Integer
		Dim Pnt2 As Point
		Dim rc As Rectangle

        For I = 1 To Nsokwai - 2
            Pnt1.X = Xsokwai(I) + 2
            ' Levels grow upward while pixel rows grow downward, so level 0 sits at row 256.
            Pnt1.Y = (256 - Ysokwai(I))
            Pnt2 = Pict3.PointToScreen(Pnt1)
            PntP3(I) = Pnt2.X
            PntS3(I) = Pnt2.Y
        Next I
		szColor = Color.FromArgb(96, 96, 96)
        For I = 1 To Nsokwai - 2
            rc = New Rectangle(PntP3(I) - 2, PntS3(I) - 2, 5, 5)
            ControlPaint.FillReversibleRectangle(rc, szColor)
        Next I

	End Sub


	''' <summary>
	''' Toggles the 255 segments joining the samples. Callers must call it before SplinX changes, to
	''' erase the old curve, and again after, to draw the new one.
	''' </summary>
	Private Sub subDspSpl(ByRef ArgWdth As Integer)
		' 各点の間をつないだ、線を描く・・・スプライン曲線静点描とは別物
		Dim intI As Integer
		Dim PntP3(255) As Point
		Dim szColor As Color
		Dim Pnt1 As Point

        For intI = 0 To 255
            Pnt1.X = SplinX(intI) + 2
            Pnt1.Y = 256 - SplinY(intI)
            PntP3(intI) = Pict3.PointToScreen(Pnt1)
        Next intI

        szColor = Color.FromArgb(96, 96, 96)
        For intI = 1 To 255
            ControlPaint.DrawReversibleLine(PntP3(intI - 1), PntP3(intI), szColor)
        Next intI

	End Sub

	''' <summary>
	''' Dividing by &amp;H100000 makes Button 1 for the left button and 2 or 4 for the right or
	''' middle. A click within 8 units of an interior point deletes it (right or middle) or starts a
	''' drag (left). Otherwise a left click near the curve inserts a point.
	''' </summary>
	Private Sub Pict3_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Pict3.MouseDown
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim X, Y As Integer
		Dim Iw, Pinsert As Double

		Dim Xk, Yk As Integer
		Dim xs As Single = eventArgs.X
		Dim ys As Single = eventArgs.Y


		Dim Pquest As Integer
		Dim I, Ix As Integer


		' プログラム座標値に直す
		Xk = xs - 2
		' Subtracts the 2-pixel margin from X and flips Y so that up means a higher level.
		Yk = 257 - ys
		Kmove = 0   'Local

		If Nsokwai >= 3 Then
			' Close直前の2点の移動
			For I = 2 To Nsokwai - 1
                If Math.Abs(Xsokwai(I - 1) - Xk) < 9 And Math.Abs(Ysokwai(I - 1) - Yk) < 9 Then
                    If Button > 1 Then
                        subDspSokbak(4)
                        subDspSpl(1)

                        '束縛点の削除
                        For Ix = I + 1 To Nsokwai
                            Xsokwai(Ix - 2) = Xsokwai(Ix - 1)
                            Ysokwai(Ix - 2) = Ysokwai(Ix - 1)
                        Next Ix
                        Nsokwai = Nsokwai - 1
                        ' When only the two ends remain, the top end is dropped too, so subSpline
                        ' rebuilds it from the current Percen.
                        If Nsokwai = 2 Then Nsokwai = 1

                        Call subSpline()
                        subDspSokbak(4)
                        subDspSpl(1)

                        Kmove = 0
                        LabMssg.Text = "束縛点 削除"
                        subSokPrin()
                    Else
                        Kmove = I
                    End If
                    Exit Sub
                End If
			Next I

		End If

		If Button > 1 Then
            ' 右クリックは無し
		Else
            ' subSplArc adds at least one point per level, so NArc of 255 or more shows that LArc
            ' holds a curve.
            If NArc >= 255 And Nsokwai < 7 Then
                ' このプログラムは非効率的である

                '   束縛点の追加	１クリック半径10：周辺Arc内
                '   追加したら、座標の順に入れる
                Pinsert = 10
                ' Keeps the nearest LArc point within 10 units, skipping five points at each end
                ' of the chain; the point is added only if it is closer than 5.
                For Ix = 5 To NArc - 5
                    Iw = Math.Sqrt((LArc(0, Ix) - Xk) * (LArc(0, Ix) - Xk) + (LArc(1, Ix) - Yk) * (LArc(1, Ix) - Yk))
                    If Iw < Pinsert Then
                        Pinsert = Iw
                        X = LArc(0, Ix) : Y = LArc(1, Ix)
                    End If
                Next Ix
                Pquest = 0
                If Pinsert < 5 Then
                    ' Pquest is the first point above the new level, which keeps the points sorted
                    ' as subMktable requires. Example: levels 0, 120, 255 and a click at 60 give
                    ' Pquest 1.
                    For Ix = 1 To Nsokwai - 1
                        If Y < Ysokwai(Ix) Then Pquest = Ix : Exit For
                    Next Ix
                    If Pquest > 0 Then
                        ' The curve is not recomputed, because the new point lies on it.
                        subDspSokbak(4)
                        For Ix = Nsokwai - 1 To Pquest Step - 1
                            Xsokwai(Ix + 1) = Xsokwai(Ix)
                            Ysokwai(Ix + 1) = Ysokwai(Ix)
                        Next Ix
                        Nsokwai = Nsokwai + 1
                        Xsokwai(Pquest) = X
                        Ysokwai(Pquest) = Y
                        subDspSokbak(4)
                        Kmove = Pquest + 1
                    End If
                    LabMssg.Text = "束縛点 追加"
                    subSokPrin()
                Else
                    Kmove = 0
                    LabMssg.Text = "束縛点 追加せず"
                End If
            Else
                LabMssg.Text = "束縛点 作成限界"
            End If
            Debug.Print("(Pict3.MouseDown) Nsokwai=" & Nsokwai)
        End If
    End Sub

	''' <summary>
	''' Moving a point past a neighbour's level makes subMktable fail. subSpline then keeps the old
	''' samples, and the redraw shows them.
	''' </summary>
	Private Sub Pict3_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Pict3.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim xs As Single = eventArgs.X
		Dim ys As Single = eventArgs.Y

        '	Kmove に対応する束縛点の座標を変更
        Dim Xk, Yk As Integer

        Cursor = System.Windows.Forms.Cursors.Cross
        If Button = VB6.MouseButtonConstants.LeftButton Then
            '	Kmove に対応する束縛点の座標を変更
            If Kmove = 0 Then Exit Sub

            ' Local Program 座標値に直す
            Xk = xs - 2
            Yk = 257 - ys

            ' 座標変更によって現れて来る可能性のある、範囲オフしている場合は元に戻す
            If Xk < 0 Then Xk = 0
            If Yk < 0 Then Yk = 0
            If Xk > 383 Then Xk = 383
            If Yk > 255 Then Yk = 255
            ' The start point (Kmove 1) and the top end (Kmove Nsokwai) never move.
            If 1 < Kmove And Kmove < Nsokwai Then
                subDspSokbak(4)
                subDspSpl(1)
                Xsokwai(Kmove - 1) = Xk
                Ysokwai(Kmove - 1) = Yk
                Call subSpline()

                subDspSokbak(4)
                subDspSpl(1)
            End If

        Else
            Exit Sub
        End If
    End Sub

	Private Sub Pict3_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Pict3.MouseUp
		Kmove = 0

	End Sub


    ''' <summary>
    ''' Clamps the percent, stores it in PhotBmPlay.WaiRit2 as a fraction (2 becomes 0.02), drops
    ''' every intermediate point, and redraws. An out-of-range entry is rewritten, e.g. 7.25 becomes
    ''' "6.0", with KStart 0 preventing re-entry.
    ''' </summary>
    Private Sub ComReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComReset.Click

        Dim WrkFlg As Integer

        On Error GoTo L011

        Percen = CDbl(TextPer.Text)

        ' 歪率の下限上限
        WrkFlg = 0
        If Percen < - 6 Or Percen > 6 Then
            WrkFlg = 1
            '   is Beyond Extraoridayly
        End If
        If Percen < - 6 Then Percen = - 6
        If Percen > 6 Then Percen = 6

        PhotBmPlay.WaiRit2 = CSng(Percen / 100)
        '	  WaiRit2: PhotBmPlay内、Public

        Nsokwai = 1
        Nnn = 1
        Xsokwai(0) = 191
        Ysokwai(0) = 0

        LabMssg.Text = "" '01B19 addition

        drawP3Clear()

        subP3waku()

        subSpline()
        subDspSokbak(4)
        subDspSpl(1)

        If WrkFlg = 1 Then
            ' Formatを整え直す
            ' Validation は使わない...01B01
            KStart = 0
            TextPer.Text = VB6.Format(Percen, "0.0")
            KStart = 1
        End If
        Debug.Print("ComReset_Click...End Nsokwai=" & Nsokwai)
        subSokPrin()

        Exit Sub
' On any error, Percen and TextPer become 0, while WaiRit2, the points and the picture stay
' unchanged.
L011:
        ' 歪率の例外無効値
        Percen = 0
        KStart = 0
        TextPer.Text = VB6.Format(Percen, "0.0")
        KStart = 1
        LabMssg.Text = "エラー：歪率値が不適切、その他の原因"
    End Sub


	''' <summary>
	''' Shows the current samples without recomputing them. The clear comes first so that the
	''' toggles draw rather than erase.
	''' </summary>
	Private Sub ComDspSpl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComDspSpl.Click
		drawP3Clear()

		subP3waku()

		subDspSokbak(4)
		subDspSpl(1)

	End Sub


	Private Sub ComCls_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComCls.Click
		drawP3Clear()

	End Sub


    ''' <summary>
    ''' An empty text makes drawP3Print redraw every text entry, and drawP3Draw redraws every line.
    ''' The markers and curve are not buffered.
    ''' </summary>
    Private Sub ButtReDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtReDisp.Click
        drawP3Print("", 0, -1, -1)
        drawP3Draw()
    End Sub


    Private Sub TextPer_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextPer.TextChanged
        Debug.Print("---TextPer_Change KStart=" & KStart)
        ' IsNumeric keeps partial entries such as "-" from triggering a reset.
        If KStart > 0 And IsNumeric(TextPer.Text) Then ' not a partial entry such as "-"
            ComReset.PerformClick()
        End If
    End Sub

    '======================================================
    '=====画面制御		OE03
    '====== ３(p3)画面制御 ===============================
    '======	文字(p3t), 線(p3L)
    '=============================================================
	Private Sub drawP3Clear()
		' Clearing also removes any reversible drawings.
		P3LiCnt = - 1
		P3TxCnt = - 1

		Dim GrOn As System.Drawing.Graphics
		GrOn = Pict3.CreateGraphics
		GrOn.Clear(Pict3.BackColor)
		GrOn.Dispose()
	End Sub

    Private Sub drawP3Draw()
        ' debug用の再描画手段

		Dim B, G, R, Wd As Integer


        If 0 <= P3LiCnt Then
            Dim GrOn As System.Drawing.Graphics
            GrOn = Pict3.CreateGraphics

            For I As Integer = 0 To P3LiCnt
                R = P3LColr(0, I) : G = P3LColr(1, I) : B = P3LColr(2, I) : Wd = P3LColr(3, I)
                If Wd = 0 Then Wd = 1

                Dim MyPen As System.Drawing.Pen
                MyPen = New System.Drawing.Pen(System.Drawing.Color.FromArgb(R, G, B), Wd)
                GrOn.DrawLine(MyPen, CSng(P3LinTb(0, I)), CSng(P3LinTb(1, I)), CSng(P3LinTb(2, I)), CSng(P3LinTb(3, I)))
                MyPen.Dispose()
            Next
            GrOn.Dispose()
        End If

    End Sub

	''' <summary>
	''' The line is drawn even when the buffer (indices up to 2000) is full. argColr uses the
	''' &amp;HBBGGRR layout: the pen uses R and B swapped, so &amp;HFF gives red. drawP3Draw applies
	''' the same swap.
	''' </summary>
	Private Sub drawP3DrwLin(ByVal argColr As Integer, ByVal argWdt As Integer, ByVal argX1 As Short, ByVal argY1 As Short, ByVal argX2 As Short, ByVal argY2 As Short)
		Dim R, G, B As Integer


		Dim Wdt As Integer
		Wdt = argWdt
		If Wdt = 0 Then Wdt = 1

		If P3LiCnt < 2000 Then
			P3LiCnt = P3LiCnt + 1
			R = (argColr \ &H10000)
			G = ((argColr - R * &H10000) \ &H100)
			B = (argColr - R * &H10000 - G * 256)
			P3LColr(0, P3LiCnt) = B
			P3LColr(1, P3LiCnt) = G
			P3LColr(2, P3LiCnt) = R
			P3LColr(3, P3LiCnt) = Wdt
			P3LinTb(0, P3LiCnt) = argX1
			P3LinTb(1, P3LiCnt) = argY1
			P3LinTb(2, P3LiCnt) = argX2
			P3LinTb(3, P3LiCnt) = argY2
		End If
        Dim MyPen As System.Drawing.Pen
        MyPen = New System.Drawing.Pen(System.Drawing.Color.FromArgb(B, G, R), Wdt)

        Dim GrOn As System.Drawing.Graphics
        GrOn = Pict3.CreateGraphics
        GrOn.DrawLine(MyPen, CInt(argX1), CInt(argY1), CInt(argX2), CInt(argY2))
        GrOn.Dispose()
        MyPen.Dispose()

    End Sub

	''' <summary>
	''' Only new entries are drawn; an empty text or a full buffer redraws from index 0. With argX
	''' -1, each line goes at x 1, 13 pixels below the previous entry; otherwise lines start at
	''' (argX, argY) and step down by 13.
	''' </summary>
	Private Sub drawP3Print(ByVal argMoj As String, ByVal argColr As Integer, ByVal argX As Short, ByVal argY As Short)
		' 文字列表示: resetのとき、最初のLine位置の
		'	-1		T1回目: 常に二段目
		'	逐次	二段目に来る	順次繰り下げ
		' 事前に、もし"\r\n"区切りがある場合、行の分割を行う	17A26
		Dim StrArray() As String = Split(argMoj, vbCrLf, -1, CompareMethod.Text)
		Dim R, G, B As Integer
		Dim I, IBuf As Integer

        If argMoj <> "" And P3TxCnt < 500 Then	' limit 500 for temp
            IBuf = P3TxCnt + 1
            R = argColr \ &H10000
            G = (((argColr - R * &H10000) \ &H100))

            B = argColr - R * &H10000 - G * 256
            For I = 0 To UBound(StrArray)
                P3TxCnt = P3TxCnt + 1
                P3TxtTb(P3TxCnt) = StrArray(I)
                P3TColr(0, P3TxCnt) = B
                P3TColr(1, P3TxCnt) = G
                P3TColr(2, P3TxCnt) = R

                If argX = - 1 Then
                    P3TlocX(P3TxCnt) = 1
                    If P3TxCnt >= 1 Then
                        P3TlocY(P3TxCnt) = P3TlocY(P3TxCnt - 1) + 13
                    Else
                        P3TlocY(P3TxCnt) = 0
                    End If
                Else
                    P3TlocX(P3TxCnt) = argX
                    P3TlocY(P3TxCnt) = argY + I * 13
                End If
            Next
        Else
            IBuf = 0
        End If

        Dim GrOn As System.Drawing.Graphics
        GrOn = Pict3.CreateGraphics

        Dim MyFont As System.Drawing.Font
        MyFont = New System.Drawing.Font("ＭＳ ゴシック", 10)
        Dim MyBrush As System.Drawing.SolidBrush

        For I = IBuf To P3TxCnt
            R = P3TColr(0, I) : G = P3TColr(1, I) : B = P3TColr(2, I)
            MyBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(R, G, B))
            GrOn.DrawString(P3TxtTb(I), MyFont, MyBrush, CSng(P3TlocX(I)), CSng(P3TlocY(I)))
            MyBrush.Dispose()
        Next I

        MyFont.Dispose()
        GrOn.Dispose()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        '選択された文字列の表示
        TextBox1.Text = ListBox1.SelectedItem
    End Sub

    ''' <summary>
    ''' Builds the path from the folder shown in LabFiName.
    ''' </summary>
    Private Sub ButtDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtDel.Click
        On Error GoTo L011
        'fileを消す
        '   保存してあった束縛点データを消す
        ' まず画面に示して
        If TextBox1.Text = "" Then
            LabMssg.Text = "nop"
            Exit Sub
        End If

        Dim intput As String
        intput = LabFiName.Text & "\" & TextBox1.Text
        If System.IO.File.Exists(intput) Then
            Dim Response As MsgBoxResult
            Response = MsgBox("ﾌｧｲﾙ削除： OKか？" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & intput, MsgBoxStyle.YesNo, "(ﾌｧｲﾙ削除)")
            If Response = MsgBoxResult.Yes Then
                System.IO.File.Delete(intput)
                LabMssg.Text = "ﾌｧｲﾙ削除した。" & Chr(13) & Chr(10) & intput
                ListBox1.Items.Remove(TextBox1.Text)
                TextBox1.Text = ""
            Else
                LabMssg.Text = "(ﾌｧｲﾙ削除)" & "Canceled."
            End If

        Else
            LabMssg.Text = "ﾌｧｲﾙは存在しない。" & Chr(13) & Chr(10) & intput
        End If

        Exit Sub

L011:
        LabMssg.Text = "Error: Delete File"

    End Sub

    ''' <summary>
    ''' The file holds "percent,count,x1,y1,...". The count must be 3..7 and the fields must reach
    ''' index count*2+1, so a count of 3 needs 8 fields. KStart 0 keeps ComReset from wiping the
    ''' loaded points, and Timer1 then parses the percent and redraws.
    ''' </summary>
    Private Sub ButtYread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtYread.Click
        LabMss2.Text = ""

        Dim intput As String = TextBox1.Text
        Dim eXtn As String

        If intput = "" Then
            LabMssg.Text = "ファイル名の設定が無い"
            Exit Sub
        End If

        eXtn = System.IO.Path.GetExtension(intput)
        If eXtn <> ".dat" Then
            LabMssg.Text = "ファイル名の設定が不適切"
            Exit Sub
        End If

        intput = NowFoldr & "\" & intput
        If System.IO.File.Exists(intput) Then

            Dim FltXt As String
            FltXt = My.Computer.FileSystem.ReadAllText(intput, System.Text.Encoding.UTF8)
            Dim RNSplt() As String = Split(FltXt, ",")

            If CInt(RNSplt(1)) < 3 Or CInt(RNSplt(1)) > 7 Then
                LabMssg.Text = "ファイルの内容（点数）が不適切"
                Exit Sub
            End If

            If UBound(RNSplt) < CInt(RNSplt(1)) * 2 + 1 Then
                LabMssg.Text = "ファイルの内容（点数）が矛盾"
                Exit Sub
            End If

            KStart = 0
            TextPer.Text = RNSplt(0)
            KStart = 1

            Nsokwai = RNSplt(1)

            For I As Integer = 1 To Nsokwai
                Xsokwai(I - 1) = CInt(RNSplt(I * 2))
                Ysokwai(I - 1) = CInt(RNSplt(I * 2 + 1))
            Next
            LabMssg.Text = "束縛点読み込みした：" & intput & vbCrLf
            subSokPrin()
        Else
            LabMssg.Text = "ファイルが存在しない"
            Exit Sub
        End If
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Writes in the format ButtYread expects, with TextPer's text first. A name whose extension is
    ''' not .dat gets ".dat" added, so "abc.txt" is saved as "abc.txt.dat".
    ''' </summary>
    Private Sub ButtYwrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtYwrite.Click
        LabMss2.Text = ""

        If Nsokwai < 3 Then
            LabMssg.Text = "中間束縛点は１点以上必要。"
            Exit Sub
        End If
        Dim RNStxt As String = TextPer.Text & "," & Nsokwai.ToString
        For I As Integer = 0 To Nsokwai - 1
            RNStxt = RNStxt & "," & Xsokwai(I).ToString & "," & Ysokwai(I).ToString
        Next

        Dim intput As String
        intput = TextBox1.Text

        If Not funFilnamQ(intput) Then
            LabMssg.Text = "ファイル名文字が不適切か推薦できない"
            Exit Sub
        End If
        Dim eXtn As String
        eXtn = System.IO.Path.GetExtension(intput)
        If eXtn <> ".dat" Then
            intput = intput & ".dat"
            TextBox1.Text = intput
        End If
        intput = NowFoldr & "\" & intput
        If System.IO.File.Exists(intput) Then  ' ファイルが存在する場合
            Dim Response As MsgBoxResult
            Response = MsgBox("同名ファイルあり：上書きしますか？", MsgBoxStyle.YesNo)
            If Response = MsgBoxResult.No Then
                LabMssg.Text = "Save is Canceled."
                Exit Sub
            End If
        Else
            ListBox1.BeginUpdate()
            ListBox1.Items.Add(TextBox1.Text)
            ListBox1.EndUpdate()

        End If

        My.Computer.FileSystem.WriteAllText(intput, RNStxt, False)
        LabMssg.Text = "束縛点書き込みした：" & TextBox1.Text

        subSokPrin()

    End Sub

    Private Sub subSokPrin()
        Dim PrintMss As String = Nsokwai & "点" & vbCrLf
        For I As Integer = 1 To Nsokwai
            PrintMss = PrintMss & "(" & Xsokwai(I - 1) & "," & Ysokwai(I - 1) & ")"
        Next
        LabMss2.Text = PrintMss
    End Sub

    ''' <summary>
    ''' Returns True only for a non-empty name without any listed character.
    ''' </summary>
    Private Function funFilnamQ(ByVal argFn As String) As Boolean
        ' Early exits leave the function value unassigned, which is False.
        Dim RetVal As Boolean
        Dim chkMji As String
        chkMji = argFn

        RetVal = True '     Default
        If chkMji = "" Then
            RetVal = False
            Exit Function
        End If

        '	14. 推薦できない文字：半角スペース
        '　OSで定義されている記号
        If InStr(chkMji, "\", CompareMethod.Text) > 0 Or InStr(chkMji, "/", CompareMethod.Text) > 0 Then
            RetVal = False
            Exit Function
        End If
        If InStr(chkMji, ":", CompareMethod.Text) > 0 Or InStr(chkMji, "*", CompareMethod.Text) > 0 Then
            RetVal = False
            Exit Function
        End If
        If InStr(chkMji, "?", CompareMethod.Text) > 0 Or InStr(chkMji, Chr(34), CompareMethod.Text) > 0 Then
            RetVal = False
            Exit Function
        End If
        If InStr(chkMji, "<", CompareMethod.Text) > 0 Or InStr(chkMji, ">", CompareMethod.Text) > 0 Then
            RetVal = False
            Exit Function
        End If
        If InStr(chkMji, "|", CompareMethod.Text) > 0 Or InStr(chkMji, " ", CompareMethod.Text) > 0 Then
            RetVal = False
            Exit Function
        End If
        '　推薦しない
        If InStr(chkMji, "(", CompareMethod.Text) > 0 Or InStr(chkMji, ")", CompareMethod.Text) > 0 Then
            RetVal = False
            Exit Function
        End If
        If InStr(chkMji, "[", CompareMethod.Text) > 0 Or InStr(chkMji, "]", CompareMethod.Text) > 0 Then
            RetVal = False
            Exit Function
        End If
        If InStr(chkMji, "{", CompareMethod.Text) > 0 Or InStr(chkMji, "}", CompareMethod.Text) > 0 Then
            RetVal = False
            Exit Function
        End If
        If InStr(chkMji, "!", CompareMethod.Text) > 0 Or InStr(chkMji, "#", CompareMethod.Text) > 0 Then
            RetVal = False
            Exit Function
        End If
        If InStr(chkMji, "$", CompareMethod.Text) > 0 Or InStr(chkMji, "%", CompareMethod.Text) > 0 Then
            RetVal = False
            Exit Function
        End If
        If InStr(chkMji, "&", CompareMethod.Text) > 0 Or InStr(chkMji, "'", CompareMethod.Text) > 0 Then
            RetVal = False
            Exit Function
        End If
        If InStr(chkMji, ";", CompareMethod.Text) > 0 Or InStr(chkMji, ",", CompareMethod.Text) > 0 Then
            RetVal = False
            Exit Function
        End If

        funFilnamQ = RetVal
    End Function

End Class
