' Sets up the main image window at startup, checks the usage record kept in PhotBmPlay.ini and in
' a per-machine value, drives deferred panel repainting from a timer, and writes state back on
' exit. Load sizes the form from the screen's working area, fills the menus and tone curves, and
' reads the ini lines. It then derives LiceSw, UsedCnt and SeiGen, sets All_Start and enables
' Timer1. The first tick prints the startup text and calls subMeActivated to report any "NO"
' status; later ticks redraw only panels whose rePaint flag is 1. FormClosing may cancel the exit,
' and FormClosed rewrites the ini only while LiceSw holds no "NO".
Option Strict Off
Option Explicit On
Imports System.IO
Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Runs once before the form is shown; errors are skipped line by line, and any error still
	''' pending at the end sets iniDataEr.
	''' </summary>
	Private Sub PhotBmPlay_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error Resume Next
		
		Dim WrkCnt As Integer
		Dim locX, locY As Integer
		Dim DateNow As Date
		Dim PreCnt As Integer
		Dim MFil As Integer
		Dim LNcnt As Integer
		Dim LFil As Integer
		Dim iniFInfo As FileInfo
		Dim WrkSize As Size
		Dim CurrScnWid As Integer
		Dim CurrScnHit As Integer
		Dim MeSetTxt8, MeTodayStr As String
		Dim NowYmStr As String
		Dim iniMeg As String
		Dim GetIniDir As String
		Dim IniYear, IniMonth, IniDay As Integer
		Dim iniStr As Date

		Dim scrn = My.Computer.Screen.WorkingArea
		WrkSize = scrn.Size
		CurrScnWid = WrkSize.Width
		CurrScnHit = WrkSize.Height
		drawP3Print("Screen_Size=" & CurrScnWid & "x" & CurrScnHit, 2105376, -1, -1)
		' A 1366-wide working area gives 1152x864, a 1200-wide one gives 1088x816, and anything
		' narrower keeps the designer size.
		If CurrScnWid >= 1280 Then
			Me.Width = 1152
			Me.Height = 864
		Else
			If CurrScnWid >= 1152 Then
				Me.Width = 1088
				Me.Height = 816
			Else
			End If
		End If
		' With a 768-high working area, 864 exceeds 758, so the height becomes 752.
		If CurrScnHit - 10 < Me.Height Then
			Me.Height = CurrScnHit - 16
			drawP3Print("Window_Height down to " & Me.Height, 2105376, -1, -1)
		End If
		drawP3Print("Appl.initial_Size=" & Me.Width & "x" & Me.Height, 2105376, -1, -1)
		Me.Top = 0
		Me.Left = 0
		Me.BackColor = System.Drawing.Color.FromArgb(176, 176, 176)
		myColr = Me.BackColor
		HyojBnbo = 1.0#
		KpmvMod = 0
		P1DspSansyo = 0
		KpmvMod = 1
		Pict1.Width = 520
		Pict2.Width = 520
		Pct1Top = Pict1.Top
		Pct1Lft = Pict1.Left
		LabMssg.Text = ""
		LabUpdCnt.Text = ""
		LabClip.Text = ""
		TextKdai_0.Text = "1.0"
		TextKdai_1.Text = "1.0"
		TxtBmpFnam.Text = ""
		TxtInpDir.Text = ""
		TextHei.Text = "0"
		
		TxtGamm0.Text = "1.0"
		TxtGamm1.Text = "1.0"
		TxtGamm2.Text = "1.0"
		TxtFct.Text = "1.0"
		TxtSft.Text = "0"
		'V1058i-21
		ShapWdth = Shape1.Width
		Shape1.Width = 0
		ListBox1.Items.Clear()
		ListBox1.Items.Add("ﾋﾟｸﾁｬ Home")
		ListBox1.Items.Add("各種設定◆")
		ListBox1.Items.Add("解説表示◎")
		ListBox1.Items.Add("Version Info.")
		ListBox1.Items.Add("In/Outﾌｧｲﾙ名")
		ListBox1.Items.Add("UsedCounter")
		ListBox1.Items.Add(" ------")
		ListBox1.Items.Add("γ指標とｸﾞﾗﾌ")
		ListBox1.Items.Add("色別ｶﾞﾝﾏ ｶｰﾌﾞ")
		ListBox1.Items.Add("色分解 Red")
		ListBox1.Items.Add("色分解 Grn")
		ListBox1.Items.Add("色分解 Blu")
		ListBox1.Items.Add("16bitﾚﾝｼﾞ表示")
		ListBox1.Items.Add("16bit時Undo無")
		ListBox1.Items.Add("ﾋﾟｸﾁｬ移動可不")
		ListBox1.Items.Add("文字Bmp作成")
		ListBox1.Items.Add("画像ﾏｰｷﾝｸﾞ☆")
		ListBox1.Items.Add("  ----")
		ListBox1.Items.Add("画像の消去")
		ListBox1.Items.Add("画像ｺﾋﾟｰ")
		ListBox1.Items.Add("画像ﾍﾟｰｽﾄ")
		ListBox3.Left = 45
		ListBox3.Top = 81
		ListBox3.Items.Clear()
		ListBox3.Items.Add("1/1")
		ListBox3.Items.Add("1/1.5")
		ListBox3.Items.Add("1/2")
		ListBox3.Items.Add("1/3")
		ListBox3.Items.Add("1/4")
		ListBox3.Items.Add("1/5")
		ListBox3.Items.Add("1/6")
		ListBox3.Items.Add("1/8")
		' Index 0 selects the 1/1 reduction ratio.
		ListBox3.SelectedIndex = 0
		PhotStd.Nsokbak = 1
		PhotStd.Nsokba0 = 1
		PhotStd.Nsokba1 = 1
		PhotStd.Nsokba2 = 1
		PhotStd.Nsokba3 = 1

		' The four 256-entry tone curves start as identity maps, so every level 0..255 maps to
		' itself.
		For LNcnt = 0 To 255
			PhotStd.TonCrv0(LNcnt) = LNcnt
			PhotStd.TonCrv1(LNcnt) = LNcnt
			PhotStd.TonCrv2(LNcnt) = LNcnt
			PhotStd.TonCrv3(LNcnt) = LNcnt
		Next

		PhotStd.Nsokwai = 1
		PhotStd.Xsokwai(0) = 0
		PhotStd.Ysokwai(0) = 0
		WaiRit2 = -0.02
		workFnam = ".\PhotBwrk.bmp"
		NowDire = My.Computer.FileSystem.CurrentDirectory
		
		iniFInfo = New System.IO.FileInfo(".\PhotBmPlay.ini")
		' An ini shorter than 10 bytes counts as absent: it is deleted and the user is asked for
		' the folder holding it. If no ini gets copied, the form closes and control jumps to
		' INI_Over, skipping all remaining setup.
		If iniFInfo.Length < 10 Then
			If File.Exists(".\PhotBmPlay.ini") Then
				File.Delete(".\PhotBmPlay.ini")
			End If
			Dim iniCopy As Integer
			iniCopy = 0
