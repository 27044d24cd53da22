' A file-picking dialog form where the caller fills the public fields before showing it and reads
' them back after it closes. Choosing a drive moves the directory list, which in turn repoints the
' file list, and the combo box sets the file list's pattern. OK, Cancel and a double-click on a
' file each set FPath, FName and FCanc before closing the form.
Option Strict Off
Option Explicit On
Friend Class FileSel
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Number of fixed five-character slots packed into FexStr.
	''' </summary>
	Public FexCnt As Integer
	Public FexStr As String
	Public FirstMsg As String
	Public FDriv As String
	Public FDire As String
	Public FPath As String
	''' <summary>
	''' Becomes "cancel" only when Cancel is pressed, and is empty otherwise.
	''' </summary>
	Public FCanc As String
	Public FName As String
	Public FPatt As String
	
	Private Sub FileSel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' A bad drive or directory is skipped silently, so FDriv and FDire are later read back
		' from what the controls really hold.
		On Error Resume Next
		
		Dim Fext As String = ""
		Dim FirrDire As String
		Dim intLoop As Integer
		
		Debug.Print(" <FileSel><Form_Load>-Start- FexCnt=" & CStr(FexCnt) & " " & FDriv & " " & FDire)
		FirrDire = FDire
		LabDebug.Text = FirstMsg
		Text1.Text = ""
		Combo1.Text = "*.*"
		Combo1.Items.Clear()
		Combo1.Items.Add(Combo1.Text)
		' Counts outside 1 to 10 leave the pattern at "*.*".
		If FexCnt >= 1 And FexCnt <= 10 Then
			For intLoop = 1 To FexCnt
				' Slot n starts at (n-1)*5+1, so with FexCnt=2 the slots begin at positions 1 and
				' 6. A slot whose third character is "*" is not added to the list, but the last
				' slot read still becomes the pattern.
				Fext = Mid(FexStr, (intLoop - 1) * 5 + 1, 5)
				If Mid(Fext, 3, 1) <> "*" Then
					Combo1.Items.Add(Fext)
				End If
			Next 
			Combo1.Text = Fext
			filLIST.Pattern = Fext
		End If
		If FDriv <> "" Then Drive1.Drive = FDriv
		If FirrDire <> "" Then dirLIST.Path = FirrDire
		FPatt = Combo1.Text
		
		FDriv = Drive1.Drive
		FDire = dirLIST.Path
		FPath = ""
		FCanc = ""
		FName = ""
		Debug.Print(" <FileSel><Form_Load> FDriv=" & FDriv & " FDire=" & FDire)
	End Sub
	
	Private Sub Drive1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Drive1.SelectedIndexChanged
		' On failure, dirLIST and FDriv keep their previous values and a message is shown instead.
		On Error GoTo L0
		LabDebug.Text = ""
		Debug.Print(" <FileSel><Drive1_Change> Drive=" & Drive1.Drive)
		dirLIST.Path = Drive1.Drive
		FDriv = Drive1.Drive
		Exit Sub
		
L0: 
		LabDebug.Text = "選択できません。"
		Debug.Print(" <FileSel><Drive1_Change> Err#=" & CStr(Err.Number))
	End Sub
	
	Private Sub dirLIST_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dirLIST.Change
		Debug.Print(" <FileSel><dirLIST_Change> Directory=" & dirLIST.Path)
		filLIST.Path = dirLIST.Path
		FDire = dirLIST.Path
	End Sub
	
	Private Sub Combo1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo1.TextChanged
		filLIST.Pattern = Combo1.Text
		FPatt = Combo1.Text
	End Sub
	
	Private Sub Combo1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo1.SelectedIndexChanged
		Text1.Text = ""
		FName = ""
		filLIST.Pattern = Combo1.Text
		FPatt = Combo1.Text
	End Sub
	
	Private Sub Combo1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo1.Leave
		Dim Fext As String
		Dim intLoop As Integer
		
		Fext = Trim(Combo1.Text)
		' Turns typed text into a wildcard pattern, so "txt" becomes "*.txt" and "*" becomes
		' "*.*". It is added to the list only if no existing item matches.
		If Mid(Fext, 1, 2) <> "*." Then
			Fext = "*." & Fext
			Combo1.Text = Fext
		End If
		filLIST.Pattern = Fext
		For intLoop = 1 To Combo1.Items.Count
			If Combo1.Text = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemString(Combo1, intLoop - 1) Then
				Exit Sub
			End If
		Next 
		Combo1.Items.Add(Combo1.Text)
	End Sub
	
	Private Sub filLIST_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles filLIST.SelectedIndexChanged
		Text1.Text = filLIST.Items(filLIST.SelectedIndex)
		FName = Text1.Text
		Debug.Print(" <FileSel> FileName=(" & FName & ")")
	End Sub
	
	Private Sub filLIST_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles filLIST.DoubleClick
		If filLIST.SelectedIndex < 0 Then Exit Sub ' no file under the pointer
		Text1.Text = filLIST.Items(filLIST.SelectedIndex)
		FName = Text1.Text
		' A three-character directory is a drive root such as "C:\" that already ends in a
		' separator, so "C:\" gives "C:\a.txt" while "C:\Data" gives "C:\Data\a.txt".
		If Len(FDire) = 3 Then
			FPath = FDire & FName
		Else
			FPath = FDire & "\" & FName
		End If
		Debug.Print(" <FileSel><DblClk> FPath=" & FPath)
		Me.Close()
	End Sub
	
	Private Sub ComOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComOK.Click
		Debug.Print(" <FileSel><ComOK> Fdire=(" & FDire & ")")
		FCanc = ""
		FName = Text1.Text
		' An empty name yields an empty FPath while FCanc stays empty, so callers tell a cancel
		' apart only by FCanc.
		If FName = "" Then
			FPath = ""
		ElseIf Len(FDire) = 3 Then 
			FPath = FDire & FName
		Else
			FPath = FDire & "\" & FName
		End If
		Debug.Print(" <FileSel><ComOK> FPath=(" & FPath & ")")
		Debug.Print(" <FileSel><ComOk> FCanc=(" & FCanc & ")")
		Me.Close()
	End Sub
	
	Private Sub ComCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComCancel.Click
		FName = ""
		FPath = ""
		FCanc = "cancel"
		Debug.Print(" <FileSel><ComCancel> FPath=(" & FPath & ")")
		Debug.Print(" <FileSel><ComCancel> FCanc=(" & FCanc & ")")
		Me.Close()
	End Sub
	
	Private Sub Text1_TextChanged( ByVal eventSender as System.Object,  ByVal eventArgs as System.EventArgs) Handles Text1.TextChanged 
		' Keeps FName in step with typing, while FPath is built only on OK or a double-click.
		FName = Text1.Text
	End Sub
End Class
