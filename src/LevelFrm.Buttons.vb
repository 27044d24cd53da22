Option Strict Off
Option Explicit On
Partial Friend Class LevelFrm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' LabHosei is shown whenever the working image holds a gradation change that ComModosu can
	''' still undo, and it is kept in step with HoseShta by every handler that sets that flag.
	''' </summary>
	Public WithEvents LabHosei As System.Windows.Forms.Label
	Public WithEvents ButtChu As System.Windows.Forms.Button

    '-======================================================

    Private Sub Butt0L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt0L.Click
        ' TM(1) to TM(6) name the six belts for the message, and index 0 stays empty because
        ' NowBelt 0 means no belt is selected yet.
        Dim TM(6) As String
        TM(0) = "" : TM(1) = "Red(fr)" : TM(2) = "Red(to)"
        TM(3) = "Grn(fr)" : TM(4) = "Grn(to)" : TM(5) = "Blu(fr)" : TM(6) = "Blu(to)"

        ' Hnbika is the step actually applied: ButtShft when a full step fits, 1 when only a
        ' single pixel fits, otherwise the shift is refused.
        Dim Hnbika As Integer = 0
        ' ﾒｯｾｰｼﾞ表示

        If NowBelt = 0 Then
            LabMssg.Text = "左シフト：操作箇所を示して。" & vbCrLf & "（色ベルトをクリックする）"
        Else
            LabMssg.Text = TM(NowBelt) & "左シフト"
            If NowBelt = 1 Then
                ' The left marker may not pass LabichL. For example, with Label1L.Left = 50,
                ' ButtShft = 10 and LabichL(1) = 30, we get 30 <= 40, so Hnbika = 10. If
                ' LabichL(1) were 45, only the 1-pixel step would fit.
                If LabichL(1) <= Label1L.Left - ButtShft Then
                    Hnbika = ButtShft
                ElseIf LabichL(1) <= Label1L.Left - 1 Then
                    Hnbika = 1
                Else
                    LabMssg.Text = LabMssg.Text & " (Can not.)"
                    Exit Sub
                End If
                ' Both text boxes move by the same Hnbika, so the belt's width is kept. Continuing
                ' the example, TextBox1L becomes 50 - 10 - 4 = 36. The left value is offset by 4
                ' from its label position and the right value by 1.
                TextBox1L.Text = CStr(Label1L.Left - Hnbika - 4)
                TextBox1R.Text = CStr(Label1R.Left - Hnbika - 1)
            ElseIf NowBelt = 2 Then
                If LabichL(2) <= Label2L.Left - ButtShft Then
                    Hnbika = ButtShft
                ElseIf LabichL(2) <= Label2L.Left - 1 Then
                    Hnbika = 1
                Else
                    LabMssg.Text = LabMssg.Text & " (Can not.)"
                    Exit Sub
                End If
                TextBox2L.Text = CStr(Label2L.Left - Hnbika - 4)
                TextBox2R.Text = CStr(Label2R.Left - Hnbika - 1)
            ElseIf NowBelt = 3 Then
                If LabichL(3) <= Label3L.Left - ButtShft Then
                    Hnbika = ButtShft
                ElseIf LabichL(3) <= Label3L.Left - 1 Then
                    Hnbika = 1
                Else
                    LabMssg.Text = LabMssg.Text & " (Can not.)"
                    Exit Sub
                End If
                TextBox3L.Text = CStr(Label3L.Left - Hnbika - 4)
                TextBox3R.Text = CStr(Label3R.Left - Hnbika - 1)
            ElseIf NowBelt = 4 Then
                If LabichL(4) <= Label4L.Left - ButtShft Then
                    Hnbika = ButtShft
                ElseIf LabichL(4) <= Label4L.Left - 1 Then
                    Hnbika = 1
                Else
                    LabMssg.Text = LabMssg.Text & " (Can not.)"
                    Exit Sub
                End If
                TextBox4L.Text = CStr(Label4L.Left - Hnbika - 4)
                TextBox4R.Text = CStr(Label4R.Left - Hnbika - 1)
            ElseIf NowBelt = 5 Then
                If LabichL(5) <= Label5L.Left - ButtShft Then
                    Hnbika = ButtShft
                ElseIf LabichL(5) <= Label5L.Left - 1 Then
                    Hnbika = 1
                Else
                    LabMssg.Text = LabMssg.Text & " (Can not.)"
                    Exit Sub
                End If
                TextBox5L.Text = CStr(Label5L.Left - Hnbika - 4)
                TextBox5R.Text = CStr(Label5R.Left - Hnbika - 1)
            ElseIf NowBelt = 6 Then
                If LabichL(6) <= Label6L.Left - ButtShft Then
                    Hnbika = ButtShft
                ElseIf LabichL(6) <= Label6L.Left - 1 Then
                    Hnbika = 1
                Else
                    LabMssg.Text = LabMssg.Text & " (Can not.)"
                    Exit Sub
                End If
                TextBox6L.Text = CStr(Label6L.Left - Hnbika - 4)
                TextBox6R.Text = CStr(Label6R.Left - Hnbika - 1)
            End If
            ' With preview on, the working buffer is first restored from the untouched BmpSpTb0,
            ' so subHeikin always works on the original pixels rather than on an earlier
            ' adjustment. The copy length is the row stride times the height.
            If PreViewOn = 1 Then
                Array.Copy(BmpSpTb0, BmpSpTb1, ScnSpHaba * TheHgt)
                subHeikin()
                ' The undo mark and HoseShta follow the message that subHeikin leaves. Here the
                ' mark is hidden only when that message contains the no-change text.
                If LabMssg.Text.IndexOf("変更ﾅｼ。") >= 0 Then
                    LabHosei.Visible = False ' 諧調変更しない場合
                    HoseShta = 0 ' 戻れない
                Else
                    LabHosei.Visible = True
                    HoseShta = 1
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This mirrors Butt0L: it moves the selected belt's pair right instead of left.
    ''' </summary>
    Private Sub Butt0R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt0R.Click
        Dim TM(6) As String
        TM(0) = "" : TM(1) = "Red(fr)" : TM(2) = "Red(to)"
        TM(3) = "Grn(fr)" : TM(4) = "Grn(to)" : TM(5) = "Blu(fr)" : TM(6) = "Blu(to)"

        Dim Hnbika As Integer = 0
        If NowBelt = 0 Then
            LabMssg.Text = "右シフト：操作箇所を示して。" & vbCrLf & "（色ベルトをクリックする）"
        Else
            LabMssg.Text = TM(NowBelt) & "右シフト"
            If NowBelt = 1 Then
                ' The right marker may not pass LabichR. For example, with Label1R.Left = 200,
                ' ButtShft = 10 and LabichR(1) = 205, the full step fails (210 > 205) but the
                ' 1-pixel step fits (201 <= 205).
                If Label1R.Left + ButtShft <= LabichR(1) Then
                    Hnbika = ButtShft
                ElseIf Label1R.Left + 1 <= LabichR(1) Then
                    Hnbika = 1
                Else
                    LabMssg.Text = LabMssg.Text & " (Can not.)"
                    Exit Sub
                End If
                ' Adding the same Hnbika to both ends keeps the belt width unchanged. The same
                ' offsets of 4 and 1 as in Butt0L turn label positions back into values.
                TextBox1L.Text = CStr(Label1L.Left + Hnbika - 4)
                TextBox1R.Text = CStr(Label1R.Left + Hnbika - 1)
            ElseIf NowBelt = 2 Then
                If Label2R.Left + ButtShft <= LabichR(2) Then
                    Hnbika = ButtShft
                ElseIf Label2R.Left + 1 <= LabichR(2) Then
                    Hnbika = 1
                Else
                    LabMssg.Text = LabMssg.Text & " (Can not.)"
                    Exit Sub
                End If
                TextBox2L.Text = CStr(Label2L.Left + Hnbika - 4)
                TextBox2R.Text = CStr(Label2R.Left + Hnbika - 1)
            ElseIf NowBelt = 3 Then
                If Label3R.Left + ButtShft <= LabichR(3) Then
                    Hnbika = ButtShft
                ElseIf Label3R.Left + 1 <= LabichR(3) Then
                    Hnbika = 1
                Else
                    LabMssg.Text = LabMssg.Text & " (Can not.)"
                    Exit Sub
                End If
                TextBox3L.Text = CStr(Label3L.Left + Hnbika - 4)
                TextBox3R.Text = CStr(Label3R.Left + Hnbika - 1)
            ElseIf NowBelt = 4 Then
                If Label4R.Left + ButtShft <= LabichR(4) Then
                    Hnbika = ButtShft
                ElseIf Label4R.Left + 1 <= LabichR(4) Then
                    Hnbika = 1
                Else
                    LabMssg.Text = LabMssg.Text & " (Can not.)"
                    Exit Sub
                End If
                TextBox4L.Text = CStr(Label4L.Left + Hnbika - 4)
                TextBox4R.Text = CStr(Label4R.Left + Hnbika - 1)
            ElseIf NowBelt = 5 Then
                If Label5R.Left + ButtShft <= LabichR(5) Then
                    Hnbika = ButtShft
                ElseIf Label5R.Left + 1 <= LabichR(5) Then
                    Hnbika = 1
                Else
                    LabMssg.Text = LabMssg.Text & " (Can not.)"
                    Exit Sub
                End If
                TextBox5L.Text = CStr(Label5L.Left + Hnbika - 4)
                TextBox5R.Text = CStr(Label5R.Left + Hnbika - 1)
            ElseIf NowBelt = 6 Then
                If Label6R.Left + ButtShft <= LabichR(6) Then
                    Hnbika = ButtShft
                ElseIf Label6R.Left + 1 <= LabichR(6) Then
                    Hnbika = 1
                Else
                    LabMssg.Text = LabMssg.Text & " (Can not.)"
                    Exit Sub
                End If
                TextBox6L.Text = CStr(Label6L.Left + Hnbika - 4)
                TextBox6R.Text = CStr(Label6R.Left + Hnbika - 1)
            End If
            ' As in Butt0L, the preview restarts from the original buffer before subHeikin runs,
            ' and the mark is hidden only when the no-change text appears.
            If PreViewOn = 1 Then
                Array.Copy(BmpSpTb0, BmpSpTb1, ScnSpHaba * TheHgt)
                subHeikin()
                If LabMssg.Text.IndexOf("変更ﾅｼ。") >= 0 Then
                    LabHosei.Visible = False ' 諧調変更しない場合
                    HoseShta = 0
                Else
                    LabHosei.Visible = True
                    HoseShta = 1
                End If
            End If
        End If
    End Sub

    '-======================================================
    Private Sub ButtBFcopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtBFcopy.Click
        ' With errors resumed, a TxtRng box whose text cannot be read as a number simply skips its
        ' own check, and the handler goes on with the next line.
        On Error Resume Next
        LabMssg.Text = "nop"
        ' Nothing is copied if any channel has both its range values at "0", so a range that was
        ' never filled in does not flatten that channel's from-belt.
        If TxtRng_1.Text = "0" And TxtRng_2.Text = "0" Then
            Exit Sub
        End If
        If TxtRng_3.Text = "0" And TxtRng_4.Text = "0" Then
            Exit Sub
        End If
        If TxtRng_5.Text = "0" And TxtRng_6.Text = "0" Then
            Exit Sub
        End If
        ' Under Option Strict Off the text is compared as a Double. Any value below 1 becomes "0",
        ' so 0.5 is written back as "0", not rounded up to 1.
        If TxtRng_1.Text < 1.0# Then
            TxtRng_1.Text = "0"
        End If
        If TxtRng_2.Text < 1.0# Then
            TxtRng_2.Text = "0"
        End If
        If TxtRng_3.Text < 1.0# Then
            TxtRng_3.Text = "0"
        End If
        If TxtRng_4.Text < 1.0# Then
            TxtRng_4.Text = "0"
        End If
        If TxtRng_5.Text < 1.0# Then
            TxtRng_5.Text = "0"
        End If
        If TxtRng_6.Text < 1.0# Then
            TxtRng_6.Text = "0"
        End If
        ' Values above 255 are clamped to "255", so every copied value ends up between 0 and 255
        ' when its text is numeric.
        If TxtRng_1.Text > 255.0# Then
            TxtRng_1.Text = "255"
        End If
        If TxtRng_2.Text > 255.0# Then
            TxtRng_2.Text = "255"
        End If
        If TxtRng_3.Text > 255.0# Then
            TxtRng_3.Text = "255"
        End If
        If TxtRng_4.Text > 255.0# Then
            TxtRng_4.Text = "255"
        End If
        If TxtRng_5.Text > 255.0# Then
            TxtRng_5.Text = "255"
        End If
        If TxtRng_6.Text > 255.0# Then
            TxtRng_6.Text = "255"
        End If
        ' The ranges go only to the from-belts (1, 3 and 5, labelled Red(fr), Grn(fr) and Blu(fr)
        ' in TM). The to-belts are left as they are.
        TextBox1L.Text = TxtRng_1.Text
        TextBox1R.Text = TxtRng_2.Text
        TextBox3L.Text = TxtRng_3.Text
        TextBox3R.Text = TxtRng_4.Text
        TextBox5L.Text = TxtRng_5.Text
        TextBox5R.Text = TxtRng_6.Text
        LabMssg.Text = "r:" & TextBox1L.Text & "-" & TextBox1R.Text & _
                "  g:" & TextBox3L.Text & "-" & TextBox3R.Text & _
                "  b:" & TextBox5L.Text & "-" & TextBox5R.Text
    End Sub
    Private Sub ButtChu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtChu.Click
        ' This sets every belt, from and to alike, to the same 10 to 245 pair.
        TextBox1L.Text = "10" : TextBox1R.Text = "245"
        TextBox3L.Text = "10" : TextBox3R.Text = "245"
        TextBox5L.Text = "10" : TextBox5R.Text = "245"
        TextBox2L.Text = "10" : TextBox2R.Text = "245"
        TextBox4L.Text = "10" : TextBox4R.Text = "245"
        TextBox6L.Text = "10" : TextBox6R.Text = "245"
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            PreViewOn = 1
        Else
            PreViewOn = 0
        End If
        ' The second argument packs the value 32 into each of the low three bytes, which gives
        ' 2105376.
        drawP3Print("(C.Box1_CheckedChanged)PreViewOn=" & PreViewOn, 32 + 32 * 256 + 32 * 256 * 256, -1, -1)
    End Sub

    Private Sub ComCls_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComCls.Click
        drawP3Clear()
    End Sub
    Private Sub ComModosu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComModosu.Click
        ' Undo restores the working buffer from BmpSpTb0 and redraws it, then clears the mark and
        ' HoseShta, so nothing is left to undo.
        Array.Copy(BmpSpTb0, BmpSpTb1, ScnSpHaba * TheHgt)
        subPutBits()
        LabHosei.Visible = False
        HoseShta = 0
        LabMssg.Text = "諧調変更処理：戻した。"
    End Sub
    Private Sub ComReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComReset.Click
        ' PerformClick runs ComModosu_Click first, so the image is restored before the belts are
        ' reset to the full 0 to 255 range.
        ComModosu.PerformClick()
        drawP3Clear()

        TextBox1L.Text = "0" : TextBox2L.Text = "0" : TextBox3L.Text = "0"
        TextBox4L.Text = "0" : TextBox5L.Text = "0" : TextBox6L.Text = "0"
        TextBox1R.Text = "255" : TextBox2R.Text = "255" : TextBox3R.Text = "255"
        TextBox4R.Text = "255" : TextBox5R.Text = "255" : TextBox6R.Text = "255"
        subBeltSet(0)
    End Sub
    ''' <summary>
    ''' This clamps each colour byte of the current working buffer into the to-belt ranges (belts 2,
    ''' 4 and 6) and redraws. It does not restore from BmpSpTb0 first, so it builds on any earlier
    ''' change.
    ''' </summary>
    Private Sub subButtLmter()
        On Error GoTo ERR_KOWAMOTE
        Dim RFr As Integer, RTo As Integer, GFr As Integer, GTo As Integer, BFr As Integer, BTo As Integer
        Dim RS As String = ""
        Dim i As Integer, rgb(2) As Integer, j As Integer, k As Integer, n As Integer, mnik As Integer, m As Integer

        ' Assigning text to Integer converts it implicitly. Text that cannot be read as a number
        ' jumps to ERR_KOWAMOTE.
        RFr = TextBox2L.Text : RTo = TextBox2R.Text
        GFr = TextBox4L.Text : GTo = TextBox4R.Text
        BFr = TextBox6L.Text : BTo = TextBox6R.Text
        If RFr < 0 Or 255 < RTo Or GFr < 0 Or 255 < GTo Or _
            BFr < 0 Or 255 < BTo Then
            LabMssg.Text = "エラー：変更後の数値が不適切"
            Exit Sub
        End If
        ' Each range width must be between 1 and 255, so a from value equal to or above its to
        ' value is rejected. For example, 100 to 100 gives a width of 0.
        rgb(0) = RTo - RFr : rgb(1) = GTo - GFr : rgb(2) = BTo - BFr
        If rgb(0) < 1 Or 255 < rgb(0) Or rgb(1) < 1 Or 255 < rgb(1) Or _
            rgb(2) < 1 Or 255 < rgb(2) Then
            LabMssg.Text = "エラー：変更後の数値が不適切"
            Exit Sub
        End If
        ' A channel is flagged only when its range is narrower than 0 to 255, since the full range
        ' would leave every byte unchanged.
        If 0 < RFr Or RTo < 255 Then
            n = 1 ' RTo - RFr = 255 なら、ﾃﾞｰﾀは無変更。
        End If
        If 0 < GFr Or GTo < 255 Then
            k = 1
        End If
        If 0 < BFr Or BTo < 255 Then
            j = 1
        End If
        If n = 1 Then
            RS = RS & "R"
        End If
        If k = 1 Then
            RS = RS & "G"
        End If
        If j = 1 Then
            RS = RS & "B"
        End If
        ' RS lists the flagged channels, such as "RB". If it is empty, no pixel would change, so
        ' the pass is skipped.
        If RS = "" Then
            LabMssg.Text = "階調の制限：対象ﾅｼ。"
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' Each row starts at i * ScnSpHaba and holds 3-byte pixels in blue, green, red order. That
        ' is why red starts at offset 2, green at 1 and blue at 0, each stepping by 3.
        For i = 0 To TheHgt - 1
            If n = 1 Then
                For m = 2 To ScnSpHaba - 1 Step 3
                    mnik = BmpSpTb1(i * ScnSpHaba + m) ' Red
                    ' Clamping example with RFr = 10 and RTo = 245: a byte of 3 becomes 10, a byte
                    ' of 250 becomes 245, and 128 stays 128.
                    If mnik < RFr Then
                        mnik = RFr
                    End If
                    If mnik > RTo Then
                        mnik = RTo
                    End If
                    BmpSpTb1(i * ScnSpHaba + m) = mnik
                Next m
            End If
            If k = 1 Then
                For m = 1 To ScnSpHaba - 2 Step 3
                    mnik = BmpSpTb1(i * ScnSpHaba + m) ' Grn
                    If mnik < GFr Then
                        mnik = GFr
                    End If
                    If mnik > GTo Then
                        mnik = GTo
                    End If
                    BmpSpTb1(i * ScnSpHaba + m) = mnik
                Next m
            End If
            If j = 1 Then
                For m = 0 To ScnSpHaba - 3 Step 3
                    mnik = BmpSpTb1(i * ScnSpHaba + m) ' Blu
                    If mnik < BFr Then
                        mnik = BFr
                    End If
                    If mnik > BTo Then
                        mnik = BTo
                    End If
                    BmpSpTb1(i * ScnSpHaba + m) = mnik
                Next m
            End If
        Next i
        ' The buffer is redrawn only after all rows are done. The wait cursor is reset on both the
        ' normal path and the error path.
        subPutBits()
        LabMssg.Text = RS & " 階調制限：実行した。" & vbCrLf & "（ここでは意味の無い処理。）"
        Me.Cursor = Cursors.Default
        Exit Sub