FINI_Start: 
			FileSel.FirstMsg = "初回のみ、PhotBmPlay.iniﾌｧｲﾙの位置を示して下さい。"
			FileSel.FexCnt = 1
			FileSel.FexStr = "*.ini"
			FileSel.FDire = NowDire
			FileSel.ShowDialog()
			' FCanc is empty when the dialog was not cancelled; PhotBkinou.txt is copied only
			' alongside a non-cancelled choice.
			If FileSel.FCanc = "" Then
				GetIniDir = FileSel.FDire
				If File.Exists(GetIniDir & "\PhotBmPlay.ini") Then
					File.Copy(GetIniDir & "\PhotBmPlay.ini", ".\PhotBmPlay.ini", True)
					LabMssg.Text = "初回のみ(PhotBmPlay.ini)をCurrentDir.へCopyした。"
					iniCopy = 1
				End If
				If File.Exists(GetIniDir & "\PhotBkinou.txt") Then
					File.Copy(GetIniDir & "\PhotBkinou.txt", ".\PhotBkinou.txt", True)
				End If
			End If
			If iniCopy = 0 Then
				iniMeg = "（初回）PhotBmPlay.iniファイルの存在位置" & vbCrLf & "が不明の場合、本ソフトは稼動できません。"
				MsgBox(iniMeg)
				Me.Close()
				GoTo INI_Over
			End If
		End If
		
		' RegChi is the per-machine usage record. It passes through subxTran1 in place here, and
		' again before it is stored.
		RegChi = funPhGetReg()
		
		Call subxTran1(RegChi) 'V1069o-18
		
		If File.Exists(".\PhotBmPlay.ini") Then
			Dim objReader As New System.IO.StreamReader(".\PhotBmPlay.ini", System.Text.Encoding.Default)
			Dim linestr As String
			' Reads up to five lines: input folder, LicText, file pattern, StdSett (eight settings
			' digits followed by an eight-character stamp), and a line whose user name starts
			' after 16 characters. Reading stops early at end of file.
			For LNcnt = 1 To 5
				linestr = objReader.ReadLine

				If linestr Is Nothing Then
					Exit For
				End If
				If LNcnt = 1 Then
					InFolda = linestr
				ElseIf LNcnt = 2 Then
					LicText = linestr
				ElseIf LNcnt = 3 Then
					InPatt = Trim(linestr)
				ElseIf LNcnt = 4 Then
					PhotStd.StdSett = Trim(linestr)
				ElseIf LNcnt = 5 Then
					linestr = Trim(linestr)
					LFil = linestr.Length
					' FormClosed writes a fixed 16-character prefix before UsrNam, so only the
					' text after it is taken as the name.
					If LFil > 16 Then
						UsrNam = linestr.Substring(16, LFil - 16)
					End If
				End If

			Next LNcnt

			objReader.Close()
			'V1069r.ini_file_Update-check
			iniStr = File.GetLastWriteTime(".\PhotBmPlay.ini")
			IniYear = iniStr.Year
			IniMonth = iniStr.Month
			IniDay = iniStr.Day
			MeTodayStr = IniYear.ToString & IniMonth.ToString("00") & IniDay.ToString("00")
			MeSetTxt8 = PhotStd.StdSett.Substring(8, 8)
			Call subxTran1(MeSetTxt8)
			If MeSetTxt8 = "" Then
				LiceSw = "NO:1.ini記述日付ない"
			Else
				If MeSetTxt8 <> MeTodayStr Then
					LiceSw = "NO:1.ini改変された:ini日付不一致"
				End If
			End If
			' Adds three months with year rollover; for example, month 11 becomes month 02 of the
			' next year, giving yyyy02.
			IniMonth = IniMonth + 3
			If IniMonth > 12 Then 'V1080j
				IniYear = IniYear + 1
				IniMonth = IniMonth - 12
			End If
			MeSetTxt8 = IniYear.ToString & IniMonth.ToString("00")
			NowYmStr = funKyou8.Substring(0, 6)
			' Only an unnamed ini expires: once the write month plus three is earlier than the
			' current yyyyMM, LiceSw becomes NO:2.
			If LiceSw = "YES" And UsrNam = "" Then
				If CInt(MeSetTxt8) < CInt(NowYmStr) Then
					drawP1Print("ﾌｧｲﾙ月+３月:" & MeSetTxt8 & " 今月:" & NowYmStr, 10526752, -1, -1)
					LiceSw = "NO:2.無記名iniﾌｧｲﾙ期限切れ"
				End If
			End If
		End If
		' With the default "01100001", IntSett(2), IntSett(3) and IntSett(8) become 1 and the
		' other five become 0.
		If PhotStd.StdSett = "" Then
			PhotStd.StdSett = "01100001"
		End If
		For LNcnt = 1 To 8
			PhotStd.IntSett(LNcnt) = CLng(Mid(PhotStd.StdSett, LNcnt, 1))
		Next 
		If InPatt = "" Then
			InPatt = "*.*"
		End If
		LicText = Trim(LicText)
		TxtInpDir.Text = InFolda
		FilList1.Path = TxtInpDir.Text
		FilList1.Pattern = (InPatt) ''V1059aL
		FilList1.Refresh()
		' Clearing here keeps file-list errors, such as a missing input folder, from setting
		' iniDataEr at the end.
		Err.Clear()
		
		' subLice runs on the transformed LicText and swaps two specific values for fixed strings.
		Call subxTran1(LicText)
		Call subLice() 'V1062v-10
		
		locY = DateAndTime.Second(TimeOfDay)
		locX = DateAndTime.Minute(TimeOfDay)
		LabMssg.Text = LabMssg.Text & "minute:" & locX.ToString & " sec:" & locY.ToString
		
		' Scans LicText for marker letters followed by digits. After 'a' it adds 7 to the three
		' digits, and after 'b' it adds 13, wrapping above 990 or 980 to 1000 minus the value
		' (985+7=992 becomes 008). After 'c' the digits are the previous count PreCnt, stored back
		' plus one as UsedCnt and reset to 12 outside 12..998 ("c045" becomes "c046"). 'y' and 'm'
		' fill SeiGen's yymm, with day 30.
		PreCnt = 0 ''V1062v-12
		MFil = Len(LicText)
		SeiGen = "yymmdd"
		' The loop ends at length minus 3, so each marker found still has three characters after
		' it.
		For LNcnt = 1 To MFil - 3
			If Mid(LicText, LNcnt, 1) = "a" Then
				WrkCnt = LicText.Substring(LNcnt, 3)
				WrkCnt = WrkCnt + 7 'V1066f-10
				If WrkCnt > 990 Then
					WrkCnt = 1000 - WrkCnt
				End If
				Mid(LicText, LNcnt + 1, 3) = WrkCnt.ToString("000")
			ElseIf Mid(LicText, LNcnt, 1) = "b" Then
				WrkCnt = LicText.Substring(LNcnt, 3)
				WrkCnt = WrkCnt + 13 'V1066f-10
				If WrkCnt > 980 Then
					WrkCnt = 1000 - WrkCnt
				End If
				Mid(LicText, LNcnt + 1, 3) = WrkCnt.ToString("000")
			ElseIf Mid(LicText, LNcnt, 1) = "c" Then
				PreCnt = LicText.Substring(LNcnt, 3)
				UsedCnt = PreCnt + 1
				If UsedCnt < 12 Or UsedCnt > 998 Then
					UsedCnt = 12
				End If
				Mid(LicText, LNcnt + 1, 3) = UsedCnt.ToString("000")
			ElseIf Mid(LicText, LNcnt, 1) = "y" Then
				Mid(SeiGen, 1, 2) = LicText.Substring(LNcnt, 2)
			ElseIf Mid(LicText, LNcnt, 1) = "m" Then
				Mid(SeiGen, 3, 2) = LicText.Substring(LNcnt, 2)
				Mid(SeiGen, 5, 2) = "30"
			End If
		Next LNcnt
		' The first six characters are overwritten with the current second and minute times
		' second; at 12 min 34 s they become "34" and "0408".
		Mid(LicText, 1, 2) = locY.ToString("00")
		Mid(LicText, 3, 4) = (locX * locY).ToString("0000")
		
		' An empty machine record is accepted only for an unnamed ini with UsedCnt under 30,
		' starting the record at "11"; otherwise LiceSw becomes NO:3.
		If RegChi = "" Then
			If UsrNam = "" And UsedCnt < 30 Then
				RegChi = "11"
			Else
				LiceSw = "NO:3.PC使用記録なく,ini使用記録あり"
			End If
		End If
		Dim UsedCRGC As Integer 'V1080j
		' A non-numeric record is replaced by UsedCnt only when SeiGen is at least 990101 and the
		' ini is unnamed; otherwise NO:4 is set. A numeric record above 220 with a lower SeiGen
		' sets NO:5.
		If LiceSw = "YES" Then
			If Not IsNumeric(RegChi) Then
				If CInt(SeiGen) >= 990101 Then
					If UsrNam = "" Then
						RegChi = UsedCnt.ToString
					Else
						LiceSw = "NO:4.PC使用記録不適:無記名iniで再"
					End If
				Else
					LiceSw = "NO:4.PC使用記録がまずい:使用不可"
				End If
			Else
				UsedCRGC = CInt(RegChi)
				If CInt(SeiGen) < 990101 And UsedCRGC > 220 Then
					LiceSw = "NO:5.試用版の使用回数が制限over:使用不可"
				End If
			End If
		End If

		' The stored record is incremented and clamped into 12..9999, so "11" is stored as "12" on
		' the first run.
		If LiceSw = "YES" Then
			UsedCRGC = CInt(RegChi) + 1
			If UsedCRGC < 12 Or UsedCRGC > 9999 Then 'V1069p
				UsedCRGC = 12
			End If
			RegChi = UsedCRGC.ToString
			Call subxTran1(RegChi) 'tran1 V1067y-2
			Call funPhSetReg(RegChi)
		End If
		' An unnamed start asks for a name; a blank answer leaves UsrNam empty, so the next start
		' asks again.
		If LiceSw = "YES" And UsrNam = "" Then
			MeSetTxt8 = InputBox("半角英数一部特殊または全角で" & vbCrLf & "（無記名では長期に使えません）", "（UserCode）ユーザー名登録")
			MeSetTxt8 = MeSetTxt8.Trim 'V1069w
			If MeSetTxt8 <> "" Then
				UsrNam = MeSetTxt8
			End If
		End If
		''V1069w

		DateNow = DateTime.Today()

		' NowDate is yyMMdd, the same layout as SeiGen, so subMeActivated can compare the two as
		' integers.
		NowDate = DateNow.Year.ToString.Substring(2, 2) & DateNow.Month.ToString("00") & DateNow.Day.ToString("00")

		MeSetTxt8 = " pre." & PreCnt.ToString & " 使用回数=" & UsedCnt.ToString
		' SeiGen of 990101 or more selects the full-version message; otherwise the trial message
		' with its expiry is shown. The message is printed on the first timer tick.
		If CInt(SeiGen) >= 990101 Then
			StaMssg = "画像補正ソフト正規版 UserCode=(" & UsrNam & ")" & vbCrLf & "今日は(" & NowDate & ")" & MeSetTxt8 & vbCrLf & "起動時カレントフォルダ=(" & NowDire & ")"
		Else
			StaMssg = "画像補正ソフト試用版 UserCode=(" & UsrNam & ")" & vbCrLf & "使用期限=20" & SeiGen & " 今日は(20" & NowDate & ")" & MeSetTxt8 & vbCrLf & "起動時カレントフォルダ=(" & NowDire & ")"
		End If

		If Err.Number > 0 Then
			iniDataEr = 1
		End If
		
		' funWait10 busy-waits about 10 ms before the timer is started.
		Call funWait10()
		All_Start = 1
		Timer1.Enabled = True
		
		Exit Sub
