' Handles mouse input on the form and its picture boxes, a hidden maintenance command, and the
' enabling of the form's control groups. A right or middle click on the form, PictCom1, PictCom2
' or Pict1 shows ListBox1 at the pointer, and a left click hides it. Pict1 and PictCom2 can be
' dragged. Each drag keeps its anchor in PicSx1/PicSy1 or PicC2x/PicC2y, and moves only while
' KpmvMod is non-zero. KpmvJkok is a VB.Timer timestamp shared by the MouseMove handlers: more
' than half a second after it was set, it is cleared and KpmvMod becomes 1. LabMaint_Click and
' subxMaint edit fixed character positions of the shared LicText string, and the UCnt value sits
' under a current-user registry key.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form
	'デバグ用にLabtxTaimUとLabDbg1を書き込んだ版
	Private Sub PhotBmPlay_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
		' Integer division maps WinForms button flags to VB6 codes: Left (&H100000) gives 1, Right
		' 2, Middle 4, matching VB6.MouseButtonConstants.
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		'＊＊＊＊＊＊＊＊＊＊＊    マウスを押した時の処理　ボタン>1    ＊＊＊＊＊＊＊＊＊＊；
		If Button = VB6.MouseButtonConstants.LeftButton Then
            ListBox1.Visible = False
        Else
            ' Non-left buttons show ListBox1 as a pop-up at the click point, in form client
            ' coordinates.
            ListBox1.Left = X
            ' In the lower half the list is placed with its bottom edge at the pointer, so it
            ' opens upward and stays on the form. For example, with a client height of 600 and
            ' Y=450, Top becomes 450 minus the list height.
            If Y < Me.ClientRectangle.Height / 2 Then
                ListBox1.Top = Y
            Else
                ListBox1.Top = Y - ListBox1.Height
            End If
			ListBox1.Visible = True
			' BringToFront keeps the list above the picture boxes that overlap it.
			ListBox1.BringToFront()
		End If
	End Sub
	Private Sub PhotBmPlay_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
		'＊＊＊＊＊＊＊＊＊＊＊    マウスを押しながらでない動き＊＊＊＊＊＊＊＊＊＊；
		Cursor = System.Windows.Forms.Cursors.Default
	End Sub
    ''' <summary>
    ''' Chooses a maintenance action from the text typed into TxtBmpFnam. The exact text
    ''' "PhotBmPlay8" prints the usage help. Otherwise the first matching token wins, in the order
    ''' LabMaint, UsedCnt=, set_reg=, reset_reg. Any other text only shows a message box.
    ''' </summary>
    Private Sub LabMaint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LabMaint.Click
        ' Any run-time error, such as CInt on "UsedCnt=abc", jumps to the handler, which appends "
        ' err(LabMaint)" to LabMssg.
        On Error GoTo err_LabMaintClic
        Dim WK As String
        WK = TxtBmpFnam.Text
        Select Case WK
            Case "PhotBmPlay8"
                Call drawP2Clear()
                drawP2Print("本ソフトの利用権設定：初期化する場合、", 2105376, -1, -1)
                drawP2Print("iniファイル２行目に""start""を入れる。", 2105376, -1, -1)
                drawP2Print("正規版にする時、""noLimit""を入れる。", 2105376, -1, -1)
                drawP2Print("", 2105376, -1, -1)
                drawP2Print("ここで、期限付Licenseを初期化する場合、", 2105376, -1, -1)
                drawP2Print("画像ファイル名欄に""LabMaint YYMM""を入力して再クリック。", 2105376, -1, -1)
                drawP2Print("使用回数を変える場合,File名欄を""UsedCnt=NNN""で,再ｸﾘｯｸ。", 2105376, -1, -1)
                drawP2Print("File名欄が""set_reg=NNN""の場合,ﾚｼﾞｽﾄﾘ値をNNNで初期化。", 2105376, -1, -1)
                drawP2Print("File名欄が""reset_reg""の場合,ﾚｼﾞｽﾄﾘ値を空文字に。", 2105376, -1, -1)
                MsgBox("下記メッセージの通り")
            Case Else
                ' Contains, not equality, is used, so text before or after the token is kept and
                ' then trimmed or converted along with the rest.
                If WK.Contains("LabMaint") Then
                    ' LicText is reset to the fixed seed and handed to subLice before any
                    ' characters are patched in.
                    LicText = "PDO8D"
                    Call subLice()
                    WK = VB.Trim(WK.Replace("LabMaint", ""))
                    ' Only a four-character remainder is applied: "LabMaint 2406" writes "24" at
                    ' position 21 and "06" at position 16. Any other length leaves the seeded text
                    ' as it is.
                    If WK.Length = 4 Then
                        Mid(LicText, 21, 2) = VB.Mid(WK, 1, 2)
                        Mid(LicText, 16, 2) = VB.Mid(WK, 3, 2)
                    End If
                    ' The user name is cleared, and LiceSw is set to "YES" so the changed license
                    ' state is flagged.
                    UsrNam = ""
                    LiceSw = "YES"
                    LabMssg.Text = "iniを試用版で初期化した。ﾕｰｻﾞｰ名もｸﾘｱ。" & LicText
                ElseIf WK.Contains("UsedCnt=") Then
                    WK = WK.Trim
                    WK = WK.Replace("UsedCnt=", "")
                    ' "UsedCnt=12" gives 12, which is written as "012" into the three characters
                    ' starting at position 32 of LicText.
                    UsedCnt = CInt((WK))
                    Mid(LicText, 32, 3) = UsedCnt.ToString("000")
                    LiceSw = "YES"
                    ' Unlike the LabMaint branch, this appends to the current message instead of
                    ' replacing it.
                    LabMssg.Text &= "使用回数=" & UsedCnt.ToString & "に変更した。LiceSw=YESも。"
                ElseIf WK.Contains("set_reg=") Then
                    WK = WK.Trim
                    WK = WK.Replace("set_reg=", "")
                    Dim MojSuu As Integer = CInt((WK))
                    ' Only values from 1 to 999 are applied. Zero, negatives and larger numbers
                    ' are silently ignored, and no registry write happens.
                    If 0 < MojSuu And MojSuu < 1000 Then
                        LabMssg.Text = "記録値を(" & WK & ")にした。"
                        ' The same digit string goes to subxTran1 first and is then stored as UCnt
                        ' in the registry.
                        Call subxTran1(WK)
                        Call funPhSetReg(WK)
                    End If
                ElseIf WK = "reset_reg" Then
                    Call funPhSetReg("")
                    LiceSw = "YES"
                    LabMssg.Text = "記録値を空文字(""" & """)にした。(LiceSw=YES)も。"
                Else
                    MsgBox("ソフトのメインテナンス機能")
                End If
        End Select
        Exit Sub
err_LabMaintClic:
        LabMssg.Text &= " err(LabMaint)"
    End Sub
	''' <summary>
	''' Steps the marker fields inside LicText. The two characters after the last "y" are read as a
	''' counter, and "99" leaves LicText untouched. Each "m" field advances one step through the
	''' cycle 03→06→09→12, and any other value, including 12, wraps to 03 and adds one to the "y"
	''' counter. For example, "y05" with "m12" becomes "y06" with "m03".
	''' </summary>
	Private Sub subxMaint()
		Dim TijSu, I, Idx5, MonthX As Integer
		Dim MonStr, NxMonX As String
		Dim Stri5, WaDay, WaHuyu As String '期限付き
		Stri5 = ""
		NxMonX = ""
		Idx5 = VB.Len(LicText)
		' The loop stops three characters before the end, so the two characters read after a
		' marker always lie inside the string. Later "y" marks overwrite earlier ones, so the last
		' one found is used.
		For I = 1 To Idx5 - 3
			If VB.Mid(LicText, I, 1) = "y" Then '期限つき？
				TijSu = I
				Stri5 = VB.Mid(LicText, I + 1, 2)
			End If
		Next I
		If Stri5 = "99" Then
		Else
			For I = 1 To Idx5 - 3
				If VB.Mid(LicText, I, 1) = "m" Then
					MonStr = VB.Mid(LicText, I + 1, 2)
					If MonStr = "03" Then
						NxMonX = "06"
					ElseIf MonStr = "06" Then
						NxMonX = "09"
					ElseIf MonStr = "09" Then
						NxMonX = "12"
					Else
                        MonthX = CInt((Stri5)) + 1
						Stri5 = VB.Format(MonthX, "00")
						NxMonX = "03"
					End If
					Mid(LicText, I + 1, 2) = NxMonX
                    ' The counter is written back after every "m" field, including when only the
                    ' month changed, where it rewrites the same two digits.
                    Mid(LicText, TijSu + 1, 2) = Stri5
				End If
			Next I
			Dim TimeX As Date
			Dim Minut, Seco As Integer
			' The current second and minute are written at fixed positions with constant offsets.
			' With Seco=40 and Minut=10, positions 12-13 get "63", 24-27 get "4037" and 29-30 get
			' "41". The sums stay between 23 and 90, so each field keeps its two-digit width.
			Seco = VB.Second(VB.TimeOfDay)
			Minut = VB.Minute(VB.TimeOfDay)
            Mid(LicText, 12, 2) = VB.Format(Seco + 23, "00")
            Mid(LicText, 24, 4) = VB.Format(Seco, "00") & VB.Format(Minut + 27, "00")
            Mid(LicText, 29, 2) = VB.Format(Minut + 31, "00")
        End If
	End Sub
	Private Sub LabXpcom2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabXpcom2.Click
		' Clicking this label has the same effect as clicking the ComSpeCom button.
		ComSpeCom.PerformClick()
	End Sub
	''' <summary>
	''' Returns the UCnt string under HKCU\Software\lorvaDex\BmpTone, or "" when the value is
	''' absent. A missing value also makes the subkey get created, so later writes find it.
	''' </summary>
	Private Function funPhGetReg() As String
        'レジストリから文字列読込
        Dim StrX As String
        funPhGetReg = ""
        StrX = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\lorvaDex\BmpTone", "UCnt", Nothing)
        ' Under Option Strict Off, a String compared with Nothing also matches "", so an empty
        ' stored value takes this branch too. The result is "" either way.
        If StrX = Nothing Then
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\lorvaDex\BmpTone")
		Else
            funPhGetReg = StrX
        End If
    End Function
    ''' <summary>
    ''' Creates the key when needed and stores argMoj as the UCnt string. reset_reg passes "" to
    ''' blank it. No return value is assigned, and the shown callers ignore it.
    ''' </summary>
    Private Function funPhSetReg(ByVal argMoj As String) As Integer
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\lorvaDex\BmpTone", "UCnt", Nothing) = Nothing Then My.Computer.Registry.CurrentUser.CreateSubKey("Software\lorvaDex\BmpTone")
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\lorvaDex\BmpTone", "UCnt", argMoj)
    End Function
    ''' <summary>
    ''' Sets Enabled to TruFal on the main buttons and text boxes. When Check16b is checked, the
    ''' second group is left unchanged. argMj names the one operation ("wai", "afin" or "clip")
    ''' whose Go button keeps its state, so that control is not switched along with the others.
    ''' </summary>
    Private Sub subComEnab(ByVal argMj As String, ByVal TruFal As Boolean)
		Dim MojSuu, Idx5 As Integer
		ButtLvlSlid.Enabled = TruFal
		ButtLimit.Enabled = TruFal
		ButtRot.Enabled = TruFal
		ButtRotRef.Enabled = TruFal
		ButtHyojRef.Enabled = TruFal
		ButtP2up.Enabled = TruFal
		ButtP1up.Enabled = TruFal
		ButtP2U.Enabled = TruFal
		ButtP2D.Enabled = TruFal
		ButtP2R.Enabled = TruFal
		ButtP2L.Enabled = TruFal
        ComSpeCom.Enabled = TruFal
		ComNormal.Enabled = TruFal
		ComHeikin.Enabled = TruFal
		ComHstDai0.Enabled = TruFal
		ComHstDai1.Enabled = TruFal
		ComHstGrm.Enabled = TruFal
		ComGamma.Enabled = TruFal
		ComKaicho.Enabled = TruFal
		ComWhitBlck.Enabled = TruFal
		ComTonCurv.Enabled = TruFal
		ComTonCurv2.Enabled = TruFal
		ComBReadImg.Enabled = TruFal
		ComRefInDir.Enabled = TruFal
		ComSaveImg.Enabled = TruFal
		TxtBmpFnam.Enabled = TruFal
		TxtInpDir.Enabled = TruFal
		TxtFct.Enabled = TruFal
		TxtSft.Enabled = TruFal
		TextHei.Enabled = TruFal
		TxtGamm0.Enabled = TruFal
		TxtGamm1.Enabled = TruFal
		TxtGamm2.Enabled = TruFal
		TxtRng_1.Enabled = TruFal
		TxtRng_2.Enabled = TruFal
		TxtRng_3.Enabled = TruFal
		TxtRng_4.Enabled = TruFal
		TxtRng_5.Enabled = TruFal
		TxtRng_6.Enabled = TruFal
		If Check16b.CheckState = System.Windows.Forms.CheckState.Checked Then
		Else
			ComBsykBmp.Enabled = TruFal
			ComSharp.Enabled = TruFal
			ComSharp4.Enabled = TruFal
			ComUnShrp.Enabled = TruFal
			ComBkColr.Enabled = TruFal
			ComRead2.Enabled = TruFal
			ComSgose1.Enabled = TruFal
			ComSLide.Enabled = TruFal
			ComSaid.Enabled = TruFal
			ComWaiCurv.Enabled = TruFal
			ComWaiGrph.Enabled = TruFal
			ComClip.Enabled = TruFal
			ComBaseAfin.Enabled = TruFal
			ComAGoKdai.Enabled = TruFal
			ButtAfxn.Enabled = TruFal
			ButtTeiSyk.Enabled = TruFal
			ComARot.Enabled = TruFal
			FilList1.Enabled = TruFal
			ListBox1.Enabled = TruFal
			ListBox3.Enabled = TruFal
			TextSyuk.Enabled = TruFal
			TextSyuk2.Enabled = TruFal
			TextShap8.Enabled = TruFal
			TextUnShp.Enabled = TruFal
			TextRot.Enabled = TruFal
			TextWaiRt.Enabled = TruFal
			TextWaiBk.Enabled = TruFal
			TextWmix.Enabled = TruFal
			Txtsaid.Enabled = TruFal
			Txtsai2.Enabled = TruFal
			TextSld0.Enabled = TruFal
			TextSld1.Enabled = TruFal
			TextSld2.Enabled = TruFal
			TextSld3.Enabled = TruFal
			TextSld4.Enabled = TruFal
			TxtRGB0.Enabled = TruFal
			TxtRGB1.Enabled = TruFal
			TxtRGB2.Enabled = TruFal
			If argMj <> "wai" Then
				ComWaiInv.Enabled = TruFal
			End If
			If argMj <> "afin" Then
				ComAGoTrans.Enabled = TruFal
			End If
			If argMj <> "clip" Then
				ComClipGo.Enabled = TruFal
			End If
		End If
	End Sub
	''' <summary>
	''' Switches the image-operation controls and the clip edge buttons together. Unlike subComEnab,
	''' it takes no account of Check16b. TruFal is passed ByRef but is only read.
	''' </summary>
	Private Sub subComEna2(ByRef TruFal As Boolean)
		ButtRot.Enabled = TruFal
		ComBsykBmp.Enabled = TruFal
		ComSharp.Enabled = TruFal
		ComSharp4.Enabled = TruFal
		ComUnShrp.Enabled = TruFal
		ComBkColr.Enabled = TruFal
		ComRead2.Enabled = TruFal
		ComSgose1.Enabled = TruFal
		ComBkColr.Enabled = TruFal
		ComSLide.Enabled = TruFal
		ComSaid.Enabled = TruFal
		ComWaiInv.Enabled = TruFal
		ComWaiCurv.Enabled = TruFal
		ComWaiGrph.Enabled = TruFal
		ComWhitBlck.Enabled = TruFal
		ComClip.Enabled = TruFal
		ComClipGo.Enabled = TruFal
		ComBaseClr.Enabled = TruFal
		ComBaseAfin.Enabled = TruFal
		ComAGoKdai.Enabled = TruFal
		ComAGoTrans.Enabled = TruFal
		ComARot.Enabled = TruFal
		ComClipOff.Enabled = TruFal
		ComClipX1.Enabled = TruFal
		ComClipX2.Enabled = TruFal
		ComClipY1.Enabled = TruFal
		ComClipY2.Enabled = TruFal
		TextSyuk.Enabled = TruFal
		TextSyuk2.Enabled = TruFal
		TextShap8.Enabled = TruFal
		TextUnShp.Enabled = TruFal
		TextRot.Enabled = TruFal
		TextKdai_0.Enabled = TruFal
		TextKdai_1.Enabled = TruFal
		TextWaiRt.Enabled = TruFal
		TextWaiBk.Enabled = TruFal
		TextWmix.Enabled = TruFal
		Txtsaid.Enabled = TruFal
		Txtsai2.Enabled = TruFal
		TextSld0.Enabled = TruFal
		TextSld1.Enabled = TruFal
		TextSld2.Enabled = TruFal
		TextSld3.Enabled = TruFal
		TextSld4.Enabled = TruFal
		TxtRGB0.Enabled = TruFal
		TxtRGB1.Enabled = TruFal
		TxtRGB2.Enabled = TruFal
	End Sub
	Private Sub PictCom1_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles PictCom1.MouseDown
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		'＊＊＊＊＊＊＊＊＊＊＊    マウスを押した時の処理　ボタン>1    ＊＊＊＊＊＊＊＊＊＊；
		If Button = VB6.MouseButtonConstants.LeftButton Then
            ListBox1.Visible = False
            ' A left click raises PictCom1 and then PictCom2, so PictCom2 ends up on top.
            PictCom1.BringToFront()
            PictCom2.BringToFront()
        Else
            ' X and Y are relative to the picture box, so its Left and Top are added to place the
            ' list in form coordinates.
            ListBox1.Left = PictCom1.Left + X
            ListBox1.Top = PictCom1.Top + Y
            ListBox1.Visible = True
            ListBox1.BringToFront()
		End If
	End Sub
	Private Sub PictCom1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles PictCom1.MouseMove
		'＊＊＊＊＊＊＊＊＊＊＊    マウスを押しながらでない動き＊＊＊＊＊＊＊＊＊＊；
		Cursor = System.Windows.Forms.Cursors.Default
		' VB.Timer counts seconds since midnight. Once more than 0.5 s has passed since KpmvJkok
		' was set, the stamp is cleared and drag mode KpmvMod is switched on.
		If KpmvJkok > 0 And VB.Timer - KpmvJkok > 0.5 Then
            KpmvJkok = 0
            KpmvMod = 1
		ElseIf KpmvMod = 0 Then
		End If
	End Sub
	Private Sub PictCom2_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles PictCom2.MouseDown
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		'＊＊＊＊＊＊＊＊＊＊＊    マウスを押した時の処理　ボタン>1    ＊＊＊＊＊＊＊＊＊＊；
		If Button = VB6.MouseButtonConstants.LeftButton Then
            ListBox1.Visible = False
            ' Records where the drag starts inside PictCom2, so the MouseMove handler can move the
            ' box by the offset from this point.
            PicC2x = X
            PicC2y = Y

            PictCom2.BringToFront()
        Else
            ListBox1.Left = PictCom2.Left + X
            ListBox1.Top = PictCom2.Top + Y
            ListBox1.Visible = True
            ListBox1.BringToFront()
		End If
	End Sub
	Private Sub PictCom2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles PictCom2.MouseMove
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		'＊＊＊＊＊＊＊＊＊＊＊    マウスを押しながらでない動き＊＊＊＊＊＊＊＊＊＊；
		Cursor = System.Windows.Forms.Cursors.Default
		If KpmvJkok > 0 And VB.Timer - KpmvJkok > 0.5 Then
            KpmvJkok = 0
            KpmvMod = 1
		ElseIf KpmvMod = 0 Then
		ElseIf Button = 0 Then
            PicC2x = X
            PicC2y = Y
        ElseIf Button = VB6.MouseButtonConstants.LeftButton Then
            ' The box moves by the pointer's offset from the anchor, so the grabbed point stays
            ' under the cursor. With an anchor at 10 and the pointer at 15, Left grows by 5.
            PictCom2.Left = PictCom2.Left + X - PicC2x
            PictCom2.Top = PictCom2.Top + Y - PicC2y
        End If
    End Sub
	Private Sub Pict1_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Pict1.MouseDown
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Dim KpIX, KpIY, KpIdx As Integer
		Dim Teni, TenB, TenG, TenR As Integer
		Dim Stri7 As String
		' HyojBnbo scales display coordinates to image pixels. With a value of 2, a click at
		' (10,5) reads pixel (20,10).
		KpIX = X * HyojBnbo
		KpIY = Y * HyojBnbo
		If Button = VB6.MouseButtonConstants.LeftButton Then
			ListBox1.Visible = False
			If Not (Pict1.Image Is Nothing) Then
                PicSx1 = X
                PicSy1 = Y
                ' BmpTb0 holds rows of ScnHaba1 bytes with 3 bytes per pixel in B,G,R order. With
                ' ScnHaba1=300, pixel (20,10) starts at 10*300+60=3060.
                KpIdx = KpIY * ScnHaba1 + KpIX * 3
                ' The upper bound leaves room for the three bytes read from KpIdx to KpIdx+2.
                If 0 <= KpIdx And KpIdx <= (ScnHaba1 * BmpHgt1) - 3 Then
                    TenB = BmpTb0(KpIdx)
                    TenG = BmpTb0(KpIdx + 1)
                    TenR = BmpTb0(KpIdx + 2)
                    Stri7 = "上図(R,G,B)=" & TenR & "," & TenG & "," & TenB

                    LabMssg.Text = "(" & KpIX & "," & KpIY & ")" & Stri7
                    ' The channels are packed as R + G*256 + B*65536 so that drawP3Print draws the
                    ' swatch in the sampled colour. The text then follows at x=18 on the current
                    ' P3 text line.
                    Teni = TenR + (TenG * 256) + (TenB * 65536)
                    drawP3Print("■", Teni, -1, -1)
                    drawP3Print(Stri7, 2105376, 18, P3TlocY(P3TxCnt))
                Else
                    LabMssg.Text = "(" & KpIX & "," & KpIY & ")座標がPicture1の外"
                End If
            End If
        Else
            ListBox1.Left = Pict1.Left + X
            ListBox1.Top = Pict1.Top + Y
            ListBox1.Visible = True
            ListBox1.BringToFront()
        End If
    End Sub
    Private Sub Pict1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Pict1.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        ' The cross cursor marks Pict1 as the area where a click reads a pixel.
        Cursor = System.Windows.Forms.Cursors.Cross
        If KpmvJkok > 0 And VB.Timer - KpmvJkok > 0.5 Then
            KpmvJkok = 0
            KpmvMod = 1
        ElseIf KpmvMod = 0 Then
        ElseIf Button = 0 Then
            ' The anchor tracks the pointer while no button is held. A left-button move then
            ' shifts Pict1 by the difference, as PictCom2 does.
            PicSx1 = X
            PicSy1 = Y
        ElseIf Button = VB6.MouseButtonConstants.LeftButton Then
            Pict1.Left = Pict1.Left + X - PicSx1
            Pict1.Top = Pict1.Top + Y - PicSy1
        End If
    End Sub
	Private Sub Pict1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pict1.Paint
		' With no image to show, the P1rePaint flag is set and Timer1 is started; nothing is drawn
		' in this handler.
		If Pict1.Image Is Nothing Then
            P1rePaint = 1
            Timer1.Enabled = True
		End If
	End Sub
End Class