ERR_KOWAMOTE:
        Me.Cursor = Cursors.Default
        LabMssg.Text = "階調の制限：ｴﾗｰ"
    End Sub
    '- - - - - - - - - - - - - - - - - - - - - - - - - - 
    Private Sub ComHose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComHose.Click
        ' The message is cleared first so that the check below sees only text written by
        ' subHeikin, not text left over from an earlier action.
        LabMssg.Text = ""
        Array.Copy(BmpSpTb0, BmpSpTb1, ScnSpHaba * TheHgt)
        subHeikin()
        ' Unlike the shift handlers, the mark here is shown only when the message contains the
        ' changed text. It stays hidden for any other outcome.
        If LabMssg.Text.IndexOf("変更した。") < 0 Then
            LabHosei.Visible = False ' 諧調変更しない場合
            HoseShta = 0
        Else
            LabHosei.Visible = True
            HoseShta = 1
        End If
    End Sub
    ''' <summary>
    ''' With preview on, only every fourth call recalculates. Calls 1 to 3 just count, and the 4th
    ''' call restores the buffer, reruns subHeikin and resets ProcCnt to 0.
    ''' </summary>
    Private Sub subSubHei()
        If PreViewOn = 0 Then
            Exit Sub
        End If
        ProcCnt = ProcCnt + 1
        If ProcCnt = 4 Then
            Array.Copy(BmpSpTb0, BmpSpTb1, ScnSpHaba * TheHgt)
            ' The message is cleared for the same reason as in ComHose, so that only text from
            ' this run of subHeikin decides the mark.
            LabMssg.Text = ""
            subHeikin()
            ProcCnt = 0
            ' As in ComHose, the mark follows the result of the recalculation.
            HoseShta = If(LabMssg.Text.IndexOf("変更した。") < 0, 0, 1)
            LabHosei.Visible = (HoseShta = 1)
        End If
    End Sub

End Class