INI_Over: 
	End Sub
	''' <summary>
	''' Called once from the first tick. It reports the first NO code found and returns. Otherwise
	''' it checks for an empty LicText, iniDataEr, trial expiry and a trial count over 200, setting
	''' LiceSw to "NO", which stops FormClosed from rewriting the ini.
	''' </summary>
	Private Sub subMeActivated()
		On Error Resume Next
		If LiceSw.Contains("NO:1") Then
			MsgBox("─使用ライセンスがありません─" & vbCrLf & "（iniファイルが改変されています）" & vbCrLf & vbCrLf & "本ソフトは機能しません。終了して下さい。" & vbCrLf & "（もし正規ユーザーの場合：メール下さい）")
			drawP1Print("─使用ライセンスがありません─ (" & LiceSw & ")", 224 - 0, -1, -1)
			Exit Sub
		ElseIf LiceSw.Contains("NO:2") Then
			MsgBox("─使用ライセンスがありません─" & vbCrLf & "（無記名iniファイルの期限切れ）" & vbCrLf & vbCrLf & "本ソフトは機能しません。終了して下さい。" & vbCrLf & "（もし正規ユーザーの場合：メール下さい）")
			drawP1Print("─使用ライセンスがありません─ (" & LiceSw & ")", 224 - 0, -1, -1)
			Exit Sub
		ElseIf LiceSw.Contains("NO:3") Then
			MsgBox("─使用ライセンスがありません─" & vbCrLf & "（PCに使用記録なく,iniに使用記録ある）" & vbCrLf & vbCrLf & "本ソフトは機能しません。終了して下さい。" & vbCrLf & "（正規userの場合：メール下さい）")
			drawP1Print("─使用ライセンスがありません─ (" & LiceSw & ")", 224 - 0, -1, -1)
			Exit Sub
		ElseIf LiceSw.Contains("NO:4") Then
			MsgBox("─使用ライセンスがありません─" & vbCrLf & "（PC使用記録が書換えられている）" & vbCrLf & vbCrLf & "本ソフトは機能しません。終了して下さい。")
			drawP1Print("─使用ライセンスがありません─ (" & LiceSw & ")", 224 - 0, -1, -1)
			Exit Sub
		ElseIf LiceSw.Contains("NO:5") Then
			MsgBox("─使用ライセンスがありません─" & vbCrLf & "（試用版の使用回数が制限オーバー）" & vbCrLf & vbCrLf & "本ソフトは機能しません。終了して下さい。")
			drawP1Print("─使用ライセンスがありません─ (" & LiceSw & ")", 224 - 0, -1, -1)
			Exit Sub
		End If

		If LicText = "" Then
			MsgBox(".\PhotBmPlay.iniファイルが無いので、" & vbCrLf & "本ソフトは機能しません。 終了して下さい。")
			LiceSw = "NO"
			Exit Sub
		End If
		If iniDataEr = 1 Then
			MsgBox(".\PhotBmPlay.iniまたはPC使用記録が不適切" & vbCrLf & "本ソフトは機能しません。終了して下さい。")
			LiceSw = "NO"
			Exit Sub
		End If
		' Both sides are yyMMdd integers, so a SeiGen earlier than today marks the trial expired.
		If CInt(SeiGen) < CInt(NowDate) Then
			MsgBox("試用版の使用期限(" & SeiGen & ")を過ぎています" & vbCrLf & "継続ご希望の場合メールでご連絡ください")
			LiceSw = "NO"
			drawP1Print("─試用版の使用期限を過ぎています─", 224 - 0, -1, -1)
		End If
		If CInt(SeiGen) < 990101 And UsedCnt > 200 Then
			MsgBox("試用版の使用回数は200回までです。" & vbCrLf & "継続ご希望の場合は正規版でどうぞ。")
			LiceSw = "NO"
			drawP1Print("─試用版の使用回数が制限オーバーです─", 224 - 0, -1, -1)
		End If
	End Sub
	
	''' <summary>
	''' Replaces two exact LicText values with fixed strings; any other value is left unchanged.
	''' </summary>
	Private Sub subLice()
		If LicText = "PDO8D" Then
			LicText = "123123a301xe59m0340y11hF5Q8Kqpc003Nfb567"
		End If
		'V1067m-20
		If LicText = "xWJKzKD" Then
			LicText = "Ayh034a123WE32m1291y99Gw8RZ0tsc003nKb654"
		End If

	End Sub
	''' <summary>
	''' Tmr1Cnt stops counting at 10000. The first tick after Load prints the startup messages and
	''' the usage guide, and draws the frame lines. Later ticks redraw and clear only the panels
	''' flagged for repaint.
	''' </summary>
	Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
		Timer1.Enabled = False
		If Tmr1Cnt < 10000 Then
			Tmr1Cnt = Tmr1Cnt + 1
			Label6.Text = "t" & Tmr1Cnt & ":" & P1rePaint & P2rePaint & P3rePaint
		End If
		If All_Start = 1 Then
			All_Start = 0
			Timer1.Interval = 100
			drawP1Print(StaMssg, 2105376, -1, -1)
			drawP1Print("初期read画像FilePattern=(" & InPatt & ")", 2105376, -1, -1)
			drawP1Print("各種設定=(" & PhotStd.StdSett.Substring(0, 8) & ")", 2105376, 227 - 0, P1TlocY(P1TxCnt))
			Call subMeActivated()
			drawP2Print("◆操作の要点◆", 16512, -1, -1)
			drawP2Print("・本ソフトはピクチャーBox、コマンドボタン、情報表示パネルで構成されます。", 10506240, -1, -1)
			drawP2Print("（ピクチャーBox：画像を表示するところ、以下Boxを省します）", 16512, -1, -1)
			drawP2Print("・ピクチャーをドラッグして、ピクチャーを直接移動できます。★", 10506240, -1, -1)
			drawP2Print("（ドラッグ：マウス左ボタンを押したまま動かすこと）", 16512, -1, -1)
			drawP2Print("・本ソフトにメニュは無く、基本的にコマンドボタンで操作します。", 10506240, -1, -1)
			drawP2Print("（コマンドボタンはフォームの左側にまとめてあります）", 16512, -1, -1)
			drawP2Print("・[拡張機能]ボタンで拡張機能のパネルが出ます。", 10506240, -1, -1)
			drawP2Print("（ 拡張機能パネルは、パネル余白をドラッグして移動できます★）", 16512, -1, -1)
			drawP2Print("・フォーム上、ピクチャー上、マウス右ボタンで、dropdownメニュが出ます。", 10506240, -1, -1)
			drawP2Print("（フォーム：Windowのこと、dropdownメニュ：使用頻度少ない機能）", 16512, -1, -1)
			drawP2Print("・情報表示パネルは左の白い四角で、情報表示または【操作盤】として使います。", 10506240, -1, -1)
			drawP2Print("（あおり基準点を設定するとき、【操作盤】で操作します）", 16512, -1, -1)
			Call drawP1DrwLin(RGB(192, 96, 96), 430, 10, 450, 10)
			Call drawP1DrwLin(RGB(96, 192, 96), 430, 110, 450, 110)
			Call drawP1DrwLin(RGB(96, 96, 192), 430, 10, 430, 110)
			Call drawP1DrwLin(RGB(160, 80, 160), 450, 10, 450, 110)
			Call drawP1Draw()
			Call drawP1Print("", 0, -1, -1)
			Call drawP2Draw()
			Call drawP2Print("", 0, -1, -1)
			Call drawP3Draw()
			Call drawP3Print("", 0, -1, -1)
		Else
			If P1rePaint = 1 Then
				P1rePaint = 0
				Call drawP1Draw()
				Call drawP1Print("", 0, -1, -1)
			End If
			If P2rePaint = 1 Then
				P2rePaint = 0
				Call drawP2Draw()
				Call drawP2Print("", 0, -1, -1)
			End If
			If P3rePaint = 1 Then
				P3rePaint = 0
				Call drawP3Draw()
				Call drawP3Print("", 0, -1, -1)
			End If
		End If
	End Sub
	''' <summary>
	''' Samples Timer until more than 0.01 s has passed, or until Timer drops at midnight, logging
	''' each sample to wait_file.log, which is overwritten at each start. No return value is
	''' assigned, so the result is 0.
	''' </summary>
	Private Function funWait10() As Integer
		Dim ioCnt As Long
		Dim Wait_file As System.IO.StreamWriter
		Wait_file = New System.IO.StreamWriter(".\wait_file.log", False, System.Text.Encoding.Default) 'UPG
		Dim tima1, tima2 As Double
		ioCnt = 0
		tima1 = DateAndTime.Timer
		Wait_file.Write(Format(tima1, "0.0000") & vbCrLf)
