' Keeps a drawing panel (Pict3) and a set of six belt range controls on the form in step with each
' other and with shared form state. Lines and text drawn on Pict3 are also recorded in form-level
' tables (P3LColr/P3LinTb for lines, P3TxtTb/P3TColr/P3TlocX/P3TlocY for text), so drawP3Draw and
' drawP3Print can paint them again after the surface is wiped, and drawP3Clear empties both tables
' by resetting their counters to -1. Each belt n has a left handle LabelnL and a right handle
' LabelnR that the user drags with the mouse, plus text boxes TextBoxnL and TextBoxnR that show
' and accept the same positions. Dragging writes the text box, and the text box's TextChanged
' handler sets the label back to the same Left, so the two stay equal. Clicking any of a belt's
' labels or text boxes makes it the current belt (NowBelt) and moves the LabSihyo marker beside
' it; dragging a handle off its outer limit also calls subSubHei.
Partial Friend Class LevelFrm
    Inherits System.Windows.Forms.Form

    '以下Picture3関連)

    Private Sub drawP3Clear()
        Dim G As System.Drawing.Graphics
        ' Resetting both counters to -1 means drawP3Draw then returns at once and the next
        ' drawP3Print stores its first line at index 0; the table contents are left in place but
        ' are never read past the counters.
        P3LiCnt = -1 '描画データ削除
        P3TxCnt = -1 '文字列データ削除
        ' Painting through CreateGraphics is not kept by the control, so this clear and every
        ' later draw act only on what is on screen now; the tables are what allow a redraw.
        G = Pict3.CreateGraphics
        G.Clear(Pict3.BackColor)
        G.Dispose()
    End Sub
    ''' <summary>
    ''' Replays every stored line from index 0 up to P3LiCnt onto Pict3, e.g. after the control has
    ''' been repainted and lost what was drawn. Text entries are not replayed here; drawP3Print does
    ''' that.
    ''' </summary>
    Private Sub drawP3Draw()

        Dim G As System.Drawing.Graphics
        Dim K As Integer, C As Integer, B As Integer, A As Integer
        Dim X1 As Single, Y1 As Single, X2 As Single, Y2 As Single
        Dim P3 As System.Drawing.Pen
        If P3LiCnt < 0 Then Exit Sub
        G = Pict3.CreateGraphics
        For K = 0 To P3LiCnt
            ' The colour table holds red, green and blue at indexes 0, 1 and 2, already split out
            ' by drawP3DrwLin, and index 3 holds the pen width.
            A = P3LColr(0, K)   '色R
            B = P3LColr(1, K)           '色G
            C = P3LColr(2, K)           '色B
            X1 = P3LinTb(0, K)          'X1
            Y1 = P3LinTb(1, K)          'Y1
            X2 = P3LinTb(2, K)          'X2
            Y2 = P3LinTb(3, K)          'Y2
            ' A fresh pen is made and disposed for each line because colour and width may change
            ' from one entry to the next.
            P3 = New System.Drawing.Pen(System.Drawing.Color.FromArgb(A, B, C), P3LColr(3, K))
            G.DrawLine(P3, X1, Y1, X2, Y2)
            P3.Dispose()
        Next K
        G.Dispose()
    End Sub
    ''' <summary>
    ''' Draws one line on Pict3 at once and, while there is room, appends it to the line tables so
    ''' drawP3Draw can repeat it. argWdt is used directly as the pen width in pixels.
    ''' </summary>
    Private Sub drawP3DrwLin(ByVal argColr As Integer, ByVal argWdt As Integer, ByVal argX1 As Short, ByVal argY1 As Short, ByVal argX2 As Short, ByVal argY2 As Short)
        'P3に線描画(argColr:線の色,argWdt:重ね回数,argX1:始点x,argY1:始点y,argX2:終点x,argY2:終点y
        Dim G As System.Drawing.Graphics
        Dim P3 As System.Drawing.Pen
        Dim A As Integer, B As Integer, C As Integer
        Dim W As Integer
        ' A width of 0 is raised to 1 so that the stored width and the pen width always match;
        ' e.g. argWdt 0 stores and draws 1, while argWdt 3 stores and draws 3.
        W = argWdt
        If W = 0 Then W = 1
        ' At most 2001 lines are kept, indexes 0 to 2000, so the second dimension of P3LColr and
        ' P3LinTb needs an upper bound of at least 2000. Past that the line is still drawn now but
        ' not stored, so drawP3Draw will not repeat it.
        ' argColr holds red in the low byte, green in the next and blue in the third; e.g.
        ' &H123456 gives R 86, G 52, B 18. It must lie in 0 to &HFFFFFF, or a part falls
        ' outside 0 to 255 and the Byte store throws.
        A = argColr \ &H10000
        B = (argColr - A * 65536) \ &H100
        C = argColr - A * 65536 - B * &H100
        ' The counter is only advanced when a slot is free, so P3LiCnt never goes past 2000
        ' however many calls are made.
        If P3LiCnt < 2000 Then
            P3LiCnt = P3LiCnt + 1 '描画データに追加
            ' C is the low byte, so it goes to index 0, which drawP3Draw reads as red; A, the
            ' third byte, goes to index 2 as blue.
            P3LColr(0, P3LiCnt) = C '色R
            P3LColr(1, P3LiCnt) = B '色G
            P3LColr(2, P3LiCnt) = A '色B
            P3LColr(3, P3LiCnt) = W
            P3LinTb(0, P3LiCnt) = argX1 'X1
            P3LinTb(1, P3LiCnt) = argY1 'Y1
            P3LinTb(2, P3LiCnt) = argX2 'X2
            P3LinTb(3, P3LiCnt) = argY2 'Y2
        End If
        ' The colour is rebuilt as (C, B, A), which is the same red, green, blue order as the
        ' stored entry, so a line drawn now and the same line replayed later look the same.
        P3 = New System.Drawing.Pen(System.Drawing.Color.FromArgb(C, B, A), W)
        G = Pict3.CreateGraphics
        G.DrawLine(P3, argX1, argY1, argX2, argY2)
        G.Dispose()
        P3.Dispose()
    End Sub
    ''' <summary>
    ''' Adds argMoj to the text tables, one entry per line of the string, and then paints text on
    ''' Pict3. Lines may be given fixed coordinates, or with argX = -1 be placed 13 pixels under the
    ''' previous stored entry.
    ''' </summary>
    Private Sub drawP3Print(ByVal argMoj As String, ByVal argColr As Integer, ByVal argX As Short, ByVal argY As Short)
        'パネル3に文字を印刷する(argMoj:文字列(\r");,argColr:文字色,argX(-1):左端の座標(-1ならargYの下に改行印刷)
        Dim W As System.Drawing.SolidBrush, G As System.Drawing.Graphics
        Dim A As Integer, B As Integer, C As Integer
        Dim F As System.Drawing.Font
        Dim J As Integer
        Dim X As Single, Y As Single
        Dim Moj() As String
        Dim BYou As Integer
        ' The string is cut at each vbNewLine, so "ab" & vbNewLine & "cd" yields two entries; a
        ' string with no line break yields a single entry.
        Moj = Split(argMoj, vbNewLine, , CompareMethod.Text)

        ' BYou marks the first entry to paint. It stays 0 when nothing is stored (empty text or no
        ' free slot), and the loop below then repaints every stored entry; when text is stored it
        ' becomes the first new index, so only the new lines are painted.
        BYou = 0
        ' The room check is made once, before the split lines are added, so all lines of one
        ' string are stored together.
        If argMoj <> "" And P3TxCnt < 500 Then
            BYou = P3TxCnt + 1
            ' Same byte split as drawP3DrwLin: the low byte becomes red and is stored at index 0.
            A = argColr \ &H10000
            B = (argColr - A * 65536) \ &H100
            C = argColr - A * 65536 - B * &H100
            For J = 0 To UBound(Moj)
                P3TxCnt = P3TxCnt + 1
                P3TxtTb(P3TxCnt) = Moj(J)
                P3TColr(0, P3TxCnt) = C 'R
                P3TColr(1, P3TxCnt) = B 'G
                P3TColr(2, P3TxCnt) = A 'B

                ' With argX = -1 each line goes to X 1 and 13 pixels below the entry before it,
                ' even if that entry came from an earlier call; e.g. a previous entry at Y 26 puts
                ' this one at Y 39.
                If argX = -1 And 1 <= P3TxCnt Then
                    P3TlocX(P3TxCnt) = 1
                    P3TlocY(P3TxCnt) = P3TlocY(P3TxCnt - 1) + 13
                Else
                    ' Fixed placement: the given X, and Y steps by 13 for each split line, e.g.
                    ' argY 20 with three lines gives Y 20, 33 and 46. This branch also runs when
                    ' argX is -1 but this is the very first entry, which then keeps X -1 in the
                    ' table.
                    P3TlocX(P3TxCnt) = argX
                    P3TlocY(P3TxCnt) = argY + J * 13
                End If
            Next J
        End If
        ' A single graphics object and font serve the whole loop and are disposed after it; a
        ' brush is made per entry because each entry has its own colour.
        G = Pict3.CreateGraphics
        F = New System.Drawing.Font("ＭＳ ゴシック", 10)
        For J = BYou To P3TxCnt
            A = P3TColr(0, J)
            B = P3TColr(1, J)
            C = P3TColr(2, J)
            W = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(A, B, C))
            ' An X of -1 is only stored for a first entry placed with argX = -1, and it is drawn
            ' at X 1, Y = index × 13, which for index 0 is the top of the panel.
            If P3TlocX(J) = -1 Then
                X = 1 : Y = J * 13
            Else
                X = P3TlocX(J) : Y = P3TlocY(J)
            End If
            G.DrawString(P3TxtTb(J), F, W, X, Y)
            W.Dispose()
        Next J
        F.Dispose()
        G.Dispose()
    End Sub

    ''' <summary>
    ''' Clicking a belt's caption label makes that belt the current one; the matching text box
    ''' clicks further down do the same.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        subBeltSet(1)
    End Sub
    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        subBeltSet(2)
    End Sub
    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        subBeltSet(3)
    End Sub
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        subBeltSet(4)
    End Sub
    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        subBeltSet(5)
    End Sub
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        subBeltSet(6)
    End Sub
    ''' <summary>
    ''' Records argBelt in NowBelt and moves the LabSihyo marker to sit beside that belt's left text
    ''' box, 5 pixels below its top and 15 pixels to its left.
    ''' </summary>
    Private Sub subBeltSet(ByVal argBelt As Integer)
        'Aベルト選択〔subBeltSet(y)…...argBelt = n;(呼出形式)
        NowBelt = argBelt
        If argBelt = 1 Then
            LabSihyo.Top = TextBox1L.Top + 5 : LabSihyo.Left = TextBox1L.Left - 15
        ElseIf argBelt = 2 Then
            LabSihyo.Top = TextBox2L.Top + 5 : LabSihyo.Left = TextBox2L.Left - 15
        ElseIf argBelt = 3 Then
            LabSihyo.Top = TextBox3L.Top + 5 : LabSihyo.Left = TextBox3L.Left - 15
        ElseIf argBelt = 4 Then
            LabSihyo.Top = TextBox4L.Top + 5 : LabSihyo.Left = TextBox4L.Left - 15
        ElseIf argBelt = 5 Then
            LabSihyo.Top = TextBox5L.Top + 5 : LabSihyo.Left = TextBox5L.Left - 15
        ElseIf argBelt = 6 Then
            LabSihyo.Top = TextBox6L.Top + 5 : LabSihyo.Left = TextBox6L.Left - 15
        Else
            ' Any value other than 1 to 6, such as 0, parks the marker at the fixed point (90,
            ' 325).
            LabSihyo.Top = 325 : LabSihyo.Left = 90 'ベルト無し
        End If
    End Sub
    ''' <summary>
    ''' Pressing the left button on a left handle stores where in the handle the grab happened, in
    ''' the handle's own X coordinates; the belt is selected for any button.
    ''' </summary>
    Private Sub Label1L_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1L.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then LabichLold(1) = e.X
        subBeltSet(1)
    End Sub
    Private Sub Label2L_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2L.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then LabichLold(2) = e.X
        subBeltSet(2)
    End Sub
    Private Sub Label3L_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label3L.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then LabichLold(3) = e.X
        subBeltSet(3)
    End Sub
    Private Sub Label4L_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label4L.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then LabichLold(4) = e.X
        subBeltSet(4)
    End Sub
    Private Sub Label5L_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label5L.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then LabichLold(5) = e.X
        subBeltSet(5)
    End Sub
    Private Sub Label6L_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label6L.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then LabichLold(6) = e.X
        subBeltSet(6)
    End Sub
    ''' <summary>
    ''' Same as for the left handles, but the grab offset of a right handle goes in LabichRold.
    ''' </summary>
    Private Sub Label1R_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1R.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then LabichRold(1) = e.X
        subBeltSet(1)
    End Sub
    Private Sub Label2R_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2R.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then LabichRold(2) = e.X
        subBeltSet(2)
    End Sub
    Private Sub Label3R_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label3R.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then LabichRold(3) = e.X
        subBeltSet(3)
    End Sub
    Private Sub Label4R_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label4R.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then LabichRold(4) = e.X
        subBeltSet(4)
    End Sub
    Private Sub Label5R_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label5R.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then LabichRold(5) = e.X
        subBeltSet(5)
    End Sub
    Private Sub Label6R_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label6R.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then LabichRold(6) = e.X
        subBeltSet(6)
    End Sub
    ''' <summary>
    ''' While the left button is held, the left handle of a belt follows the mouse, is kept inside
    ''' its limits, and its new position is written to the matching text box.
    ''' </summary>
    Private Sub Label1L_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1L.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' e.X is relative to the label, so the move by e.X minus the grab offset brings the
            ' grab point back under the cursor; e.g. grab at 3 and a mouse event at 8 move the
            ' label 5 pixels right.
            Label1L.Left = Label1L.Left + (e.X - LabichLold(1))
            ' The left handle can go no further left than LabichL(n) and must stay at least 10
            ' pixels left of the right handle, so the two handles never cross or touch.
            If Label1L.Left < LabichL(1) Then Label1L.Left = LabichL(1)
            If Label1L.Left > Label1R.Left - 10 Then Label1L.Left = Label1R.Left - 10
            ' The text box shows Left minus 4; e.g. Left 50 shows "46". Writing it fires
            ' TextBox1L_TextChanged, which sets Left back to 46 + 4 = 50, so the label is not
            ' shifted again.
            TextBox1L.Text = CStr(Label1L.Left - 4)
            ' subSubHei is called only when the handle has ended up to the right of its leftmost
            ' limit, not when it is resting on that limit.
            If LabichL(1) < Label1L.Left Then subSubHei()
        End If
    End Sub
    Private Sub Label2L_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2L.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Label2L.Left = Label2L.Left + (e.X - LabichLold(2))
            If Label2L.Left < LabichL(2) Then Label2L.Left = LabichL(2)
            If Label2L.Left > Label2R.Left - 10 Then Label2L.Left = Label2R.Left - 10
            TextBox2L.Text = CStr(Label2L.Left - 4)
            If LabichL(2) < Label2L.Left Then subSubHei()
        End If
    End Sub
    Private Sub Label3L_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label3L.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Label3L.Left = Label3L.Left + (e.X - LabichLold(3))
            If Label3L.Left < LabichL(3) Then Label3L.Left = LabichL(3)
            If Label3L.Left > Label3R.Left - 10 Then Label3L.Left = Label3R.Left - 10
            TextBox3L.Text = CStr(Label3L.Left - 4)
            If LabichL(3) < Label3L.Left Then subSubHei()
        End If
    End Sub
    Private Sub Label4L_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label4L.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Label4L.Left = Label4L.Left + (e.X - LabichLold(4))
            If Label4L.Left < LabichL(4) Then Label4L.Left = LabichL(4)
            If Label4L.Left > Label4R.Left - 10 Then Label4L.Left = Label4R.Left - 10
            TextBox4L.Text = CStr(Label4L.Left - 4)
            If LabichL(4) < Label4L.Left Then subSubHei()
        End If
    End Sub
    Private Sub Label5L_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label5L.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Label5L.Left = Label5L.Left + (e.X - LabichLold(5))
            If Label5L.Left < LabichL(5) Then Label5L.Left = LabichL(5)
            If Label5L.Left > Label5R.Left - 10 Then Label5L.Left = Label5R.Left - 10
            TextBox5L.Text = CStr(Label5L.Left - 4)
            If LabichL(5) < Label5L.Left Then subSubHei()
        End If
    End Sub
    Private Sub Label6L_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label6L.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Label6L.Left = Label6L.Left + (e.X - LabichLold(6))
            If Label6L.Left < LabichL(6) Then Label6L.Left = LabichL(6)
            If Label6L.Left > Label6R.Left - 10 Then Label6L.Left = Label6R.Left - 10
            TextBox6L.Text = CStr(Label6L.Left - 4)
            If LabichL(6) < Label6L.Left Then subSubHei()
        End If
    End Sub
    ''' <summary>
    ''' The right handle works like the left one, mirrored: it is limited on the right by LabichR(n)
    ''' and on the left by the left handle.
    ''' </summary>
    Private Sub Label1R_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1R.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' As for the left handle, the label moves by the mouse offset minus the grab offset
            ' stored on mouse down.
            Label1R.Left = Label1R.Left + (e.X - LabichRold(1))
            ' The right handle can go no further right than LabichR(n) and stays at least 10
            ' pixels right of the left handle; the second check runs last, so the 10 pixel gap
            ' wins if the two limits ever clash.
            If Label1R.Left > LabichR(1) Then Label1R.Left = LabichR(1)
            If Label1R.Left < Label1L.Left + 10 Then Label1R.Left = Label1L.Left + 10
            ' Right handles use an offset of 1 rather than 4: Left 101 shows "100", and
            ' TextBox1R_TextChanged maps 100 back to 101.
            TextBox1R.Text = CStr(Label1R.Left - 1)
            ' subSubHei runs only when the right handle sits left of its rightmost limit.
            If Label1R.Left < LabichR(1) Then subSubHei()
        End If
    End Sub
    Private Sub Label2R_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2R.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Label2R.Left = Label2R.Left + (e.X - LabichRold(2))
            If Label2R.Left > LabichR(2) Then Label2R.Left = LabichR(2)
            If Label2R.Left < Label2L.Left + 10 Then Label2R.Left = Label2L.Left + 10
            TextBox2R.Text = CStr(Label2R.Left - 1)
            If Label2R.Left < LabichR(2) Then subSubHei()
        End If
    End Sub
    Private Sub Label3R_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label3R.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Label3R.Left = Label3R.Left + (e.X - LabichRold(3))
            If Label3R.Left > LabichR(3) Then Label3R.Left = LabichR(3)
            If Label3R.Left < Label3L.Left + 10 Then Label3R.Left = Label3L.Left + 10
            TextBox3R.Text = CStr(Label3R.Left - 1)
            If Label3R.Left < LabichR(3) Then subSubHei()
        End If
    End Sub
    Private Sub Label4R_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label4R.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Label4R.Left = Label4R.Left + (e.X - LabichRold(4))
            If Label4R.Left > LabichR(4) Then Label4R.Left = LabichR(4)
            If Label4R.Left < Label4L.Left + 10 Then Label4R.Left = Label4L.Left + 10
            TextBox4R.Text = CStr(Label4R.Left - 1)
            If Label4R.Left < LabichR(4) Then subSubHei()
        End If
    End Sub
    Private Sub Label5R_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label5R.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Label5R.Left = Label5R.Left + (e.X - LabichRold(5))
            If Label5R.Left > LabichR(5) Then Label5R.Left = LabichR(5)
            If Label5R.Left < Label5L.Left + 10 Then Label5R.Left = Label5L.Left + 10
            TextBox5R.Text = CStr(Label5R.Left - 1)
            If Label5R.Left < LabichR(5) Then subSubHei()
        End If
    End Sub
    Private Sub Label6R_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label6R.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Label6R.Left = Label6R.Left + (e.X - LabichRold(6))
            If Label6R.Left > LabichR(6) Then Label6R.Left = LabichR(6)
            If Label6R.Left < Label6L.Left + 10 Then Label6R.Left = Label6L.Left + 10
            TextBox6R.Text = CStr(Label6R.Left - 1)
            If Label6R.Left < LabichR(6) Then subSubHei()
        End If
    End Sub
    ''' <summary>
    ''' Keeps ButtShft in the range 1 to 5, taken from the text typed into TextShft.
    ''' </summary>
    Private Sub TextShft_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextShft.TextChanged
        ' On Error Resume Next keeps a failed conversion of the typed text from escaping the event
        ' handler.
        On Error Resume Next
        ButtShft = TextShft.Text
        ' Any value outside 1 to 5 is replaced by 1 and written back to the box; that write fires
        ' this handler again with "1", which passes the check, so the handler does not keep
        ' calling itself.
        If ButtShft < 1 Or 5 < ButtShft Then ButtShft = 1 : TextShft.Text = ButtShft
    End Sub
    ''' <summary>
    ''' Clicking either text box of a belt selects that belt, the same as clicking its label.
    ''' </summary>
    Private Sub TextBox1L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1L.Click
        subBeltSet(1)
    End Sub
    Private Sub TextBox2L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2L.Click
        subBeltSet(2)
    End Sub
    Private Sub TextBox3L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3L.Click
        subBeltSet(3)
    End Sub
    Private Sub TextBox4L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4L.Click
        subBeltSet(4)
    End Sub
    Private Sub TextBox5L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5L.Click
        subBeltSet(5)
    End Sub
    Private Sub TextBox6L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6L.Click
        subBeltSet(6)
    End Sub
    Private Sub TextBox1R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1R.Click
        subBeltSet(1)
    End Sub
    Private Sub TextBox2R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2R.Click
        subBeltSet(2)
    End Sub
    Private Sub TextBox3R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3R.Click
        subBeltSet(3)
    End Sub
    Private Sub TextBox4R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4R.Click
        subBeltSet(4)
    End Sub
    Private Sub TextBox5R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5R.Click
        subBeltSet(5)
    End Sub
    Private Sub TextBox6R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6R.Click
        subBeltSet(6)
    End Sub
    ''' <summary>
    ''' Moves the left handle to match the typed value, using the same offset of 4 that the drag
    ''' handlers use when they write the text box.
    ''' </summary>
    Private Sub TextBox1L_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1L.TextChanged
        ' Text that does not convert to a whole number raises an error that On Error Resume Next
        ' passes over, so the handler simply returns without throwing.
        On Error Resume Next
        Dim tmpL As Integer, tmpR As Integer
        tmpL = TextBox1L.Text : tmpR = TextBox1R.Text
        ' The label moves only while 0 ≤ left < right ≤ 255 holds for both boxes; e.g. 10 and 200
        ' put Label1L at Left 14, while 210 and 200 leave it where it is and keep the typed text.
        If 0 <= tmpL And tmpL < tmpR And tmpR <= 255 Then Label1L.Left = tmpL + 4
    End Sub
    Private Sub TextBox2L_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2L.TextChanged
        On Error Resume Next
        Dim tmpL As Integer, tmpR As Integer
        tmpL = TextBox2L.Text : tmpR = TextBox2R.Text
        If 0 <= tmpL And tmpL < tmpR And tmpR <= 255 Then Label2L.Left = tmpL + 4
    End Sub
    Private Sub TextBox3L_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3L.TextChanged
        On Error Resume Next
        Dim tmpL As Integer, tmpR As Integer
        tmpL = TextBox3L.Text : tmpR = TextBox3R.Text
        If 0 <= tmpL And tmpL < tmpR And tmpR <= 255 Then Label3L.Left = tmpL + 4
    End Sub
    Private Sub TextBox4L_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4L.TextChanged
        On Error Resume Next
        Dim tmpL As Integer, tmpR As Integer
        tmpL = TextBox4L.Text : tmpR = TextBox4R.Text
        If 0 <= tmpL And tmpL < tmpR And tmpR <= 255 Then Label4L.Left = tmpL + 4
    End Sub
    Private Sub TextBox5L_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5L.TextChanged
        On Error Resume Next
        Dim tmpL As Integer, tmpR As Integer
        tmpL = TextBox5L.Text : tmpR = TextBox5R.Text
        If 0 <= tmpL And tmpL < tmpR And tmpR <= 255 Then Label5L.Left = tmpL + 4
    End Sub
    Private Sub TextBox6L_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6L.TextChanged
        On Error Resume Next
        Dim tmpL As Integer, tmpR As Integer
        tmpL = TextBox6L.Text : tmpR = TextBox6R.Text
        If 0 <= tmpL And tmpL < tmpR And tmpR <= 255 Then Label6L.Left = tmpL + 4
    End Sub
    ''' <summary>
    ''' Moves the right handle to match the typed value, with the offset of 1 that the right drag
    ''' handlers use; the same rule 0 ≤ left &lt; right ≤ 255 must hold.
    ''' </summary>
    Private Sub TextBox1R_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1R.TextChanged
        On Error Resume Next
        Dim tmpL As Integer, tmpR As Integer
        tmpL = TextBox1L.Text : tmpR = TextBox1R.Text
        ' Typing 255 with a valid left value puts Label1R at Left 256; the drag limit LabichR is
        ' not checked here, only the 0 to 255 rule.
        If 0 <= tmpL And tmpL < tmpR And tmpR <= 255 Then Label1R.Left = tmpR + 1
    End Sub
    Private Sub TextBox2R_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2R.TextChanged
        On Error Resume Next
        Dim tmpL As Integer, tmpR As Integer
        tmpL = TextBox2L.Text : tmpR = TextBox2R.Text
        If 0 <= tmpL And tmpL < tmpR And tmpR <= 255 Then Label2R.Left = tmpR + 1
    End Sub
    Private Sub TextBox3R_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3R.TextChanged
        On Error Resume Next
        Dim tmpL As Integer, tmpR As Integer
        tmpL = TextBox3L.Text : tmpR = TextBox3R.Text
        If 0 <= tmpL And tmpL < tmpR And tmpR <= 255 Then Label3R.Left = tmpR + 1
    End Sub
    Private Sub TextBox4R_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4R.TextChanged
        On Error Resume Next
        Dim tmpL As Integer, tmpR As Integer
        tmpL = TextBox4L.Text : tmpR = TextBox4R.Text
        If 0 <= tmpL And tmpL < tmpR And tmpR <= 255 Then Label4R.Left = tmpR + 1
    End Sub
    Private Sub TextBox5R_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5R.TextChanged
        On Error Resume Next
        Dim tmpL As Integer, tmpR As Integer
        tmpL = TextBox5L.Text : tmpR = TextBox5R.Text
        If 0 <= tmpL And tmpL < tmpR And tmpR <= 255 Then Label5R.Left = tmpR + 1
    End Sub
    Private Sub TextBox6R_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6R.TextChanged
        On Error Resume Next
        Dim tmpL As Integer, tmpR As Integer
        tmpL = TextBox6L.Text : tmpR = TextBox6R.Text
        If 0 <= tmpL And tmpL < tmpR And tmpR <= 255 Then Label6R.Left = tmpR + 1
    End Sub
End Class
