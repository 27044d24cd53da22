' Event handlers for an image-viewing form: they delete the selected file, move and restack two
' picture boxes, redraw their layers, and pick a display scale or a rotate/flip choice from pop-up
' list boxes. Picking a scale in ListBox3 stores its denominator in HyojBnbo. subBsyksyo then
' resizes Pict1 and Pict2 from the stored bitmap sizes and clicks ButtPcReDrw to redraw all three
' layers. Each resize routine sends a box back to a fixed spot if Check4 is checked and the box
' has left the form; otherwise it only shows a warning. ReNewCnt, Pict1Fnam, BmpWdt1/BmpWdt2,
' BmpHgt1/BmpHgt2, HyojBnbo and KClipFlg are shared with the rest of the class.
Partial Class PhotBmPlay
    Inherits System.Windows.Forms.Form
#Region "Windows Form デザイナで生成されたコード"
    Public WithEvents ButtDummy As System.Windows.Forms.Button
    Public WithEvents ButtPcReDrw As System.Windows.Forms.Button
    Public WithEvents ButtP2R As System.Windows.Forms.Button
    Public WithEvents ButtP2D As System.Windows.Forms.Button
    Public WithEvents ButtP2U As System.Windows.Forms.Button
    Public WithEvents ButtP2L As System.Windows.Forms.Button
    Public WithEvents LabP2move As System.Windows.Forms.Label
    Public WithEvents ComCClsP2 As System.Windows.Forms.Button
    Public WithEvents ButtRotRef As System.Windows.Forms.Button
    Public WithEvents TextBRot As System.Windows.Forms.TextBox
    Public WithEvents ButtHyojRef As System.Windows.Forms.Button
    Public WithEvents Label2b As System.Windows.Forms.Label
    Public WithEvents Label2a As System.Windows.Forms.Label
    Public WithEvents ButtP2up As System.Windows.Forms.Button
    Public WithEvents ButtP1up As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents ButtLvlSlid As System.Windows.Forms.Button
    Public WithEvents LabMvmod As System.Windows.Forms.Label
    Public WithEvents ButtLimit As System.Windows.Forms.Button
    Public WithEvents ButtDelFil As System.Windows.Forms.Button
    Public WithEvents ButtRefDrw As System.Windows.Forms.Button
    Public WithEvents TextSyuk2 As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents LabUpdCnt As System.Windows.Forms.Label
    Public WithEvents ButtTeiSyk As System.Windows.Forms.Button
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents ButtAfxn As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label
#End Region
    Private Sub ButtDelFil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtDelFil.Click
        'ファイル削除：ButtDelFil_Click
On Error GoTo Jp
        Dim Wkfn As String = ""
        ' Deleting is refused while ReNewCnt counts any update of the displayed image.
        If 0 < ReNewCnt Then
            LabMssg.Text = "表示中の画像が更新されている間は,ﾌｧｲﾙ削除できません。"
            Exit Sub
        End If
        If TxtBmpFnam.Text = "" Then
            LabMssg.Text = "(ﾌｧｲﾙ削除)ファイル名が不適切"
        ElseIf Pict1Fnam.Contains(TxtBmpFnam.Text) Then
            LabMssg.Text = "表示中の画像ﾌｧｲﾙは削除できません。"
        Else
            Wkfn = TxtInpDir.Text & "\" & TxtBmpFnam.Text
            If System.IO.File.Exists(Wkfn) Then
                If MsgBox("（ゴミ箱行きでなく） ﾌｧｲﾙ削除： OKか？" & vbCrLf & vbCrLf & Wkfn, MsgBoxStyle.YesNo, "(ﾌｧｲﾙ削除)") = vbYes Then
                    System.IO.File.Delete(Wkfn)
                    LabMssg.Text = "ﾌｧｲﾙ削除した。" & vbCrLf & Wkfn
                    ' The list entry and the name box are cleared so that a second click reports a
                    ' missing name instead of trying again.
                    FilList1.Items.Remove(TxtBmpFnam.Text)
                    TxtBmpFnam.Text = ""
                Else
                    LabMssg.Text = "(ﾌｧｲﾙ削除)Canceled."
                End If
            Else
                LabMssg.Text = "Fileは存在しない。" & vbCrLf & Wkfn
                Beep()
            End If
        End If

        ' Keeps the normal path from falling into the error label.
        Exit Sub