Wait_fi2: 
		tima2 = DateAndTime.Timer
		ioCnt = ioCnt + 1
		Wait_file.Write(Format(tima2, "0.0000") & " " & ioCnt.ToString & vbCrLf)
		If tima2 > tima1 + 0.01 Or tima2 < tima1 Then ' Timer goes back to 0 at midnight
			GoTo Wait_fi9
		End If
		GoTo Wait_fi2

Wait_fi9:
		Wait_file.Close()
	End Function
	Private Sub PhotBmPlay_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Msg_MsgBox As String
		' SagyoChu of 1 marks work in progress, and any close request is refused.
		If SagyoChu = 1 Then
			e.Cancel = True
			MsgBox("作業中(appl.busy)：終了ﾘｸｴｽﾄをCancel．" & vbCrLf & vbCrLf & "busy不明の時：ﾌﾟﾙﾀﾞｳﾝMenue(reset busy)")
		Else
			' The unsaved-change prompt appears only when an image is loaded (width above 0) and
			' ReNewCnt shows updates.
			If ReNewCnt > 0 And PhotStd.BmpWdt2 > 0 Then
				Msg_MsgBox = vbCrLf & "画像更新あり：保存せず、終了して良いか？"
				' Answering No cancels the close and keeps the unsaved image.
				If funMsgBox(Msg_MsgBox, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
					e.Cancel = True
					Call drawP3Clear()
					LabMssg.Text = ""
				End If
			End If
		End If
	End Sub
	''' <summary>
	''' Deletes the work bitmap and the 16-bit table file. It rewrites the ini in the layout Load
	''' reads, but only when LiceSw has no "NO" and LicText has at least 32 characters.
	''' </summary>
	Private Sub PhotBmPlay_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Dim FileBit16 As String

		On Error Resume Next

		Kill(workFnam)

		FileBit16 = ".\b16tb2.bin"
		If File.Exists(FileBit16) Then
			Kill(FileBit16)
		End If

		' LicText passes through subxTran1 again before writing, matching the call made on it
		' after reading.
		Call subxTran1(LicText)
		If LiceSw.Contains("NO") Or LicText.Length < 32 Then
			Exit Sub
		End If
		Dim YmdString As String 'V1045L
		Dim Wait_file As New System.IO.StreamWriter(".\PhotBmPlay.ini", False, System.Text.Encoding.Default) 'UPG
		Wait_file.Write(InFolda & vbCrLf)
		Wait_file.Write(LicText & vbCrLf)
		Wait_file.Write(InPatt & vbCrLf)
		YmdString = funKyou8()
		Call subxTran1(YmdString) 'tran1 V1067y-2
		' The stored stamp is today's date after subxTran1, which Load later compares with the
		' file's last-write date.
		Wait_file.Write(PhotStd.StdSett.Substring(0, 8) & YmdString & vbCrLf) 'V1059aL
		If UsrNam = "" Then
			' The prefix is exactly 16 characters, so Load's Substring(16) recovers UsrNam.
			Wait_file.Write("注意:本Data改変:起動不能:" & vbCrLf)
		Else
			Wait_file.Write("注意:本Data改変:起動不能:" & UsrNam & vbCrLf)
		End If
		Wait_file.Close()
	End Sub
	''' <summary>
	''' Returns today as yyyyMMdd; Load uses its first six characters as yyyyMM.
	''' </summary>
	Private Function funKyou8() As String
		Dim StrTime As String
		Dim DateNow As Date
		Dim NowYear, NowMonth, NowDay As Integer

		StrTime = ""
		DateNow = DateTime.Today()
		NowYear = DateNow.Year
		NowMonth = DateNow.Month
		NowDay = DateNow.Day
		StrTime = NowYear.ToString & NowMonth.ToString("00") & NowDay.ToString("00")
		funKyou8 = StrTime
	End Function

End Class
