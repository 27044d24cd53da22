''' <summary>
''' A confirmation dialog that can also take one line of text. Load places and sizes the form, sets
''' the answer to No, and when InpAri is 1 copies InpText into TextBox1 and makes the form taller.
''' Yes records Yes and, with input on, copies the box back into InpText; No records No; both then
''' close the form.
''' </summary>
Friend Class mBoxFrm
    Inherits System.Windows.Forms.Form
    '（参照ソース）
    ' http://support.microsoft.com/kb/818407/ja

    '■20090420■フォーム操作の確認（テキスト入力対応）■Start■

    Public mjYesNo As String
    Public InpAri As Integer 'テキスト入力欄が無「0」：有「1」
    Public InpText As String '入力された値が返る

    Private Sub ComNO_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComNO.Click
        ' Kept as the number of the MsgBoxResult, in text.
        mjYesNo = MsgBoxResult.No
        Me.Close()

    End Sub

    Private Sub ComYes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComYes.Click

        mjYesNo = MsgBoxResult.Yes
        If InpAri = 1 Then
            ' With input off, InpText keeps whatever value it had before.
            InpText = TextBox1.Text
        End If

        Me.Close()
    End Sub

    Private Sub mBoxFrm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' With Yes hidden, No moves to a different position and the title is fixed.
        If ComYes.Visible = False Then
            ComNO.Left = 107
            Me.Text = "確認メッセージ"
        Else
            ComNO.Left = 145
        End If
        Label1.Focus()
    End Sub

    Private Sub mBoxFrm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Left = 480
        Me.Top = 360
        Me.Width = 280
        Me.Height = 112
        ' Defaults to No, so closing without a button press reads as No.
        mjYesNo = MsgBoxResult.No
        If InpAri = 1 Then
            TextBox1.Text = InpText
            ' This is 40 pixels taller than the 112 set above, which makes room for the text box.
            Me.Height = 152
        End If

    End Sub
End Class
'■20090420■フォーム操作の確認（テキスト入力対応）■End■