Jp:
        LabMssg.Text = "表示中の画像ﾌｧｲﾙは削除できません。" & vbCrLf _
            & "別のﾌｧｲﾙを選ぶなり、して下さい。"
    End Sub

    Private Sub ButtDummy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtDummy.Click
        LabMssg.Text = "(no processing)" & vbCrLf & "Comm.Enabled=False時、Focusの行き先"
    End Sub

    ''' <summary>
    ''' PictCom1 is raised after the picture so that it stays above whichever picture is in front.
    ''' </summary>
    Private Sub ButtP1up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtP1up.Click
        Pict1.BringToFront()
        PictCom1.BringToFront()
    End Sub

    Private Sub ButtP2up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtP2up.Click
        Pict2.BringToFront()
        PictCom1.BringToFront()
    End Sub

    ''' <summary>
    ''' Moves Pict2 in steps of 100 pixels with no limit; a box pushed off the form is only brought
    ''' back by the next rescale when Check4 is checked.
    ''' </summary>
    Private Sub ButtP2D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtP2D.Click
        Pict2.Top += 100
    End Sub

    Private Sub ButtP2L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtP2L.Click
        Pict2.Left -= 100
    End Sub

    Private Sub ButtP2R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtP2R.Click
        Pict2.Left += 100
    End Sub

    Private Sub ButtP2U_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtP2U.Click
        Pict2.Top -= 100
    End Sub

    Private Sub ButtPcReDrw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtPcReDrw.Click

        ' Each of the three layers is drawn and then printed with the same empty-text arguments.
        drawP1Draw()
        drawP1Print("", 0, -1, -1)
        drawP2Draw()
        drawP2Print("", 0, -1, -1)
        drawP3Draw()
        drawP3Print("", 0, -1, -1)
    End Sub

    Private Sub ButtHyojRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtHyojRef.Click

        If ListBox3.Visible = False Then
            ListBox3.Visible = True
        Else
            ListBox3.Visible = False
        End If
    End Sub

    Private Sub ListBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox3.Click
        '画像　縮小率の変更
        On Error Resume Next
        Dim Mojretu As String = ListBox3.Text
        Dim Bnboo As Single '分母 16等

        ' The text is converted to Single implicitly: "1/16" becomes "16", which becomes 16.
        Bnboo = Mojretu.Replace("1/", "")
        ListBox3.Visible = False
        LabMssg.Text = ""

        ' Nothing is resized when both the text and the numeric denominator are unchanged.
        If Mojretu = TextHyoj.Text And Bnboo = HyojBnbo Then
            LabMssg.Text &= "表示(縮小率)：前と同じ。"
        Else
            TextHyoj.Text = Mojretu
            HyojBnbo = Replace(Mojretu, "1/", "")
            LabMssg.Text &= "(表示分母)= " & HyojBnbo
            ' With no file, or no second bitmap, the new scale is only stored and applied later.
            If TxtBmpFnam.Text = "" Then Exit Sub
            If BmpWdt2 = 0 Then Exit Sub

            ' Err is only reported here; processing continues anyway.
            If Err.Number > 0 Then
                LabMssg.Text &= "表示縮尺：エラー"
            End If
            Call subBsyksyo()
            ' Reuses the redraw handler to repaint every layer at the new size.
            ButtPcReDrw.PerformClick()
        End If
    End Sub

    Private Sub subBsyksyo()
        '画像　新しい縮小率で、大きさを変える→表示
        If TxtBmpFnam.Text = "" Then
            Exit Sub
        End If

        ' A zero width means no first bitmap is loaded, so nothing can be resized.
        If BmpWdt1 = 0 Then
            Exit Sub
        End If

        Call subDspP1Img()

        If BmpWdt2 = 0 Then
            Exit Sub
        End If

        Call subDspP2Img()

        ' After a resize the clip state is handed to subDspWaku and the flag is reset.
        If KClipFlg = 1 Then
            subDspWaku()
            KClipFlg = 0
            LabMssg.Text &= "クリップ位置を解除した。"
        End If

    End Sub

    Private Sub subDspP1Img()
        Pict1.SizeMode = PictureBoxSizeMode.StretchImage
        ' Dividing gives a Double that is rounded into the Integer size, e.g. 3210/16 = 200.625
        ' becomes 201.
        Pict1.Width = BmpWdt1 / HyojBnbo
        Pict1.Height = BmpHgt1 / HyojBnbo
        Call funP1prin()
        ' Or evaluates all four tests: the box counts as outside if its bottom is above y=10, its
        ' right edge is left of x=280, its top is within 40 pixels of the form's bottom, or its
        ' left edge is within 10 pixels of the right edge.
        If Pict1.Top + Pict1.Height < 10 _
            Or Pict1.Left + Pict1.Width < 280 _
            Or Me.Height - 40 < Pict1.Top _
            Or Me.Width - 10 < Pict1.Left Then
            If Check4.Checked Then
                Pict1.Top = 5
                ' The home position for Pict1 is (275, 5); Pict2 uses (275, 250), so the two stack
                ' vertically.
                Pict1.Left = 275
            Else
                Call drawP3Print("Picture1がForm外:[ﾋﾟｸﾁｬHome]で戻る", 2105536, -1, -1)
                LabMssg.Text &= vbCrLf & "Picture1がForm外:[右ﾎﾞﾀﾝ][ﾋﾟｸﾁｬHome]を"
            End If
        End If
    End Sub

    Private Sub subDspP2Img()
        Pict2.SizeMode = PictureBoxSizeMode.StretchImage
        Pict2.Width = BmpWdt2 / HyojBnbo
        Pict2.Height = BmpHgt2 / HyojBnbo
        If Pict2.Top + Pict2.Height < 10 _
            Or Pict2.Left + Pict2.Width < 280 _
            Or Me.Height - 40 < Pict2.Top _
            Or Me.Width - 10 < Pict2.Left Then
            If Check4.Checked Then
                Pict2.Top = 250
                Pict2.Left = 275
            Else
                Call drawP3Print("Picture2がForm外:[ﾋﾟｸﾁｬHome]で戻る", 2105536, -1, -1)
                LabMssg.Text &= vbCrLf & "Picture2がForm外:[右ﾎﾞﾀﾝ][ﾋﾟｸﾁｬHome]を"
            End If
        End If
    End Sub

    Private Sub ButtRotRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtRotRef.Click
        ' The five choices are added only while the list holds at most one item, so later clicks
        ' just toggle it.
        If ListBox2.Items.Count <= 1 Then
            ' Places the list directly above TextBRot, one pixel clear.
            ListBox2.Top = TextBRot.Top - ListBox2.Height - 1
            ListBox2.Left = TextBRot.Left
            ListBox2.Items.Clear()
            ListBox2.Items.Add("-90度回転")
            ListBox2.Items.Add(" 90度回転")
            ListBox2.Items.Add("180度回転")
            ListBox2.Items.Add("左右反転")
            ListBox2.Items.Add("上下反転")
        End If
        If ListBox2.Visible = False Then
            ListBox2.Visible = True
        Else
            ListBox2.Visible = False
        End If

    End Sub

    Private Sub ListBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.Click
        ' Only copies the choice into TextBRot; no image is rotated here.
        TextBRot.Text = ListBox2.Text
        ListBox2.Visible = False
    End Sub

End Class
