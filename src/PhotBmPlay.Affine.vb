' Lets the user place a four-corner reference quadrilateral over the image, then resamples the
' picture so that shape is mapped onto the pixel grid. The corners live in AfinPnt as image-pixel
' (x,y) pairs, ordered top-left, top-right, bottom-right, bottom-left. They are set either by
' ComBaseAfin_Click (an inset rectangle) or by ComARot_Click (an inset rectangle turned about the
' image centre). AfinBFlg records whether the XOR frame drawn by subDsp4kaku is on screen, and
' ComAGoTrans_Click refuses to run unless it is 1. That handler fills the shared edge fields
' (Vx1Leng, Ux1, RatioX and so on) that subGoAfin reads, scans for the output bounds, fills BmpTbx
' from BmpTb4 by bilinear sampling, and then passes the result to subGoTrans and subPutBits2.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form
    '
    'デバイス関連(描画上必要) (12/23)
    '
    '
    'スライダー(汎用)(12/23)
    '
    '
    'AutoAfinを参考にした。(12/23)
    '
    '
    '回転:全部 (１２／２２)
    '倍率: 1/2まで。
    'Module1.bas [Afinax.bas] 構成
    'ComBaseProc.vbp
    '
    '

    '
    '///////////////////////////////////////////////////////////////////////////////////
    '
    Private Sub ComAGoTrans_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComAGoTrans.Click
        ' With Resume Next, a text box that fails to convert skips its assignment and leaves the
        ' variable at 0. An empty TextKdai box therefore ends in the "1.0 or more" message below,
        ' and an empty TextWmix box gives zzmix 0, which the clamp raises to 0.1.
        On Error Resume Next
        '
        If AfinBFlg = 0 Then
            LabMssg.Text = "基準点_未定義：処理せず"
            Exit Sub
        End If
        '
        '拡大・縮小指定の値検査
        '
        Dim Kdai_x As Single
        Dim Kdai_y As Single
        Kdai_x = CType(TextKdai_0.Text, Single) 'xsize
        Kdai_y = CType(TextKdai_1.Text, Single) 'ysize
        If Kdai_x < 1.0# Or Kdai_y < 1.0# Then
            LabMssg.Text = "拡大率は1.0以上であるべき"
            Exit Sub
        End If
        If 2.0# < Kdai_x Or 2.0# < Kdai_y Then
            LabMssg.Text = "拡大率は2.0以下であるべき"
            Exit Sub
        End If
        ' The stretch factors must lie in [1.0, 2.0], and at least one of them must be exactly
        ' 1.0. For example, (1.5, 1.0) passes and (1.5, 1.2) is rejected.
        If Not (Kdai_x = 1.0#) And Not (Kdai_y = 1.0#) Then
            LabMssg.Text = "拡大率を指示するとき、縦か横か一方のみ"
            Exit Sub
        End If
        '
        'dataｾｯﾄ
        '
        Dim xxOut As Single
        Dim yyOut As Single
        Dim ixInU As Integer
        Dim iyIn1 As Integer
        Dim ixIn2 As Integer
        Dim iyInU As Integer
        Dim ix1 As Integer
        Dim iy1 As Integer
        Dim ixu2 As Integer
        Dim iyu2 As Integer
        Dim MaxOver As Single
        Dim ix3 As Integer
        Dim iy3 As Integer
        Dim iz As Integer
        Dim iu As Integer
        Dim ixX1 As Integer
        Dim ixY1 As Integer
        Dim ixX2 As Integer
        Dim ixY2 As Integer
        Dim SagyoMei As String 'work
        '
        If ComARot.Enabled = True Then
            SagyoMei = "回転"
        Else
            SagyoMei = "AFin変形"
        End If
        '
        Vx1(0) = AfinPnt(0, 1) - AfinPnt(0, 0)
        Vx1(1) = AfinPnt(1, 1) - AfinPnt(1, 0)
        Vx2(0) = AfinPnt(0, 2) - AfinPnt(0, 3)
        Vx2(1) = AfinPnt(1, 2) - AfinPnt(1, 3)
        Vy1(0) = AfinPnt(0, 3) - AfinPnt(0, 0)
        Vy1(1) = AfinPnt(1, 3) - AfinPnt(1, 0)
        Vy2(0) = AfinPnt(0, 2) - AfinPnt(0, 1)
        Vy2(1) = AfinPnt(1, 2) - AfinPnt(1, 1)
        '
        Vx1Leng = System.Math.Sqrt(Vx1(0) * Vx1(0) + Vx1(1) * Vx1(1))
        Vx2Leng = System.Math.Sqrt(Vx2(0) * Vx2(0) + Vx2(1) * Vx2(1))
        Vy1Leng = System.Math.Sqrt(Vy1(0) * Vy1(0) + Vy1(1) * Vy1(1))
        Vy2Leng = System.Math.Sqrt(Vy2(0) * Vy2(0) + Vy2(1) * Vy2(1))
        '
        Ux1(0) = Vx1(0) / Vx1Leng
        Ux1(1) = Vx1(1) / Vx1Leng
        Ux2(0) = Vx2(0) / Vx2Leng
        Ux2(1) = Vx2(1) / Vx2Leng
        Uy1(0) = Vy1(0) / Vy1Leng
        Uy1(1) = Vy1(1) / Vy1Leng
        Uy2(0) = Vy2(0) / Vy2Leng
        Uy2(1) = Vy2(1) / Vy2Leng
        '
        If Vx1Leng < Vx2Leng Then
            RatioX = Vx1Leng / Vx2Leng
        Else
            RatioX = Vx2Leng / Vx1Leng
        End If
        '
        If Vy1Leng < Vy2Leng Then
            RatioY = Vy1Leng / Vy2Leng
        Else
            RatioY = Vy2Leng / Vy1Leng
        End If
        '
        RnobiX = 1.0# / RatioX
        RnobiY = 1.0# / RatioY
        '
        drawP3Print("Ratio(x,y)= " & VB.Format(RatioX, "0.0000") & "," & VB.Format(RatioY, "0.0000"), &H202020, -1, -1)
        drawP3Print("L倍率(x,y)= " & VB.Format(RnobiX, "0.0000") & "," & VB.Format(RnobiY, "0.0000") & "(参考)", &H202020, -1, -1)
        LabMssg.Text = "[基準４角形：辺長]" & vbCrLf & "(上,下)=(" & CStr(CInt(Vx1Leng)) & "," & CStr(CInt(Vx2Leng)) & ")" & _
                       "　(左,右)=(" & CStr(CInt(Vy1Leng)) & "," & CStr(CInt(Vy2Leng)) & ")"
        '
        '確認
        '
        If Math.Abs(RatioX - 1.0#) < 0.005 And Math.Abs(RatioY - 1.0#) < 0.005 Then
            If Math.Abs(CType(TextRot.Text, Single)) <= 20.0# Then '回転校正角度は20°まで？
                SagyoMei = vbCrLf & "（Afin変形）回転：角度良好か：実行OKか？"
            Else
                SagyoMei = vbCrLf & "回転：20度以上は勧めないが：実行OKか？"
            End If
        Else
            SagyoMei = vbCrLf & "Afin変形：上下左右の辺長確認：実行OK？"
        End If
        If funMsgBox(SagyoMei, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            drawP3Print("Afin変形：中止した。", &H202020, -1, -1)
            Exit Sub
        End If
        '
        'w-box 消し
        '
        drawP1Clear()
        subDsp4kakP1()
        AfinBFlg = 0
        drawP3Clear()
        subDsp4kaku()
        '
        'Af変換
        '
        '0.1:の時は、0.9の重みを持つ。
        '
        Dim zzmix As Single
        zzmix = CType(TextWmix.Text, Single)
        If zzmix < 0.1 Or 1 < zzmix Then
            zzmix = 0.1
        End If
        '
        ix1 = BmpWdt2
        iy1 = BmpHgt2
        ixX1 = ix1
        ixY1 = iy1
        ixX2 = -1 * ix1
        ixY2 = -1 * iy1
        '
        '外枠限界計算
        '
        For iyInU = -0.5 * iy1 To 1.5 * iy1 Step 10
            For ixInU = -0.5 * ix1 To 1.5 * ix1 Step 10
                '
                subGoAfin(ixInU, iyInU, xxOut, yyOut)
                '
                ixu2 = Fix(xxOut)
                iyu2 = Fix(yyOut)
                '
                If (0 <= ixu2 And ixu2 <= ix1 - 1 And 0 <= iyu2 And iyu2 <= iy1 - 1) Then
                    If ixInU < ixX1 Then ixX1 = ixInU
                    If ixX2 < ixInU Then ixX2 = ixInU
                    If iyInU < ixY1 Then ixY1 = iyInU
                    If ixY2 < iyInU Then ixY2 = iyInU
                End If
            Next
        Next
        LabMssg.Text = "(x,y)min= " & CStr(ixX1) & "," & CStr(ixY1) & " (x,y)max= " & CStr(ixX2) & "," & CStr(ixY2)
        ' The 11-pixel margin covers the 10-pixel probe step, so edge pixels missed between probes
        ' still fit.
        ixX1 = ixX1 - 11
        ixY1 = ixY1 - 11
        ixX2 = ixX2 + 11
        ixY2 = ixY2 + 11
        '
        'undo操作の情報登録
        '
        subForUndo(KundoFuka)
        '
        If KundoFuka = 1 Then Exit Sub
        '
        ProcTimr = CType(VB.DateAndTime.Timer, Single)  ' 処理速度チェック用
        '
        subUpdCnt()
        '
        BmpWdt2 = ixX2 - ixX1 + 1
        BmpHgt2 = ixY2 - ixY1 + 1
        subPutB2pre()
        BmpWdtw = BmpWdt2
        BmpHgtw = BmpHgt2
        ScnHabaw = ScnHaba2
        ' ReDim without Preserve fills the array with default values, so output pixels whose
        ' source falls outside the old image keep those values.
        ReDim BmpTbx((ScnHaba2 * BmpHgt2) - 1)
        ' iz and iu shift each output index back into the coordinate frame used by AfinPnt, which
        ' may start below zero.
        iz = ixY1
        iu = ixX1
        '
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Shape1.Width = 0
        '
        Dim Vu1(1), Vu2(1), Vv1(1), Vv2(1), DetV As Double
        Dim OfsX As Double
        Dim OfsY As Double
        Dim wux As Double
        Dim wuy As Double
        Dim DetU As Double
        Dim wvx As Double
        Dim wvy As Double
        Dim wDet As Double
        Dim ShouP As Integer
        Dim ix2 As Integer
        Dim iy2 As Integer '四捨五入：左上pix計算用
        Dim v1Wt1 As Single
        Dim v1Wt2 As Single
        Dim ch As Integer
        '
        For iyInU = 0 To BmpHgt2 - 1
            '
            If iyInU Mod 100 = 0 Then
                System.Windows.Forms.Application.DoEvents()
                Shape1.Width = (ShapWdth * iyInU) / BmpHgt2
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            End If
            '
            For ixInU = 0 To BmpWdt2 - 1
                '
                ixIn2 = ixInU + iu
                iyIn1 = iyInU + iz
                '
                'Afin変換
                '
                OfsX = ixIn2 - AfinPnt(0, 0)
                OfsY = iyIn1 - AfinPnt(1, 0)
                '
                If Vx1Leng < Vx2Leng Then
                    Vu1(0) = AfinPnt(0, 0) + Ux1(0) * OfsX * RatioX
                    Vu1(1) = AfinPnt(1, 0) + Ux1(1) * OfsX * RatioX
                    Vu2(0) = AfinPnt(0, 3) + Ux2(0) * OfsX
                    Vu2(1) = AfinPnt(1, 3) + Ux2(1) * OfsX
                Else
                    Vu1(0) = AfinPnt(0, 0) + Ux1(0) * OfsX
                    Vu1(1) = AfinPnt(1, 0) + Ux1(1) * OfsX
                    Vu2(0) = AfinPnt(0, 3) + Ux2(0) * OfsX * RatioX
                    Vu2(1) = AfinPnt(1, 3) + Ux2(1) * OfsX * RatioX
                End If
                If Vy1Leng < Vy2Leng Then
                    Vv1(0) = AfinPnt(0, 0) + Uy1(0) * OfsY * RatioY
                    Vv1(1) = AfinPnt(1, 0) + Uy1(1) * OfsY * RatioY
                    Vv2(0) = AfinPnt(0, 1) + Uy2(0) * OfsY
                    Vv2(1) = AfinPnt(1, 1) + Uy2(1) * OfsY
                Else
                    Vv1(0) = AfinPnt(0, 0) + Uy1(0) * OfsY
                    Vv1(1) = AfinPnt(1, 0) + Uy1(1) * OfsY
                    Vv2(0) = AfinPnt(0, 1) + Uy2(0) * OfsY * RatioY
                    Vv2(1) = AfinPnt(1, 1) + Uy2(1) * OfsY * RatioY
                End If
                ' Each line through two points has the normal (dy, -dx) and the constant
                ' normal·point, and Cramer's rule solves the pair. For the square with corners
                ' (10,10), (110,10), (110,110), (10,110), output (60,30) gives lines x=60 and
                ' y=30, so the source is (60,30).
                wux = Vu2(1) - Vu1(1)
                wuy = Vu1(0) - Vu2(0)
                DetU = wux * Vu1(0) + wuy * Vu1(1)
                wvx = Vv2(1) - Vv1(1)
                wvy = Vv1(0) - Vv2(0)
                DetV = wvx * Vv1(0) + wvy * Vv1(1)
                wDet = wux * wvy - wvx * wuy
                ' A determinant near zero means the two lines are almost parallel. The point is
                ' then given -1,-1 so that the range test below skips it.
                If Math.Abs(wDet) < 0.1 Then
                    ShouP = 1
                    xxOut = -1
                    yyOut = -1
                Else
                    ShouP = 0
                    xxOut = (-wuy * DetV + wvy * DetU) / wDet
                    yyOut = (wux * DetV - wvx * DetU) / wDet
                End If
                '
                ix2 = Fix(xxOut)
                iy2 = Fix(yyOut)
                '
                If (0 <= ix2 And ix2 <= ix1 - 1 And 0 <= iy2 And iy2 <= iy1 - 1) Then
                    '
                    ix3 = ix2 + 1
                    iy3 = iy2 + 1
                    If ix3 > ix1 - 1 Then ix3 = ix1 - 1
                    If iy3 > iy1 - 1 Then iy3 = iy1 - 1
                    ' Fractions below zzmix are dropped to 0, which samples only the lower pixel
                    ' on that axis. With xxOut 12.3, yyOut 7.05 and zzmix 0.1, the result is
                    ' 0.7·p(12,7) + 0.3·p(13,7).
                    v1Wt1 = xxOut - ix2
                    v1Wt2 = yyOut - iy2
                    If v1Wt1 < zzmix Then v1Wt1 = 0.0#
                    If v1Wt2 < zzmix Then v1Wt2 = 0.0#
                    ' There are three bytes per pixel. Source rows step by ScnHaba4 and output
                    ' rows by ScnHabaw, so any row padding is skipped.
                    For ch = 0 To 2
                        MaxOver = 0.0!
                        MaxOver = MaxOver + (1.0# - v1Wt1) * (1.0# - v1Wt2) * BmpTb4(ScnHaba4 * iy2 + 3 * ix2 + ch)
                        MaxOver = MaxOver + v1Wt1 * (1.0# - v1Wt2) * BmpTb4(ScnHaba4 * iy2 + 3 * ix3 + ch)
                        MaxOver = MaxOver + v1Wt1 * v1Wt2 * BmpTb4(ScnHaba4 * iy3 + 3 * ix3 + ch)
                        MaxOver = MaxOver + (1.0# - v1Wt1) * v1Wt2 * BmpTb4(ScnHaba4 * iy3 + 3 * ix2 + ch)
                        If MaxOver < 0.0! Then MaxOver = 0.0!
                        If MaxOver > 255.0! Then MaxOver = 255.0!
                        ' The sum is clamped to 0–255, then adding 0.5 before Fix rounds to the
                        ' nearest integer.
                        BmpTbx(ScnHabaw * iyInU + 3 * ixInU + ch) = Fix(MaxOver + 0.5)
                    Next
                End If
            Next
        Next
        '
        '撮像と同じ倍率にする
        '
        subGoTrans(Kdai_x, Kdai_y)
        Shape1.Width = ShapWdth
        '
        'Put　start
        '
        subPutBits2()
        subDspP2Img()
        '
        SagyoMei = "新画像ｻｲｽﾞ=(" & BmpWdt2 & "×" & BmpHgt2 & ")"
        drawP3Print("回転/AFin変換 " & SagyoMei, &H202020, -1, -1)
        LabMssg.Text = LabMssg.Text & vbCrLf & SagyoMei
        '
        'Time調査
        '
        ProcTimr = CType(VB.DateAndTime.Timer - ProcTimr, Single)
        drawP3Print("所要時間(sec)= " & VB.Format(ProcTimr, "0.0"), &H202020, -1, -1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        '
        subComEnab("afin", True)
        ' TextSyuk and TextSyuk2 receive the final BmpWdt2 and BmpHgt2, after subGoTrans has run.
        SagyoChu = 0
        TextSyuk.Text = BmpWdt2.ToString
        TextSyuk2.Text = BmpHgt2.ToString
        drawP3Print("この後,シャープ化する方が良い。(参考)", &H2020A0, -1, -1)
        drawP3Print("デジカメ原画:2pix,50-100％ｱﾝｼｬｰﾌﾟﾏｽｸ", &H2020A0, -1, -1)
        drawP3Print("縮小済み画像:1pix,40- 80％ｱﾝｼｬｰﾌﾟﾏｽｸ", &H2020A0, -1, -1)
        '
    End Sub
    ''' <summary>
    ''' Maps one output position to its source position, using the edge fields that
    ''' ComAGoTrans_Click must fill first. It returns -1,-1 when the two guide lines are almost
    ''' parallel. The result uses the same arithmetic as the inline loop, so the bounds scan and the
    ''' resampling agree.
    ''' </summary>
    Private Sub subGoAfin(ByRef ixIn As Integer, ByRef iyIn As Integer, ByRef xxOut As Single, ByRef yyOut As Single)
        '
        'Afin変換
        '
        Dim Vu1(1), Vu2(1), Vv1(1), Vv2(1), DetV As Double
        Dim SgnFlg As Integer
        Dim Vector1() As Double
        Dim OfsX As Double
        Dim OfsY As Double
        Dim wux As Double
        Dim wuy As Double
        Dim DetU As Double
        Dim wvx As Double
        Dim wvy As Double
        Dim DetZ As Double
        ReDim Vector1(1)
        OfsX = ixIn - AfinPnt(0, 0)
        OfsY = iyIn - AfinPnt(1, 0)
        If Vx1Leng < Vx2Leng Then
            Vu1(0) = AfinPnt(0, 0) + Ux1(0) * OfsX * RatioX
            Vu1(1) = AfinPnt(1, 0) + Ux1(1) * OfsX * RatioX
            Vu2(0) = AfinPnt(0, 3) + Ux2(0) * OfsX
            Vu2(1) = AfinPnt(1, 3) + Ux2(1) * OfsX
        Else
            Vu1(0) = AfinPnt(0, 0) + Ux1(0) * OfsX
            Vu1(1) = AfinPnt(1, 0) + Ux1(1) * OfsX
            Vu2(0) = AfinPnt(0, 3) + Ux2(0) * OfsX * RatioX
            Vu2(1) = AfinPnt(1, 3) + Ux2(1) * OfsX * RatioX
        End If
        If Vy1Leng < Vy2Leng Then
            Vv1(0) = AfinPnt(0, 0) + Uy1(0) * OfsY * RatioY
            Vv1(1) = AfinPnt(1, 0) + Uy1(1) * OfsY * RatioY
            Vv2(0) = AfinPnt(0, 1) + Uy2(0) * OfsY
            Vv2(1) = AfinPnt(1, 1) + Uy2(1) * OfsY
        Else
            Vv1(0) = AfinPnt(0, 0) + Uy1(0) * OfsY
            Vv1(1) = AfinPnt(1, 0) + Uy1(1) * OfsY
            Vv2(0) = AfinPnt(0, 1) + Uy2(0) * OfsY * RatioY
            Vv2(1) = AfinPnt(1, 1) + Uy2(1) * OfsY * RatioY
        End If
        '
        ' 行列式計算
        '
        'Vector1 : solution vec.
        'SgnFlg : solution STATUS SgnFlg=1(solution がない場合)
        '
        wux = Vu2(1) - Vu1(1)
        wuy = Vu1(0) - Vu2(0)
        DetU = wux * Vu1(0) + wuy * Vu1(1)
        wvx = Vv2(1) - Vv1(1)
        wvy = Vv1(0) - Vv2(0)
        DetV = wvx * Vv1(0) + wvy * Vv1(1)
        DetZ = wux * wvy - wvx * wuy
        ' A threshold of 0.1 is used rather than 0, so lines that are nearly parallel also count
        ' as having no solution.
        If Math.Abs(DetZ) < 0.1 Then
            SgnFlg = 1
        Else
            SgnFlg = 0
            Vector1(0) = (-wuy * DetV + wvy * DetU) / DetZ
            Vector1(1) = (wux * DetV - wvx * DetU) / DetZ
        End If
        '        
        If SgnFlg = 0 Then
            xxOut = Vector1(0)
            yyOut = Vector1(1)
        Else
            xxOut = -1
            yyOut = -1
        End If
    End Sub
    ''' <summary>
    ''' Intersects the line through ppp1 and ppp2 with the line through qqq1 and qqq2. When the
    ''' determinant is under 0.1, it sets argKer to 1 and leaves rrr unchanged; otherwise it sets
    ''' argKer to 0 and writes the point into rrr.
    ''' </summary>
    Private Sub subCross(ByRef ppp1() As Double, ByRef ppp2() As Double, ByRef qqq1() As Double, ByRef qqq2() As Double, ByRef rrr() As Double, ByRef argKer As Integer)
        '
        ' 行列式計算
        '
        '入力：座標上点と下点。params.
        '出力：交点位置：rrr()  内部計算fnc
        '(1)　p1(px1,py)-p2(px2,py2) vectors and 
        '(2)　q1(qx1,qy1)-q2(qx2,qy2) vectors
        'gives　px*x+py*y+r=0,  qx*x+qy*y+s=0
        'then, 交点 x=(-py*s+qy*r)/(px*qy-qx*p)
        'then, 交点 y=(px*s-qx*r)/(px*qy-qx*p)
        '
        Dim wux As Double
        Dim wuy As Double
        Dim DetU As Double
        Dim wvx As Double
        Dim wvy As Double
        Dim DetZ As Double
        wux = ppp2(1) - ppp1(1)
        wuy = ppp1(0) - ppp2(0)
        DetU = wux * ppp1(0) + wuy * ppp1(1)
        wvx = qqq2(1) - qqq1(1)
        wvy = qqq1(0) - qqq2(0)
        Dim DetV As Double
        DetV = wvx * qqq1(0) + wvy * qqq1(1)
        DetZ = wux * wvy - wvx * wuy
        If Math.Abs(DetZ) < 0.1 Then
            argKer = 1
        Else
            rrr(0) = (-wuy * DetV + wvy * DetU) / DetZ
            rrr(1) = (wux * DetV - wvx * DetU) / DetZ
            argKer = 0
        End If
        '
    End Sub
    ''' <summary>
    ''' Toggles a rotation frame: the first click builds and draws rotated corners, and the next
    ''' click erases them and unlocks the other controls.
    ''' </summary>
    Private Sub ComARot_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComARot.Click
        On Error GoTo ErrHnd
        '
        '実行中処理x
        '
        If BmpWdt2 = 0 Then
            LabMssg.Text = "Cannot do."
            Exit Sub
        End If
        '
        If AfinBFlg = 0 Then
            '------------------------------------ sdw
            '内輪の幅は、2.5cmを標準
            'APS(24mmｚｰﾑ：二眼ﾚﾌ:3.5倍レンズ使用)：
            '上下左右：45°角内(600/400=r,tanω=0.4pix,r^2+p^2=ｱﾙﾌｧ)
            '内輪の幅=ｱﾙﾌｧ*(1-0.4/tanω)=0.4*2pix/tan(ω/2)
            '
            Dim BmpWdtU As Double
            Dim BmpHgtU As Double
            Dim OmegaH As Integer
            Dim OmegaL As Double
            Dim Rot As Double
            BmpWdtU = BmpWdt2 / 2.0#
            BmpHgtU = BmpHgt2 / 2.0#
            ' The inset is 6.5% of the half-diagonal. A 600×400 image gives sqrt(300²+200²) ≈
            ' 360.6, times 0.065 ≈ 23.4, which CInt rounds to 23.
            OmegaH = CInt(System.Math.Sqrt(BmpWdtU * BmpWdtU + BmpHgtU * BmpHgtU) * 0.065)
            'VBの場合、45°内のpixel 0.4 →0.0495 (上下左右外周幅)
            ' r   t
            '600 0.3451(PFARDが最小角) min
            '400 0.4  (PFARD)
            'VB:
            '300 0.5413 
            '200 0.65
            '100 0.747(PFARD6)  max(6.0<t)
            LabMssg.Text = "内輪の幅 = " & CStr(OmegaH) & vbCrLf & "再設定は、再び[回転]をクリック。"
            AfinPnt(0, 0) = OmegaH               '左上x
            AfinPnt(1, 0) = OmegaH               '左上y
            AfinPnt(0, 1) = BmpWdt2 - OmegaH     '右上x
            AfinPnt(1, 1) = OmegaH               '右上y
            AfinPnt(0, 2) = BmpWdt2 - OmegaH     '右下x
            AfinPnt(1, 2) = BmpHgt2 - OmegaH     '右下y
            AfinPnt(0, 3) = OmegaH               '左下x
            AfinPnt(1, 3) = BmpHgt2 - OmegaH     '左下y
            '
            Rot = CType(TextRot.Text, Double)
            If Rot < -45.0# Then Rot = -45.0#
            If 45.0# < Rot Then Rot = 45.0#
            OmegaL = Rot * 3.1415926527 / 180.0#
            '
            Dim rrr As String
            Dim CosO As Double
            Dim SinO As Double
            Dim wX1 As Double
            Dim wY1 As Double
            Dim wX2 As Double
            Dim wY2 As Double
            Dim wX3 As Double
            Dim wY3 As Double
            Dim wX4 As Double
            Dim wY4 As Double
            ' Each corner is shifted so the image centre is the origin, rotated, then shifted
            ' back. With y pointing down, a point right of the centre moves upward for a positive
            ' angle.
            SinO = System.Math.Sin(OmegaL)
            CosO = System.Math.Cos(OmegaL)
            wX1 = AfinPnt(0, 0) - BmpWdtU
            wY1 = AfinPnt(1, 0) - BmpHgtU
            wX2 = AfinPnt(0, 1) - BmpWdtU
            wY2 = AfinPnt(1, 1) - BmpHgtU
            wX3 = AfinPnt(0, 2) - BmpWdtU
            wY3 = AfinPnt(1, 2) - BmpHgtU
            wX4 = AfinPnt(0, 3) - BmpWdtU
            wY4 = AfinPnt(1, 3) - BmpHgtU
            '
            AfinPnt(0, 0) = Fix(wX1 * CosO + wY1 * SinO + BmpWdtU + 0.5)
            AfinPnt(1, 0) = Fix(wY1 * CosO - wX1 * SinO + BmpHgtU + 0.5)
            AfinPnt(0, 1) = Fix(wX2 * CosO + wY2 * SinO + BmpWdtU + 0.5)
            AfinPnt(1, 1) = Fix(wY2 * CosO - wX2 * SinO + BmpHgtU + 0.5)
            AfinPnt(0, 2) = Fix(wX3 * CosO + wY3 * SinO + BmpWdtU + 0.5)
            AfinPnt(1, 2) = Fix(wY3 * CosO - wX3 * SinO + BmpHgtU + 0.5)
            AfinPnt(0, 3) = Fix(wX4 * CosO + wY4 * SinO + BmpWdtU + 0.5)
            AfinPnt(1, 3) = Fix(wY4 * CosO - wX4 * SinO + BmpHgtU + 0.5)
            '
            rrr = CStr(AfinPnt(0, 0)) & "," & CStr(AfinPnt(1, 0)) & " " & _
                  CStr(AfinPnt(0, 1)) & "," & CStr(AfinPnt(1, 1)) & " " & _
                  CStr(AfinPnt(0, 2)) & "," & CStr(AfinPnt(1, 2)) & " " & _
                  CStr(AfinPnt(0, 3)) & "," & CStr(AfinPnt(1, 3))
            drawP3Print("４隅点の座標：", &H202020, -1, -1)
            drawP3Print(rrr, &H202020, -1, -1)
            '
            subDsp4kaku()
            ' The frame is now on screen; it must be erased with subDsp4kaku before AfinPnt
            ' changes.
            AfinBFlg = 1
            '
            drawP3Clear()
            drawP3Flm()
            subComEnab("afin", False)
            ' Only the rotate button stays active, so the same button can clear the frame.
            ComARot.Enabled = True
            ButtDummy.Focus()
        Else
            ' This draws the same corners a second time, which erases the XOR frame.
            subDsp4kaku()
            AfinBFlg = 0
            drawP3Clear()
            LabMssg.Text = "画像回転：基準４点を解除した。"
            subComEnab("afin", True)
        End If
        ' Both stretch boxes are reset to "1.0", so the next transform applies no stretch unless
        ' the user enters one.
        TextKdai_0.Text = "1.0"
        TextKdai_1.Text = "1.0"
        Exit Sub
' The error handler only reports. AfinBFlg and any frame on screen stay as they were when the
' error occurred.
ErrHnd:
        LabMssg.Text = "画像回転：基準４点指示でエラー発生。"
        '
    End Sub
    ''' <summary>
    ''' Multiplies every corner by HyojBnbo, the same factor subDsp4kaku divides by, then runs the
    ''' base-frame handler.
    ''' </summary>
    Private Sub ButtAfxn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtAfxn.Click
        '
        If 0 = AfinPnt(0, 0) Then
            LabMssg.Text = "nop"
        ElseIf BmpHgt2 < AfinPnt(1, 2) * HyojBnbo Then
            LabMssg.Text = "これ以上拡大できない。"
        Else
            '
            'あおり基準点を拡大
            '
            Dim i As Integer
            For i = 0 To 3
                AfinPnt(0, i) = AfinPnt(0, i) * HyojBnbo
                AfinPnt(1, i) = AfinPnt(1, i) * HyojBnbo
            Next i
            ' PerformClick runs ComBaseAfin_Click. When AfinBFlg is 0, that handler keeps these
            ' nonzero corners and draws them; when it is 1, it takes the clearing branch instead.
            ComBaseAfin.PerformClick()
            LabMssg.Text = "あおり基準点を拡大した。"
        End If
    End Sub
    '
    '-------------------------------- (この[基準４角形作成]は、最初のままで残す) (12/23)
    '
    Private Sub ComBaseAfin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComBaseAfin.Click
        ' Toggles the base frame: the first click shows the corners and locks the other Afin
        ' controls, and the next click erases the frame and unlocks them.
        On Error GoTo L0
        If BmpWdt2 = 0 Then
            drawP3Clear()
            drawP3Flm()
            LabMssg.Text = "Cannot do."
            Exit Sub
        End If
        '
        If AfinBFlg = 0 Then
            ' Unset corners get a default inset of 12 display pixels on every side. With HyojBnbo
            ' at 2, that is 24 image pixels.
            If AfinPnt(0, 0) = 0 Then
                AfinPnt(0, 0) = 12.0! * HyojBnbo
                AfinPnt(1, 0) = 12.0! * HyojBnbo
                AfinPnt(0, 1) = BmpWdt2 - 12.0! * HyojBnbo
                AfinPnt(1, 1) = 12.0! * HyojBnbo
                AfinPnt(0, 2) = BmpWdt2 - 12.0! * HyojBnbo
                AfinPnt(1, 2) = BmpHgt2 - 12.0! * HyojBnbo
                AfinPnt(0, 3) = 12.0! * HyojBnbo
                AfinPnt(1, 3) = BmpHgt2 - 12.0! * HyojBnbo
            End If
            '
            subDsp4kaku()
            ' Setting AfinBFlg to 1 is what lets ComAGoTrans_Click run.
            AfinBFlg = 1
            subComEnab("afin", False)
            ComBaseAfin.Enabled = True
            '
            drawP3Clear()
            drawP3Flm()
        Else
            subDsp4kaku()
            AfinBFlg = 0
            drawP3Clear()
            LabMssg.Text = "Afin変換基準４点を解除した。"
            subComEnab("afin", True)
        End If
        Exit Sub
        '
        'エラー処理
        '
L0:
        LabMssg.Text = "Afin変換基準４点指示でエラー発生。"
        '
    End Sub
    ''' <summary>
    ''' Draws a fixed guide on Pict3: a square outline, four corner L-marks, a line joining the
    ''' lower marks, and a caption. It uses its own Graphics object, which it disposes at the end.
    ''' </summary>
    Private Sub drawP3Flm()
        Dim Que(1, 50) As Integer
        Dim vr1(2) As Point      'left upper
        Dim vr2(2) As Point      'right upper
        Dim vr3(2) As Point      'left down
        Dim vr4(2) As Point      'right down
        '
        'Frame1st
        '
        Que(0, 0) = 0 : Que(1, 0) = 0
        Que(0, 1) = 255 : Que(1, 1) = 0
        Que(0, 2) = 255 : Que(1, 2) = 255
        Que(0, 3) = 0 : Que(1, 3) = 255
        Que(0, 4) = 0 : Que(1, 4) = 0
        'corner4
        vr1(0).X = 2 : vr1(0).Y = 65
        vr1(1).X = 65 : vr1(1).Y = 65
        vr1(2).X = 65 : vr1(2).Y = 2
        '
        vr2(0).X = 193 : vr2(0).Y = 2
        vr2(1).X = 193 : vr2(1).Y = 65
        vr2(2).X = 257 : vr2(2).Y = 65
        '
        vr3(0).X = 2 : vr3(0).Y = 193
        vr3(1).X = 65 : vr3(1).Y = 193
        vr3(2).X = 65 : vr3(2).Y = 257
        '
        vr4(0).X = 193 : vr4(0).Y = 257
        vr4(1).X = 193 : vr4(1).Y = 193
        vr4(2).X = 257 : vr4(2).Y = 193
        'reset
        Dim LocX1 As Single
        Dim LocY1 As Single
        Dim LocX2 As Single
        Dim LocY2 As Single
        Dim i As Integer
        Dim qb As System.Drawing.Graphics 'cls
        'reset
        qb = Pict3.CreateGraphics()
        '
        Dim zp3 As New System.Drawing.Pen(System.Drawing.Color.FromArgb(100, 100, 100), 1.0!)
        For i = 1 To 4
            LocX1 = Que(0, i - 1) + 2 : LocY1 = Que(1, i - 1) + 2
            LocX2 = Que(0, i) + 2 : LocY2 = Que(1, i) + 2
            qb.DrawLine(zp3, LocX1, LocY1, LocX2, LocY2)
        Next i
        qb.DrawLines(zp3, vr1)
        qb.DrawLines(zp3, vr2)
        qb.DrawLines(zp3, vr3)
        qb.DrawLines(zp3, vr4)
        LocX1 = vr3(1).X : LocY1 = vr3(1).Y
        LocX2 = vr4(1).X : LocY2 = vr4(1).Y
        qb.DrawLine(zp3, LocX1, LocY1, LocX2, LocY2)
        Dim ZDispFont As New Font("ＭＳ ゴシック", 12)
        Dim ZDispBrush As New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(100, 100, 100))
        qb.DrawString("あおり(Base Point)タブレット", ZDispFont, ZDispBrush, 10.0!, 120.0!)
        ZDispBrush.Dispose()
        ZDispFont.Dispose()
        zp3.Dispose()
        qb.Dispose()
    End Sub
    ''' <summary>
    ''' Erases any shown frame while AfinPnt still holds the drawn corners, then zeroes them. The
    ''' next ComBaseAfin_Click then uses its default inset.
    ''' </summary>
    Private Sub ComBaseClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComBaseClr.Click
        '
        '
        'WP１上に設定した白枠を消去
        '
        If AfinBFlg = 1 Then
            '画面左上処理
            subDsp4kaku()
            '
            AfinBFlg = 0
            subComEnab("afin", True) 'Afin全モード
            drawP3Clear()
        End If
        ' Zeroing AfinPnt(0,0) is the "unset" mark that ComBaseAfin_Click and ButtAfxn_Click test
        ' for.
        AfinPnt(0, 0) = 0
        AfinPnt(1, 0) = 0
        AfinPnt(0, 1) = 0
        AfinPnt(1, 1) = 0
        AfinPnt(0, 2) = 0
        AfinPnt(1, 2) = 0
        AfinPnt(0, 3) = 0
        AfinPnt(1, 3) = 0
        '
    End Sub
    ''' <summary>
    ''' Draws the quadrilateral with reversible lines, so each call toggles it: an even number of
    ''' calls leaves the screen unchanged.
    ''' </summary>
    Private Sub subDsp4kaku()
        Dim LinPnt(3) As Point
        Dim Scrn1 As Point
        Dim i As Integer
        For i = 0 To 3
            ' Dividing by HyojBnbo converts image pixels to Pict2 display pixels.
            Scrn1.X = AfinPnt(0, i) / HyojBnbo
            Scrn1.Y = AfinPnt(1, i) / HyojBnbo
            ' DrawReversibleLine takes screen coordinates, so the Pict2 client points are
            ' converted first.
            LinPnt(i) = Pict2.PointToScreen(Scrn1)
        Next
        Dim Rpencolor As System.Drawing.Color
        Rpencolor = System.Drawing.Color.FromArgb(160, 224, 224)
        System.Windows.Forms.ControlPaint.DrawReversibleLine(LinPnt(0), LinPnt(1), Rpencolor)
        System.Windows.Forms.ControlPaint.DrawReversibleLine(LinPnt(1), LinPnt(2), Rpencolor)
        System.Windows.Forms.ControlPaint.DrawReversibleLine(LinPnt(2), LinPnt(3), Rpencolor)
        System.Windows.Forms.ControlPaint.DrawReversibleLine(LinPnt(3), LinPnt(0), Rpencolor)
    End Sub
End Class
