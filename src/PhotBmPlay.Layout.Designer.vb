Partial Class PhotBmPlay
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PhotBmPlay))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ComScurv = New System.Windows.Forms.Button
        Me.ComClipY2 = New System.Windows.Forms.Button
        Me.ComClipX2 = New System.Windows.Forms.Button
        Me.ComClipY1 = New System.Windows.Forms.Button
        Me.ComClipX1 = New System.Windows.Forms.Button
        Me.ComCClsP1 = New System.Windows.Forms.Button
        Me.ComAGoTrans = New System.Windows.Forms.Button
        Me.ComClipGo = New System.Windows.Forms.Button
        Me.ComBaseAfin = New System.Windows.Forms.Button
        Me.ComARot = New System.Windows.Forms.Button
        Me.ComClip = New System.Windows.Forms.Button
        Me.ComWaiCurv = New System.Windows.Forms.Button
        Me.ComWaiGrph = New System.Windows.Forms.Button
        Me.ComSgose1 = New System.Windows.Forms.Button
        Me.ComRead2 = New System.Windows.Forms.Button
        Me.ComSaid = New System.Windows.Forms.Button
        Me.ComBkColr = New System.Windows.Forms.Button
        Me.ComNormal = New System.Windows.Forms.Button
        Me.Check2 = New System.Windows.Forms.CheckBox
        Me.Check1 = New System.Windows.Forms.CheckBox
        Me.ComSharp4 = New System.Windows.Forms.Button
        Me.ComSaveImg = New System.Windows.Forms.Button
        Me.ComUndo = New System.Windows.Forms.Button
        Me.ComHeikin = New System.Windows.Forms.Button
        Me.ButtPcReDrw = New System.Windows.Forms.Button
        Me.Check4 = New System.Windows.Forms.CheckBox
        Me.ComCClsP2 = New System.Windows.Forms.Button
        Me.ComSLide = New System.Windows.Forms.Button
        Me.Label40a = New System.Windows.Forms.Label
        Me.ComTonCurv2 = New System.Windows.Forms.Button
        Me.ComKaicho = New System.Windows.Forms.Button
        Me.ComHstDai1 = New System.Windows.Forms.Button
        Me.ComHstDai0 = New System.Windows.Forms.Button
        Me.ComP3Cls = New System.Windows.Forms.Button
        Me.ButtP1up = New System.Windows.Forms.Button
        Me.ButtP2up = New System.Windows.Forms.Button
        Me.ButtLvlSlid = New System.Windows.Forms.Button
        Me.ComTonCurv = New System.Windows.Forms.Button
        Me.TextHei = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.ButtLimit = New System.Windows.Forms.Button
        Me.Label36 = New System.Windows.Forms.Label
        Me.TextSyuk = New System.Windows.Forms.TextBox
        Me.ButtDelFil = New System.Windows.Forms.Button
        Me.ButtRefDrw = New System.Windows.Forms.Button
        Me.TextWmix = New System.Windows.Forms.TextBox
        Me.CheckHst1 = New System.Windows.Forms.CheckBox
        Me.TextSyuk2 = New System.Windows.Forms.TextBox
        Me.TextHyoj = New System.Windows.Forms.TextBox
        Me.Label2b = New System.Windows.Forms.Label
        Me.Label2a = New System.Windows.Forms.Label
        Me.ButtTeiSyk = New System.Windows.Forms.Button
        Me.ButtAfxn = New System.Windows.Forms.Button
        Me.Check5 = New System.Windows.Forms.CheckBox
        Me.ComSharp = New System.Windows.Forms.Button
        Me.ComUnShrp = New System.Windows.Forms.Button
        Me.CheckLvl = New System.Windows.Forms.CheckBox
        Me.TextScurv = New System.Windows.Forms.TextBox
        Me.TextScurG = New System.Windows.Forms.TextBox
        Me.PictCom2 = New System.Windows.Forms.Panel
        Me.ComBaseClr = New System.Windows.Forms.Button
        Me.LabXpcom2 = New System.Windows.Forms.Label
        Me.LabP2move = New System.Windows.Forms.Label
        Me.ButtP2R = New System.Windows.Forms.Button
        Me.ButtP2D = New System.Windows.Forms.Button
        Me.ButtP2U = New System.Windows.Forms.Button
        Me.ButtP2L = New System.Windows.Forms.Button
        Me.ComClipOff = New System.Windows.Forms.Button
        Me.ComAGoKdai = New System.Windows.Forms.Button
        Me.TextKdai_0 = New System.Windows.Forms.TextBox
        Me.TextKdai_1 = New System.Windows.Forms.TextBox
        Me.TextRot = New System.Windows.Forms.TextBox
        Me.CheckWai = New System.Windows.Forms.CheckBox
        Me.TextWaiBk = New System.Windows.Forms.TextBox
        Me.TextWaiRt = New System.Windows.Forms.TextBox
        Me.ComWaiInv = New System.Windows.Forms.Button
        Me.Txtsai2 = New System.Windows.Forms.TextBox
        Me.Txtsaid = New System.Windows.Forms.TextBox
        Me.TxtRGB2 = New System.Windows.Forms.TextBox
        Me.TxtRGB1 = New System.Windows.Forms.TextBox
        Me.TxtRGB0 = New System.Windows.Forms.TextBox
        Me.TextSld0 = New System.Windows.Forms.TextBox
        Me.TextSld1 = New System.Windows.Forms.TextBox
        Me.TextSld2 = New System.Windows.Forms.TextBox
        Me.TextSld3 = New System.Windows.Forms.TextBox
        Me.TextSld4 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label8a = New System.Windows.Forms.Label
        Me.Label8b = New System.Windows.Forms.Label
        Me.LabClip = New System.Windows.Forms.Label
        Me.Line12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Line10 = New System.Windows.Forms.Label
        Me.Label40b = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Line9 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Line4 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Line1 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label26b = New System.Windows.Forms.Label
        Me.Label26a = New System.Windows.Forms.Label
        Me.Label26c = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Option2 = New System.Windows.Forms.RadioButton
        Me.Option1 = New System.Windows.Forms.RadioButton
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PictCom1 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextDsiz = New System.Windows.Forms.TextBox
        Me.ListBox3 = New System.Windows.Forms.ListBox
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.Check16b = New System.Windows.Forms.CheckBox
        Me.LabUpdCnt = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ButtHyojRef = New System.Windows.Forms.Button
        Me.ButtRotRef = New System.Windows.Forms.Button
        Me.TextBRot = New System.Windows.Forms.TextBox
        Me.ButtDummy = New System.Windows.Forms.Button
        Me.ButtRot = New System.Windows.Forms.Button
        Me.TxtRng_12 = New System.Windows.Forms.TextBox
        Me.TxtRng_11 = New System.Windows.Forms.TextBox
        Me.TxtRng_10 = New System.Windows.Forms.TextBox
        Me.TxtRng_9 = New System.Windows.Forms.TextBox
        Me.TxtRng_8 = New System.Windows.Forms.TextBox
        Me.TxtRng_7 = New System.Windows.Forms.TextBox
        Me.ComSpeCom = New System.Windows.Forms.Button
        Me.TxtRng_1 = New System.Windows.Forms.TextBox
        Me.TxtRng_2 = New System.Windows.Forms.TextBox
        Me.TxtRng_3 = New System.Windows.Forms.TextBox
        Me.TxtRng_4 = New System.Windows.Forms.TextBox
        Me.TxtRng_5 = New System.Windows.Forms.TextBox
        Me.TxtRng_6 = New System.Windows.Forms.TextBox
        Me.ComBReadImg = New System.Windows.Forms.Button
        Me.TxtBmpFnam = New System.Windows.Forms.TextBox
        Me.FilList1 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.TxtInpDir = New System.Windows.Forms.TextBox
        Me.ComRefInDir = New System.Windows.Forms.Button
        Me.ComWhitBlck = New System.Windows.Forms.Button
        Me.ComGamma = New System.Windows.Forms.Button
        Me.TxtGamm0 = New System.Windows.Forms.TextBox
        Me.TxtGamm1 = New System.Windows.Forms.TextBox
        Me.TxtGamm2 = New System.Windows.Forms.TextBox
        Me.ComHstGrm = New System.Windows.Forms.Button
        Me.TxtFct = New System.Windows.Forms.TextBox
        Me.TxtSft = New System.Windows.Forms.TextBox
        Me.TextUnShp = New System.Windows.Forms.TextBox
        Me.TextShap8 = New System.Windows.Forms.TextBox
        Me.ComBsykBmp = New System.Windows.Forms.Button
        Me.Label19b = New System.Windows.Forms.Label
        Me.Shape1 = New System.Windows.Forms.Label
        Me.Line11 = New System.Windows.Forms.Label
        Me.Line3 = New System.Windows.Forms.Label
        Me.Label17_0 = New System.Windows.Forms.Label
        Me.Label17_1 = New System.Windows.Forms.Label
        Me.Label17_2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label11a = New System.Windows.Forms.Label
        Me.Label11b = New System.Windows.Forms.Label
        Me.Label11c = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label19a = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.LabMssg = New System.Windows.Forms.Label
        Me.Pict3 = New System.Windows.Forms.PictureBox
        Me.LabMaint = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabMvmod = New System.Windows.Forms.Label
        Me.Pict2 = New System.Windows.Forms.PictureBox
        Me.Pict1 = New System.Windows.Forms.PictureBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.PictCom2.SuspendLayout()
        Me.PictCom1.SuspendLayout()
        CType(Me.Pict3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pict2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pict1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComScurv
        '
        Me.ComScurv.BackColor = System.Drawing.SystemColors.Control
        Me.ComScurv.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComScurv.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComScurv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComScurv.Location = New System.Drawing.Point(740, 105)
        Me.ComScurv.Name = "ComScurv"
        Me.ComScurv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComScurv.Size = New System.Drawing.Size(66, 18)
        Me.ComScurv.TabIndex = 155
        Me.ComScurv.Text = "S-Curv"
        Me.ToolTip1.SetToolTip(Me.ComScurv, "簡易トーンカーブ")
        Me.ComScurv.UseVisualStyleBackColor = False
        Me.ComScurv.Visible = False
        '
        'ComClipY2
        '
        Me.ComClipY2.BackColor = System.Drawing.SystemColors.Control
        Me.ComClipY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComClipY2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComClipY2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComClipY2.Location = New System.Drawing.Point(235, 240)
        Me.ComClipY2.Name = "ComClipY2"
        Me.ComClipY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComClipY2.Size = New System.Drawing.Size(26, 20)
        Me.ComClipY2.TabIndex = 125
        Me.ComClipY2.Text = "DL"
        Me.ToolTip1.SetToolTip(Me.ComClipY2, "下辺を１Pixel上げ下げ")
        Me.ComClipY2.UseVisualStyleBackColor = False
        '
        'ComClipX2
        '
        Me.ComClipX2.BackColor = System.Drawing.SystemColors.Control
        Me.ComClipX2.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComClipX2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComClipX2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComClipX2.Location = New System.Drawing.Point(207, 220)
        Me.ComClipX2.Name = "ComClipX2"
        Me.ComClipX2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComClipX2.Size = New System.Drawing.Size(26, 20)
        Me.ComClipX2.TabIndex = 124
        Me.ComClipX2.Text = "RL"
        Me.ToolTip1.SetToolTip(Me.ComClipX2, "右辺を１Pixel拡縮")
        Me.ComClipX2.UseVisualStyleBackColor = False
        '
        'ComClipY1
        '
        Me.ComClipY1.BackColor = System.Drawing.SystemColors.Control
        Me.ComClipY1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComClipY1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComClipY1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComClipY1.Location = New System.Drawing.Point(235, 220)
        Me.ComClipY1.Name = "ComClipY1"
        Me.ComClipY1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComClipY1.Size = New System.Drawing.Size(26, 20)
        Me.ComClipY1.TabIndex = 129
        Me.ComClipY1.Text = "UL"
        Me.ToolTip1.SetToolTip(Me.ComClipY1, "上辺を１Pixel上げ下げ")
        Me.ComClipY1.UseVisualStyleBackColor = False
        '
        'ComClipX1
        '
        Me.ComClipX1.BackColor = System.Drawing.SystemColors.Control
        Me.ComClipX1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComClipX1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComClipX1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComClipX1.Location = New System.Drawing.Point(181, 220)
        Me.ComClipX1.Name = "ComClipX1"
        Me.ComClipX1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComClipX1.Size = New System.Drawing.Size(26, 20)
        Me.ComClipX1.TabIndex = 128
        Me.ComClipX1.Text = "LL"
        Me.ToolTip1.SetToolTip(Me.ComClipX1, "左辺を１Pixel拡縮")
        Me.ComClipX1.UseVisualStyleBackColor = False
        '
        'ComCClsP1
        '
        Me.ComCClsP1.BackColor = System.Drawing.SystemColors.Control
        Me.ComCClsP1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComCClsP1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComCClsP1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComCClsP1.Location = New System.Drawing.Point(10, 151)
        Me.ComCClsP1.Name = "ComCClsP1"
        Me.ComCClsP1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComCClsP1.Size = New System.Drawing.Size(56, 18)
        Me.ComCClsP1.TabIndex = 122
        Me.ComCClsP1.Text = "pict1.clr"
        Me.ToolTip1.SetToolTip(Me.ComCClsP1, "上図の線をクリア")
        Me.ComCClsP1.UseVisualStyleBackColor = False
        '
        'ComAGoTrans
        '
        Me.ComAGoTrans.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ComAGoTrans.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComAGoTrans.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComAGoTrans.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComAGoTrans.Location = New System.Drawing.Point(5, 176)
        Me.ComAGoTrans.Name = "ComAGoTrans"
        Me.ComAGoTrans.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComAGoTrans.Size = New System.Drawing.Size(66, 20)
        Me.ComAGoTrans.TabIndex = 120
        Me.ComAGoTrans.Text = "変形実行"
        Me.ToolTip1.SetToolTip(Me.ComAGoTrans, "回転/AFin実行")
        Me.ComAGoTrans.UseVisualStyleBackColor = False
        '
        'ComClipGo
        '
        Me.ComClipGo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ComClipGo.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComClipGo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComClipGo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComClipGo.Location = New System.Drawing.Point(5, 220)
        Me.ComClipGo.Name = "ComClipGo"
        Me.ComClipGo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComClipGo.Size = New System.Drawing.Size(66, 20)
        Me.ComClipGo.TabIndex = 113
        Me.ComClipGo.Text = "ｸﾘｯﾌﾟ実行"
        Me.ToolTip1.SetToolTip(Me.ComClipGo, "切り出し実行")
        Me.ComClipGo.UseVisualStyleBackColor = False
        '
        'ComBaseAfin
        '
        Me.ComBaseAfin.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ComBaseAfin.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComBaseAfin.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComBaseAfin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComBaseAfin.Location = New System.Drawing.Point(190, 176)
        Me.ComBaseAfin.Name = "ComBaseAfin"
        Me.ComBaseAfin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComBaseAfin.Size = New System.Drawing.Size(71, 20)
        Me.ComBaseAfin.TabIndex = 112
        Me.ComBaseAfin.Text = "Afin基準点"
        Me.ToolTip1.SetToolTip(Me.ComBaseAfin, "シフトあおりに相当")
        Me.ComBaseAfin.UseVisualStyleBackColor = False
        '
        'ComARot
        '
        Me.ComARot.BackColor = System.Drawing.SystemColors.Control
        Me.ComARot.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComARot.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComARot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComARot.Location = New System.Drawing.Point(75, 176)
        Me.ComARot.Name = "ComARot"
        Me.ComARot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComARot.Size = New System.Drawing.Size(41, 20)
        Me.ComARot.TabIndex = 111
        Me.ComARot.Text = "回転"
        Me.ToolTip1.SetToolTip(Me.ComARot, "画像の回転（15度まで）を設定")
        Me.ComARot.UseVisualStyleBackColor = False
        '
        'ComClip
        '
        Me.ComClip.BackColor = System.Drawing.SystemColors.Control
        Me.ComClip.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComClip.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComClip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComClip.Location = New System.Drawing.Point(75, 220)
        Me.ComClip.Name = "ComClip"
        Me.ComClip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComClip.Size = New System.Drawing.Size(66, 20)
        Me.ComClip.TabIndex = 110
        Me.ComClip.Text = "ｸﾘｯﾌﾟ位置"
        Me.ToolTip1.SetToolTip(Me.ComClip, "画像の切り出し準備")
        Me.ComClip.UseVisualStyleBackColor = False
        '
        'ComWaiCurv
        '
        Me.ComWaiCurv.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ComWaiCurv.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComWaiCurv.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComWaiCurv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComWaiCurv.Location = New System.Drawing.Point(190, 151)
        Me.ComWaiCurv.Name = "ComWaiCurv"
        Me.ComWaiCurv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComWaiCurv.Size = New System.Drawing.Size(71, 20)
        Me.ComWaiCurv.TabIndex = 106
        Me.ComWaiCurv.Text = "歪曲ｶｰﾌﾞ"
        Me.ToolTip1.SetToolTip(Me.ComWaiCurv, "任意ｶｰﾌﾞによる歪曲の定義")
        Me.ComWaiCurv.UseVisualStyleBackColor = False
        '
        'ComWaiGrph
        '
        Me.ComWaiGrph.BackColor = System.Drawing.SystemColors.Control
        Me.ComWaiGrph.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComWaiGrph.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComWaiGrph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComWaiGrph.Location = New System.Drawing.Point(5, 130)
        Me.ComWaiGrph.Name = "ComWaiGrph"
        Me.ComWaiGrph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComWaiGrph.Size = New System.Drawing.Size(66, 20)
        Me.ComWaiGrph.TabIndex = 103
        Me.ComWaiGrph.Text = "歪 グラフ"
        Me.ToolTip1.SetToolTip(Me.ComWaiGrph, "数式による歪曲定義")
        Me.ComWaiGrph.UseVisualStyleBackColor = False
        '
        'ComSgose1
        '
        Me.ComSgose1.BackColor = System.Drawing.SystemColors.Control
        Me.ComSgose1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComSgose1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComSgose1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComSgose1.Location = New System.Drawing.Point(137, 5)
        Me.ComSgose1.Name = "ComSgose1"
        Me.ComSgose1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComSgose1.Size = New System.Drawing.Size(40, 20)
        Me.ComSgose1.TabIndex = 93
        Me.ComSgose1.Text = "合成"
        Me.ToolTip1.SetToolTip(Me.ComSgose1, "２画像の輝度数値の平均")
        Me.ComSgose1.UseVisualStyleBackColor = False
        '
        'ComRead2
        '
        Me.ComRead2.BackColor = System.Drawing.SystemColors.Control
        Me.ComRead2.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComRead2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComRead2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComRead2.Location = New System.Drawing.Point(75, 5)
        Me.ComRead2.Name = "ComRead2"
        Me.ComRead2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComRead2.Size = New System.Drawing.Size(60, 20)
        Me.ComRead2.TabIndex = 92
        Me.ComRead2.Text = "参）読込"
        Me.ToolTip1.SetToolTip(Me.ComRead2, "上図へのみ画像読み込み")
        Me.ComRead2.UseVisualStyleBackColor = False
        '
        'ComSaid
        '
        Me.ComSaid.BackColor = System.Drawing.SystemColors.Control
        Me.ComSaid.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComSaid.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComSaid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComSaid.Location = New System.Drawing.Point(5, 85)
        Me.ComSaid.Name = "ComSaid"
        Me.ComSaid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComSaid.Size = New System.Drawing.Size(66, 20)
        Me.ComSaid.TabIndex = 85
        Me.ComSaid.Text = "色差強調"
        Me.ToolTip1.SetToolTip(Me.ComSaid, "彩度変更に相当、1.0以下は彩度落とす")
        Me.ComSaid.UseVisualStyleBackColor = False
        '
        'ComBkColr
        '
        Me.ComBkColr.BackColor = System.Drawing.SystemColors.Control
        Me.ComBkColr.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComBkColr.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComBkColr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComBkColr.Location = New System.Drawing.Point(205, 10)
        Me.ComBkColr.Name = "ComBkColr"
        Me.ComBkColr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComBkColr.Size = New System.Drawing.Size(45, 18)
        Me.ComBkColr.TabIndex = 78
        Me.ComBkColr.Text = "bkColr"
        Me.ToolTip1.SetToolTip(Me.ComBkColr, "Windowの背景色を変更")
        Me.ComBkColr.UseVisualStyleBackColor = False
        '
        'ComNormal
        '
        Me.ComNormal.BackColor = System.Drawing.SystemColors.Control
        Me.ComNormal.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComNormal.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComNormal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComNormal.Location = New System.Drawing.Point(201, 514)
        Me.ComNormal.Name = "ComNormal"
        Me.ComNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComNormal.Size = New System.Drawing.Size(60, 20)
        Me.ComNormal.TabIndex = 151
        Me.ComNormal.Text = "normalize"
        Me.ToolTip1.SetToolTip(Me.ComNormal, "微小ぼかし処理で諧調の平準化")
        Me.ComNormal.UseVisualStyleBackColor = False
        '
        'Check2
        '
        Me.Check2.BackColor = System.Drawing.Color.Silver
        Me.Check2.Checked = True
        Me.Check2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check2.Location = New System.Drawing.Point(167, 516)
        Me.Check2.Name = "Check2"
        Me.Check2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check2.Size = New System.Drawing.Size(35, 16)
        Me.Check2.TabIndex = 152
        Me.Check2.Text = "埋"
        Me.ToolTip1.SetToolTip(Me.Check2, "特異点の箇所を埋めるだけの時")
        Me.Check2.UseVisualStyleBackColor = False
        '
        'Check1
        '
        Me.Check1.AutoSize = True
        Me.Check1.BackColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.Location = New System.Drawing.Point(73, 450)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(66, 16)
        Me.Check1.TabIndex = 148
        Me.Check1.Text = "(to)使用"
        Me.ToolTip1.SetToolTip(Me.Check1, "平均化後のRGBレンジ数値使うか")
        Me.Check1.UseVisualStyleBackColor = False
        '
        'ComSharp4
        '
        Me.ComSharp4.BackColor = System.Drawing.SystemColors.Control
        Me.ComSharp4.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComSharp4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComSharp4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComSharp4.Location = New System.Drawing.Point(195, 625)
        Me.ComSharp4.Name = "ComSharp4"
        Me.ComSharp4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComSharp4.Size = New System.Drawing.Size(66, 20)
        Me.ComSharp4.TabIndex = 64
        Me.ComSharp4.Text = "ｼｬｰﾌﾟ4"
        Me.ToolTip1.SetToolTip(Me.ComSharp4, "4方向のみでｼｬｰﾌﾟ化")
        Me.ComSharp4.UseVisualStyleBackColor = False
        '
        'ComSaveImg
        '
        Me.ComSaveImg.BackColor = System.Drawing.SystemColors.Control
        Me.ComSaveImg.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComSaveImg.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComSaveImg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComSaveImg.Location = New System.Drawing.Point(200, 3)
        Me.ComSaveImg.Name = "ComSaveImg"
        Me.ComSaveImg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComSaveImg.Size = New System.Drawing.Size(62, 20)
        Me.ComSaveImg.TabIndex = 36
        Me.ComSaveImg.Text = "画像保存"
        Me.ToolTip1.SetToolTip(Me.ComSaveImg, "bmp/tif/jpgとして保存")
        Me.ComSaveImg.UseVisualStyleBackColor = False
        '
        'ComUndo
        '
        Me.ComUndo.BackColor = System.Drawing.SystemColors.Control
        Me.ComUndo.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComUndo.Enabled = False
        Me.ComUndo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComUndo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComUndo.Location = New System.Drawing.Point(137, 3)
        Me.ComUndo.Name = "ComUndo"
        Me.ComUndo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComUndo.Size = New System.Drawing.Size(62, 20)
        Me.ComUndo.TabIndex = 3
        Me.ComUndo.Text = "一段戻す"
        Me.ToolTip1.SetToolTip(Me.ComUndo, "直前の処理前状態に戻す")
        Me.ComUndo.UseVisualStyleBackColor = False
        '
        'ComHeikin
        '
        Me.ComHeikin.BackColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ComHeikin.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComHeikin.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComHeikin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComHeikin.Location = New System.Drawing.Point(5, 448)
        Me.ComHeikin.Name = "ComHeikin"
        Me.ComHeikin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComHeikin.Size = New System.Drawing.Size(66, 20)
        Me.ComHeikin.TabIndex = 16
        Me.ComHeikin.Text = "色 平均化"
        Me.ToolTip1.SetToolTip(Me.ComHeikin, "RGB各色を右の数値ﾚﾍﾞﾙで平均化する")
        Me.ComHeikin.UseVisualStyleBackColor = False
        '
        'ButtPcReDrw
        '
        Me.ButtPcReDrw.BackColor = System.Drawing.SystemColors.Control
        Me.ButtPcReDrw.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtPcReDrw.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtPcReDrw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtPcReDrw.Location = New System.Drawing.Point(175, 368)
        Me.ButtPcReDrw.Name = "ButtPcReDrw"
        Me.ButtPcReDrw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtPcReDrw.Size = New System.Drawing.Size(51, 19)
        Me.ButtPcReDrw.TabIndex = 168
        Me.ButtPcReDrw.Text = "re.paint"
        Me.ToolTip1.SetToolTip(Me.ButtPcReDrw, "ﾋﾟｸﾁｬ上の情報をRePaint")
        Me.ButtPcReDrw.UseVisualStyleBackColor = False
        '
        'Check4
        '
        Me.Check4.BackColor = System.Drawing.Color.Silver
        Me.Check4.Checked = True
        Me.Check4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check4.Location = New System.Drawing.Point(68, 83)
        Me.Check4.Name = "Check4"
        Me.Check4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check4.Size = New System.Drawing.Size(48, 17)
        Me.Check4.TabIndex = 159
        Me.Check4.Text = "auto"
        Me.ToolTip1.SetToolTip(Me.Check4, "自動で縮表示するか？")
        Me.Check4.UseVisualStyleBackColor = False
        '
        'ComCClsP2
        '
        Me.ComCClsP2.BackColor = System.Drawing.SystemColors.Control
        Me.ComCClsP2.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComCClsP2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComCClsP2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComCClsP2.Location = New System.Drawing.Point(10, 256)
        Me.ComCClsP2.Name = "ComCClsP2"
        Me.ComCClsP2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComCClsP2.Size = New System.Drawing.Size(56, 18)
        Me.ComCClsP2.TabIndex = 178
        Me.ComCClsP2.Text = "pict2.clr"
        Me.ToolTip1.SetToolTip(Me.ComCClsP2, "下図の線をクリア")
        Me.ComCClsP2.UseVisualStyleBackColor = False
        '
        'ComSLide
        '
        Me.ComSLide.BackColor = System.Drawing.SystemColors.Control
        Me.ComSLide.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComSLide.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComSLide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComSLide.Location = New System.Drawing.Point(5, 30)
        Me.ComSLide.Name = "ComSLide"
        Me.ComSLide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComSLide.Size = New System.Drawing.Size(66, 20)
        Me.ComSLide.TabIndex = 74
        Me.ComSLide.Text = "傾斜濃度"
        Me.ToolTip1.SetToolTip(Me.ComSLide, "範囲をなだらかに輝度変える")
        Me.ComSLide.UseVisualStyleBackColor = False
        '
        'Label40a
        '
        Me.Label40a.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.Label40a.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40a.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label40a.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40a.Location = New System.Drawing.Point(69, 154)
        Me.Label40a.Name = "Label40a"
        Me.Label40a.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40a.Size = New System.Drawing.Size(53, 12)
        Me.Label40a.TabIndex = 107
        Me.Label40a.Text = "mix閾値="
        Me.ToolTip1.SetToolTip(Me.Label40a, "歪曲の時0.25ぐらい、回転の時0.1ぐらい目安")
        '
        'ComTonCurv2
        '
        Me.ComTonCurv2.BackColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ComTonCurv2.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComTonCurv2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComTonCurv2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComTonCurv2.Location = New System.Drawing.Point(75, 579)
        Me.ComTonCurv2.Name = "ComTonCurv2"
        Me.ComTonCurv2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComTonCurv2.Size = New System.Drawing.Size(51, 20)
        Me.ComTonCurv2.TabIndex = 91
        Me.ComTonCurv2.Text = "t_Curv2"
        Me.ToolTip1.SetToolTip(Me.ComTonCurv2, "前に決めたToneCurveで補正")
        Me.ComTonCurv2.UseVisualStyleBackColor = False
        '
        'ComKaicho
        '
        Me.ComKaicho.BackColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ComKaicho.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComKaicho.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComKaicho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComKaicho.Location = New System.Drawing.Point(5, 556)
        Me.ComKaicho.Name = "ComKaicho"
        Me.ComKaicho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComKaicho.Size = New System.Drawing.Size(66, 20)
        Me.ComKaicho.TabIndex = 26
        Me.ComKaicho.Text = "明暗補正"
        Me.ToolTip1.SetToolTip(Me.ComKaicho, "傾斜と±数値で輝度変更")
        Me.ComKaicho.UseVisualStyleBackColor = False
        '
        'ComHstDai1
        '
        Me.ComHstDai1.BackColor = System.Drawing.SystemColors.Control
        Me.ComHstDai1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComHstDai1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComHstDai1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComHstDai1.Location = New System.Drawing.Point(90, 427)
        Me.ComHstDai1.Name = "ComHstDai1"
        Me.ComHstDai1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComHstDai1.Size = New System.Drawing.Size(21, 20)
        Me.ComHstDai1.TabIndex = 19
        Me.ComHstDai1.Text = "－"
        Me.ToolTip1.SetToolTip(Me.ComHstDai1, "ヒストグラム縮小")
        Me.ComHstDai1.UseVisualStyleBackColor = False
        '
        'ComHstDai0
        '
        Me.ComHstDai0.BackColor = System.Drawing.SystemColors.Control
        Me.ComHstDai0.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComHstDai0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComHstDai0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComHstDai0.Location = New System.Drawing.Point(70, 427)
        Me.ComHstDai0.Name = "ComHstDai0"
        Me.ComHstDai0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComHstDai0.Size = New System.Drawing.Size(21, 20)
        Me.ComHstDai0.TabIndex = 18
        Me.ComHstDai0.Text = "＋"
        Me.ToolTip1.SetToolTip(Me.ComHstDai0, "ヒストグラム拡大")
        Me.ComHstDai0.UseVisualStyleBackColor = False
        '
        'ComP3Cls
        '
        Me.ComP3Cls.BackColor = System.Drawing.SystemColors.Control
        Me.ComP3Cls.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComP3Cls.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComP3Cls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComP3Cls.Location = New System.Drawing.Point(226, 368)
        Me.ComP3Cls.Name = "ComP3Cls"
        Me.ComP3Cls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComP3Cls.Size = New System.Drawing.Size(38, 19)
        Me.ComP3Cls.TabIndex = 13
        Me.ComP3Cls.Text = "clear"
        Me.ToolTip1.SetToolTip(Me.ComP3Cls, "情報表示PictureBoxクリア")
        Me.ComP3Cls.UseVisualStyleBackColor = False
        '
        'ButtP1up
        '
        Me.ButtP1up.BackColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ButtP1up.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtP1up.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtP1up.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtP1up.Location = New System.Drawing.Point(187, 688)
        Me.ButtP1up.Name = "ButtP1up"
        Me.ButtP1up.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtP1up.Size = New System.Drawing.Size(39, 18)
        Me.ButtP1up.TabIndex = 178
        Me.ButtP1up.Text = "p1up"
        Me.ToolTip1.SetToolTip(Me.ButtP1up, "ﾋﾟｸﾁｬ１を上面へ")
        Me.ButtP1up.UseVisualStyleBackColor = False
        '
        'ButtP2up
        '
        Me.ButtP2up.BackColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ButtP2up.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtP2up.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtP2up.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtP2up.Location = New System.Drawing.Point(225, 688)
        Me.ButtP2up.Name = "ButtP2up"
        Me.ButtP2up.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtP2up.Size = New System.Drawing.Size(39, 18)
        Me.ButtP2up.TabIndex = 179
        Me.ButtP2up.Text = "p2up"
        Me.ToolTip1.SetToolTip(Me.ButtP2up, "ﾋﾟｸﾁｬ２を上面へ")
        Me.ButtP2up.UseVisualStyleBackColor = False
        '
        'ButtLvlSlid
        '
        Me.ButtLvlSlid.BackColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ButtLvlSlid.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtLvlSlid.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtLvlSlid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtLvlSlid.Location = New System.Drawing.Point(5, 468)
        Me.ButtLvlSlid.Name = "ButtLvlSlid"
        Me.ButtLvlSlid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtLvlSlid.Size = New System.Drawing.Size(66, 20)
        Me.ButtLvlSlid.TabIndex = 181
        Me.ButtLvlSlid.Text = "RGB Levl"
        Me.ToolTip1.SetToolTip(Me.ButtLvlSlid, "別Formでﾚﾍﾞﾙ補正")
        Me.ButtLvlSlid.UseVisualStyleBackColor = False
        '
        'ComTonCurv
        '
        Me.ComTonCurv.BackColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ComTonCurv.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComTonCurv.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComTonCurv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComTonCurv.Location = New System.Drawing.Point(5, 579)
        Me.ComTonCurv.Name = "ComTonCurv"
        Me.ComTonCurv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComTonCurv.Size = New System.Drawing.Size(66, 20)
        Me.ComTonCurv.TabIndex = 90
        Me.ComTonCurv.Text = "tone Curv"
        Me.ToolTip1.SetToolTip(Me.ComTonCurv, "別Formでﾄｰﾝｶｰﾌﾞ補正")
        Me.ComTonCurv.UseVisualStyleBackColor = False
        '
        'TextHei
        '
        Me.TextHei.AcceptsReturn = True
        Me.TextHei.BackColor = System.Drawing.SystemColors.Window
        Me.TextHei.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextHei.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextHei.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextHei.Location = New System.Drawing.Point(116, 516)
        Me.TextHei.MaxLength = 0
        Me.TextHei.Name = "TextHei"
        Me.TextHei.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextHei.Size = New System.Drawing.Size(26, 19)
        Me.TextHei.TabIndex = 37
        Me.TextHei.Text = "TextHei"
        Me.ToolTip1.SetToolTip(Me.TextHei, "= -2,-1,0,1,2")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(70, 519)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(47, 12)
        Me.Label9.TabIndex = 52
        Me.Label9.Text = "γ指標="
        Me.ToolTip1.SetToolTip(Me.Label9, "= -2,-1,0,1,2")
        '
        'ButtLimit
        '
        Me.ButtLimit.BackColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ButtLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtLimit.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtLimit.Location = New System.Drawing.Point(5, 488)
        Me.ButtLimit.Name = "ButtLimit"
        Me.ButtLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtLimit.Size = New System.Drawing.Size(66, 20)
        Me.ButtLimit.TabIndex = 184
        Me.ButtLimit.Text = "ﾘﾐｯﾀｰ"
        Me.ToolTip1.SetToolTip(Me.ButtLimit, "RGB輝度をﾚﾍﾞﾙ補正後数値で切る")
        Me.ButtLimit.UseVisualStyleBackColor = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(156, 133)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(35, 12)
        Me.Label36.TabIndex = 101
        Me.Label36.Text = "乗数="
        Me.ToolTip1.SetToolTip(Me.Label36, "ｶｰﾌﾞの曲がり具合を変える")
        '
        'TextSyuk
        '
        Me.TextSyuk.AcceptsReturn = True
        Me.TextSyuk.BackColor = System.Drawing.SystemColors.Window
        Me.TextSyuk.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextSyuk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextSyuk.Location = New System.Drawing.Point(75, 605)
        Me.TextSyuk.MaxLength = 0
        Me.TextSyuk.Name = "TextSyuk"
        Me.TextSyuk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextSyuk.Size = New System.Drawing.Size(40, 19)
        Me.TextSyuk.TabIndex = 167
        Me.ToolTip1.SetToolTip(Me.TextSyuk, "ｽｹｰﾙ重視の場合：実数値も可")
        '
        'ButtDelFil
        '
        Me.ButtDelFil.BackColor = System.Drawing.SystemColors.Control
        Me.ButtDelFil.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtDelFil.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtDelFil.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtDelFil.Location = New System.Drawing.Point(235, 44)
        Me.ButtDelFil.Name = "ButtDelFil"
        Me.ButtDelFil.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtDelFil.Size = New System.Drawing.Size(29, 19)
        Me.ButtDelFil.TabIndex = 185
        Me.ButtDelFil.Text = "del"
        Me.ToolTip1.SetToolTip(Me.ButtDelFil, "ImageﾌｧｲﾙをDelete")
        Me.ButtDelFil.UseVisualStyleBackColor = False
        '
        'ButtRefDrw
        '
        Me.ButtRefDrw.BackColor = System.Drawing.SystemColors.Control
        Me.ButtRefDrw.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtRefDrw.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtRefDrw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtRefDrw.Location = New System.Drawing.Point(2, 42)
        Me.ButtRefDrw.Name = "ButtRefDrw"
        Me.ButtRefDrw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtRefDrw.Size = New System.Drawing.Size(38, 20)
        Me.ButtRefDrw.TabIndex = 186
        Me.ButtRefDrw.Text = "参照"
        Me.ToolTip1.SetToolTip(Me.ButtRefDrw, "参照読込して小さく表示")
        Me.ButtRefDrw.UseVisualStyleBackColor = False
        '
        'TextWmix
        '
        Me.TextWmix.AcceptsReturn = True
        Me.TextWmix.BackColor = System.Drawing.SystemColors.Window
        Me.TextWmix.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextWmix.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextWmix.Location = New System.Drawing.Point(120, 151)
        Me.TextWmix.MaxLength = 0
        Me.TextWmix.Name = "TextWmix"
        Me.TextWmix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextWmix.Size = New System.Drawing.Size(37, 20)
        Me.TextWmix.TabIndex = 108
        Me.TextWmix.Text = "0.25"
        Me.ToolTip1.SetToolTip(Me.TextWmix, "または 0.125")
        '
        'CheckHst1
        '
        Me.CheckHst1.AutoSize = True
        Me.CheckHst1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckHst1.Location = New System.Drawing.Point(115, 429)
        Me.CheckHst1.Name = "CheckHst1"
        Me.CheckHst1.Size = New System.Drawing.Size(48, 16)
        Me.CheckHst1.TabIndex = 187
        Me.CheckHst1.Text = "転記"
        Me.ToolTip1.SetToolTip(Me.CheckHst1, "ﾋｽﾄｸﾞﾗﾑ範囲数値をTextBoxへ転記するか")
        Me.CheckHst1.UseVisualStyleBackColor = True
        '
        'TextSyuk2
        '
        Me.TextSyuk2.AcceptsReturn = True
        Me.TextSyuk2.BackColor = System.Drawing.SystemColors.Window
        Me.TextSyuk2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextSyuk2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextSyuk2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextSyuk2.Location = New System.Drawing.Point(132, 608)
        Me.TextSyuk2.MaxLength = 0
        Me.TextSyuk2.Name = "TextSyuk2"
        Me.TextSyuk2.ReadOnly = True
        Me.TextSyuk2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextSyuk2.Size = New System.Drawing.Size(35, 12)
        Me.TextSyuk2.TabIndex = 188
        Me.ToolTip1.SetToolTip(Me.TextSyuk2, "ｽｹｰﾙ重視の場合：実数値も可")
        '
        'TextHyoj
        '
        Me.TextHyoj.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextHyoj.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextHyoj.Location = New System.Drawing.Point(45, 63)
        Me.TextHyoj.Name = "TextHyoj"
        Me.TextHyoj.ReadOnly = True
        Me.TextHyoj.Size = New System.Drawing.Size(39, 19)
        Me.TextHyoj.TabIndex = 173
        Me.TextHyoj.Text = "1/1"
        Me.ToolTip1.SetToolTip(Me.TextHyoj, "表示のみ小さく、画像縮小でない")
        '
        'Label2b
        '
        Me.Label2b.AutoSize = True
        Me.Label2b.BackColor = System.Drawing.Color.Transparent
        Me.Label2b.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2b.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2b.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2b.Location = New System.Drawing.Point(4, 76)
        Me.Label2b.Name = "Label2b"
        Me.Label2b.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2b.Size = New System.Drawing.Size(41, 12)
        Me.Label2b.TabIndex = 177
        Me.Label2b.Text = "(縮率)"
        Me.ToolTip1.SetToolTip(Me.Label2b, "表示のみ小さく、画像縮小でない")
        '
        'Label2a
        '
        Me.Label2a.AutoSize = True
        Me.Label2a.BackColor = System.Drawing.Color.Transparent
        Me.Label2a.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2a.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2a.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2a.Location = New System.Drawing.Point(10, 64)
        Me.Label2a.Name = "Label2a"
        Me.Label2a.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2a.Size = New System.Drawing.Size(29, 12)
        Me.Label2a.TabIndex = 176
        Me.Label2a.Text = "表示"
        Me.ToolTip1.SetToolTip(Me.Label2a, "表示のみ小さく、画像縮小でない")
        '
        'ButtTeiSyk
        '
        Me.ButtTeiSyk.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ButtTeiSyk.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtTeiSyk.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtTeiSyk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtTeiSyk.Location = New System.Drawing.Point(5, 5)
        Me.ButtTeiSyk.Name = "ButtTeiSyk"
        Me.ButtTeiSyk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtTeiSyk.Size = New System.Drawing.Size(65, 20)
        Me.ButtTeiSyk.TabIndex = 192
        Me.ButtTeiSyk.Text = "簡易縮小"
        Me.ToolTip1.SetToolTip(Me.ButtTeiSyk, "画像を定率で簡易縮小")
        Me.ButtTeiSyk.UseVisualStyleBackColor = False
        '
        'ButtAfxn
        '
        Me.ButtAfxn.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ButtAfxn.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtAfxn.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtAfxn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtAfxn.Location = New System.Drawing.Point(223, 198)
        Me.ButtAfxn.Name = "ButtAfxn"
        Me.ButtAfxn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtAfxn.Size = New System.Drawing.Size(38, 18)
        Me.ButtAfxn.TabIndex = 194
        Me.ButtAfxn.Text = "Af*n"
        Me.ToolTip1.SetToolTip(Me.ButtAfxn, "あおり基準座標をN倍")
        Me.ButtAfxn.UseVisualStyleBackColor = False
        '
        'Check5
        '
        Me.Check5.AutoSize = True
        Me.Check5.Location = New System.Drawing.Point(180, 647)
        Me.Check5.Name = "Check5"
        Me.Check5.Size = New System.Drawing.Size(47, 16)
        Me.Check5.TabIndex = 193
        Me.Check5.Text = "2.pix"
        Me.ToolTip1.SetToolTip(Me.Check5, "unShpMskは距離2pix可：デジカメ元画像で100%ぐらい")
        Me.Check5.UseVisualStyleBackColor = True
        '
        'ComSharp
        '
        Me.ComSharp.BackColor = System.Drawing.SystemColors.Control
        Me.ComSharp.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComSharp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComSharp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComSharp.Location = New System.Drawing.Point(5, 625)
        Me.ComSharp.Name = "ComSharp"
        Me.ComSharp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComSharp.Size = New System.Drawing.Size(66, 20)
        Me.ComSharp.TabIndex = 10
        Me.ComSharp.Text = "ｼｬｰﾌﾟ"
        Me.ToolTip1.SetToolTip(Me.ComSharp, "-100か-50でぼかし")
        Me.ComSharp.UseVisualStyleBackColor = False
        '
        'ComUnShrp
        '
        Me.ComUnShrp.BackColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ComUnShrp.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComUnShrp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComUnShrp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComUnShrp.Location = New System.Drawing.Point(5, 645)
        Me.ComUnShrp.Name = "ComUnShrp"
        Me.ComUnShrp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComUnShrp.Size = New System.Drawing.Size(66, 20)
        Me.ComUnShrp.TabIndex = 12
        Me.ComUnShrp.Text = "uShpﾏｽｸ"
        Me.ToolTip1.SetToolTip(Me.ComUnShrp, "シャープより効果弱い")
        Me.ComUnShrp.UseVisualStyleBackColor = False
        '
        'CheckLvl
        '
        Me.CheckLvl.AutoSize = True
        Me.CheckLvl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.CheckLvl.Location = New System.Drawing.Point(205, 263)
        Me.CheckLvl.Name = "CheckLvl"
        Me.CheckLvl.Size = New System.Drawing.Size(60, 17)
        Me.CheckLvl.TabIndex = 196
        Me.CheckLvl.Text = "lvl.av2"
        Me.ToolTip1.SetToolTip(Me.CheckLvl, "特殊な平均化するか")
        Me.CheckLvl.UseVisualStyleBackColor = True
        '
        'TextScurv
        '
        Me.TextScurv.AcceptsReturn = True
        Me.TextScurv.BackColor = System.Drawing.SystemColors.Window
        Me.TextScurv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextScurv.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextScurv.Location = New System.Drawing.Point(740, 130)
        Me.TextScurv.MaxLength = 0
        Me.TextScurv.Name = "TextScurv"
        Me.TextScurv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextScurv.Size = New System.Drawing.Size(36, 20)
        Me.TextScurv.TabIndex = 154
        Me.TextScurv.Text = "1.0"
        Me.TextScurv.Visible = False
        '
        'TextScurG
        '
        Me.TextScurG.AcceptsReturn = True
        Me.TextScurG.BackColor = System.Drawing.SystemColors.Window
        Me.TextScurG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextScurG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextScurG.Location = New System.Drawing.Point(775, 130)
        Me.TextScurG.MaxLength = 0
        Me.TextScurG.Name = "TextScurG"
        Me.TextScurG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextScurG.Size = New System.Drawing.Size(33, 20)
        Me.TextScurG.TabIndex = 153
        Me.TextScurG.Text = "1.0"
        Me.TextScurG.Visible = False
        '
        'PictCom2
        '
        Me.PictCom2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.PictCom2.Controls.Add(Me.CheckLvl)
        Me.PictCom2.Controls.Add(Me.ComWaiCurv)
        Me.PictCom2.Controls.Add(Me.ButtAfxn)
        Me.PictCom2.Controls.Add(Me.ComBaseClr)
        Me.PictCom2.Controls.Add(Me.ButtTeiSyk)
        Me.PictCom2.Controls.Add(Me.LabXpcom2)
        Me.PictCom2.Controls.Add(Me.ComCClsP2)
        Me.PictCom2.Controls.Add(Me.LabP2move)
        Me.PictCom2.Controls.Add(Me.ButtP2R)
        Me.PictCom2.Controls.Add(Me.ButtP2D)
        Me.PictCom2.Controls.Add(Me.ButtP2U)
        Me.PictCom2.Controls.Add(Me.ButtP2L)
        Me.PictCom2.Controls.Add(Me.ComClipOff)
        Me.PictCom2.Controls.Add(Me.ComAGoKdai)
        Me.PictCom2.Controls.Add(Me.TextKdai_0)
        Me.PictCom2.Controls.Add(Me.TextKdai_1)
        Me.PictCom2.Controls.Add(Me.ComClipY2)
        Me.PictCom2.Controls.Add(Me.ComClipX2)
        Me.PictCom2.Controls.Add(Me.ComClipY1)
        Me.PictCom2.Controls.Add(Me.ComClipX1)
        Me.PictCom2.Controls.Add(Me.ComCClsP1)
        Me.PictCom2.Controls.Add(Me.TextRot)
        Me.PictCom2.Controls.Add(Me.ComAGoTrans)
        Me.PictCom2.Controls.Add(Me.ComClipGo)
        Me.PictCom2.Controls.Add(Me.ComBaseAfin)
        Me.PictCom2.Controls.Add(Me.ComARot)
        Me.PictCom2.Controls.Add(Me.ComClip)
        Me.PictCom2.Controls.Add(Me.TextWmix)
        Me.PictCom2.Controls.Add(Me.CheckWai)
        Me.PictCom2.Controls.Add(Me.ComWaiGrph)
        Me.PictCom2.Controls.Add(Me.TextWaiBk)
        Me.PictCom2.Controls.Add(Me.TextWaiRt)
        Me.PictCom2.Controls.Add(Me.ComWaiInv)
        Me.PictCom2.Controls.Add(Me.ComSgose1)
        Me.PictCom2.Controls.Add(Me.ComRead2)
        Me.PictCom2.Controls.Add(Me.Txtsai2)
        Me.PictCom2.Controls.Add(Me.Txtsaid)
        Me.PictCom2.Controls.Add(Me.ComSaid)
        Me.PictCom2.Controls.Add(Me.ComBkColr)
        Me.PictCom2.Controls.Add(Me.TxtRGB2)
        Me.PictCom2.Controls.Add(Me.TxtRGB1)
        Me.PictCom2.Controls.Add(Me.TxtRGB0)
        Me.PictCom2.Controls.Add(Me.ComSLide)
        Me.PictCom2.Controls.Add(Me.TextSld0)
        Me.PictCom2.Controls.Add(Me.TextSld1)
        Me.PictCom2.Controls.Add(Me.TextSld2)
        Me.PictCom2.Controls.Add(Me.TextSld3)
        Me.PictCom2.Controls.Add(Me.TextSld4)
        Me.PictCom2.Controls.Add(Me.Label13)
        Me.PictCom2.Controls.Add(Me.Label8a)
        Me.PictCom2.Controls.Add(Me.Label8b)
        Me.PictCom2.Controls.Add(Me.LabClip)
        Me.PictCom2.Controls.Add(Me.Line12)
        Me.PictCom2.Controls.Add(Me.Label7)
        Me.PictCom2.Controls.Add(Me.Line10)
        Me.PictCom2.Controls.Add(Me.Label40b)
        Me.PictCom2.Controls.Add(Me.Label40a)
        Me.PictCom2.Controls.Add(Me.Label38)
        Me.PictCom2.Controls.Add(Me.Line9)
        Me.PictCom2.Controls.Add(Me.Label37)
        Me.PictCom2.Controls.Add(Me.Label36)
        Me.PictCom2.Controls.Add(Me.Label35)
        Me.PictCom2.Controls.Add(Me.Line4)
        Me.PictCom2.Controls.Add(Me.Label33)
        Me.PictCom2.Controls.Add(Me.Line1)
        Me.PictCom2.Controls.Add(Me.Label31)
        Me.PictCom2.Controls.Add(Me.Label29)
        Me.PictCom2.Controls.Add(Me.Label26b)
        Me.PictCom2.Controls.Add(Me.Label26a)
        Me.PictCom2.Controls.Add(Me.Label26c)
        Me.PictCom2.Controls.Add(Me.Label28)
        Me.PictCom2.Controls.Add(Me.Option2)
        Me.PictCom2.Controls.Add(Me.Option1)
        Me.PictCom2.Controls.Add(Me.Label30)
        Me.PictCom2.Controls.Add(Me.Label41)
        Me.PictCom2.Controls.Add(Me.Label3)
        Me.PictCom2.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictCom2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PictCom2.Location = New System.Drawing.Point(275, 410)
        Me.PictCom2.Name = "PictCom2"
        Me.PictCom2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictCom2.Size = New System.Drawing.Size(267, 288)
        Me.PictCom2.TabIndex = 68
        Me.PictCom2.TabStop = True
        Me.PictCom2.Visible = False
        '
        'ComBaseClr
        '
        Me.ComBaseClr.BackColor = System.Drawing.SystemColors.Control
        Me.ComBaseClr.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComBaseClr.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComBaseClr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComBaseClr.Location = New System.Drawing.Point(183, 198)
        Me.ComBaseClr.Name = "ComBaseClr"
        Me.ComBaseClr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComBaseClr.Size = New System.Drawing.Size(40, 18)
        Me.ComBaseClr.TabIndex = 126
        Me.ComBaseClr.Text = "Clear"
        Me.ComBaseClr.UseVisualStyleBackColor = False
        '
        'LabXpcom2
        '
        Me.LabXpcom2.AutoSize = True
        Me.LabXpcom2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabXpcom2.Location = New System.Drawing.Point(254, 1)
        Me.LabXpcom2.Name = "LabXpcom2"
        Me.LabXpcom2.Size = New System.Drawing.Size(12, 12)
        Me.LabXpcom2.TabIndex = 179
        Me.LabXpcom2.Text = "x"
        '
        'LabP2move
        '
        Me.LabP2move.AutoSize = True
        Me.LabP2move.BackColor = System.Drawing.Color.Transparent
        Me.LabP2move.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabP2move.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabP2move.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabP2move.Location = New System.Drawing.Point(100, 275)
        Me.LabP2move.Name = "LabP2move"
        Me.LabP2move.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabP2move.Size = New System.Drawing.Size(55, 12)
        Me.LabP2move.TabIndex = 177
        Me.LabP2move.Text = "Pict2移動"
        '
        'ButtP2R
        '
        Me.ButtP2R.BackColor = System.Drawing.SystemColors.Control
        Me.ButtP2R.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtP2R.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtP2R.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtP2R.Location = New System.Drawing.Point(150, 256)
        Me.ButtP2R.Name = "ButtP2R"
        Me.ButtP2R.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtP2R.Size = New System.Drawing.Size(25, 19)
        Me.ButtP2R.TabIndex = 176
        Me.ButtP2R.Text = "→"
        Me.ButtP2R.UseVisualStyleBackColor = False
        '
        'ButtP2D
        '
        Me.ButtP2D.BackColor = System.Drawing.SystemColors.Control
        Me.ButtP2D.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtP2D.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtP2D.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtP2D.Location = New System.Drawing.Point(125, 256)
        Me.ButtP2D.Name = "ButtP2D"
        Me.ButtP2D.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtP2D.Size = New System.Drawing.Size(25, 19)
        Me.ButtP2D.TabIndex = 175
        Me.ButtP2D.Text = "↓"
        Me.ButtP2D.UseVisualStyleBackColor = False
        '
        'ButtP2U
        '
        Me.ButtP2U.BackColor = System.Drawing.SystemColors.Control
        Me.ButtP2U.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtP2U.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtP2U.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtP2U.Location = New System.Drawing.Point(100, 256)
        Me.ButtP2U.Name = "ButtP2U"
        Me.ButtP2U.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtP2U.Size = New System.Drawing.Size(25, 19)
        Me.ButtP2U.TabIndex = 174
        Me.ButtP2U.Text = "↑"
        Me.ButtP2U.UseVisualStyleBackColor = False
        '
        'ButtP2L
        '
        Me.ButtP2L.BackColor = System.Drawing.SystemColors.Control
        Me.ButtP2L.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtP2L.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtP2L.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtP2L.Location = New System.Drawing.Point(75, 256)
        Me.ButtP2L.Name = "ButtP2L"
        Me.ButtP2L.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtP2L.Size = New System.Drawing.Size(25, 19)
        Me.ButtP2L.TabIndex = 173
        Me.ButtP2L.Text = "←"
        Me.ButtP2L.UseVisualStyleBackColor = False
        '
        'ComClipOff
        '
        Me.ComClipOff.BackColor = System.Drawing.SystemColors.Control
        Me.ComClipOff.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComClipOff.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComClipOff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComClipOff.Location = New System.Drawing.Point(140, 220)
        Me.ComClipOff.Name = "ComClipOff"
        Me.ComClipOff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComClipOff.Size = New System.Drawing.Size(38, 20)
        Me.ComClipOff.TabIndex = 138
        Me.ComClipOff.Text = "解除"
        Me.ComClipOff.UseVisualStyleBackColor = False
        '
        'ComAGoKdai
        '
        Me.ComAGoKdai.BackColor = System.Drawing.SystemColors.Control
        Me.ComAGoKdai.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComAGoKdai.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComAGoKdai.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComAGoKdai.Location = New System.Drawing.Point(5, 198)
        Me.ComAGoKdai.Name = "ComAGoKdai"
        Me.ComAGoKdai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComAGoKdai.Size = New System.Drawing.Size(35, 19)
        Me.ComAGoKdai.TabIndex = 137
        Me.ComAGoKdai.Text = "拡大"
        Me.ComAGoKdai.UseVisualStyleBackColor = False
        '
        'TextKdai_0
        '
        Me.TextKdai_0.AcceptsReturn = True
        Me.TextKdai_0.BackColor = System.Drawing.SystemColors.Window
        Me.TextKdai_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextKdai_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextKdai_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextKdai_0.Location = New System.Drawing.Point(75, 197)
        Me.TextKdai_0.MaxLength = 0
        Me.TextKdai_0.Name = "TextKdai_0"
        Me.TextKdai_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextKdai_0.Size = New System.Drawing.Size(41, 19)
        Me.TextKdai_0.TabIndex = 133
        Me.TextKdai_0.Text = "TextKdai"
        '
        'TextKdai_1
        '
        Me.TextKdai_1.AcceptsReturn = True
        Me.TextKdai_1.BackColor = System.Drawing.SystemColors.Window
        Me.TextKdai_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextKdai_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextKdai_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextKdai_1.Location = New System.Drawing.Point(135, 197)
        Me.TextKdai_1.MaxLength = 0
        Me.TextKdai_1.Name = "TextKdai_1"
        Me.TextKdai_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextKdai_1.Size = New System.Drawing.Size(41, 19)
        Me.TextKdai_1.TabIndex = 132
        Me.TextKdai_1.Text = "TextKdai"
        '
        'TextRot
        '
        Me.TextRot.AcceptsReturn = True
        Me.TextRot.BackColor = System.Drawing.SystemColors.Window
        Me.TextRot.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextRot.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextRot.Location = New System.Drawing.Point(149, 176)
        Me.TextRot.MaxLength = 0
        Me.TextRot.Name = "TextRot"
        Me.TextRot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextRot.Size = New System.Drawing.Size(38, 20)
        Me.TextRot.TabIndex = 121
        Me.TextRot.Text = " 0.0"
        '
        'CheckWai
        '
        Me.CheckWai.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.CheckWai.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckWai.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckWai.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckWai.Location = New System.Drawing.Point(185, 112)
        Me.CheckWai.Name = "CheckWai"
        Me.CheckWai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckWai.Size = New System.Drawing.Size(61, 16)
        Me.CheckWai.TabIndex = 104
        Me.CheckWai.Text = "変えず"
        Me.CheckWai.UseVisualStyleBackColor = False
        '
        'TextWaiBk
        '
        Me.TextWaiBk.AcceptsReturn = True
        Me.TextWaiBk.BackColor = System.Drawing.SystemColors.Window
        Me.TextWaiBk.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextWaiBk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextWaiBk.Location = New System.Drawing.Point(190, 130)
        Me.TextWaiBk.MaxLength = 0
        Me.TextWaiBk.Name = "TextWaiBk"
        Me.TextWaiBk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextWaiBk.Size = New System.Drawing.Size(36, 20)
        Me.TextWaiBk.TabIndex = 99
        Me.TextWaiBk.Text = "2.00"
        '
        'TextWaiRt
        '
        Me.TextWaiRt.AcceptsReturn = True
        Me.TextWaiRt.BackColor = System.Drawing.SystemColors.Window
        Me.TextWaiRt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextWaiRt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextWaiRt.Location = New System.Drawing.Point(95, 130)
        Me.TextWaiRt.MaxLength = 0
        Me.TextWaiRt.Name = "TextWaiRt"
        Me.TextWaiRt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextWaiRt.Size = New System.Drawing.Size(56, 20)
        Me.TextWaiRt.TabIndex = 98
        Me.TextWaiRt.Text = "-0.04"
        '
        'ComWaiInv
        '
        Me.ComWaiInv.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.ComWaiInv.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComWaiInv.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComWaiInv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComWaiInv.Location = New System.Drawing.Point(5, 110)
        Me.ComWaiInv.Name = "ComWaiInv"
        Me.ComWaiInv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComWaiInv.Size = New System.Drawing.Size(66, 20)
        Me.ComWaiInv.TabIndex = 97
        Me.ComWaiInv.Text = "歪曲補正"
        Me.ComWaiInv.UseVisualStyleBackColor = False
        '
        'Txtsai2
        '
        Me.Txtsai2.AcceptsReturn = True
        Me.Txtsai2.BackColor = System.Drawing.SystemColors.Window
        Me.Txtsai2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txtsai2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txtsai2.Location = New System.Drawing.Point(170, 85)
        Me.Txtsai2.MaxLength = 0
        Me.Txtsai2.Name = "Txtsai2"
        Me.Txtsai2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txtsai2.Size = New System.Drawing.Size(31, 20)
        Me.Txtsai2.TabIndex = 89
        Me.Txtsai2.Text = "1.0"
        '
        'Txtsaid
        '
        Me.Txtsaid.AcceptsReturn = True
        Me.Txtsaid.BackColor = System.Drawing.SystemColors.Window
        Me.Txtsaid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txtsaid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txtsaid.Location = New System.Drawing.Point(74, 85)
        Me.Txtsaid.MaxLength = 0
        Me.Txtsaid.Name = "Txtsaid"
        Me.Txtsaid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txtsaid.Size = New System.Drawing.Size(31, 20)
        Me.Txtsaid.TabIndex = 86
        Me.Txtsaid.Text = "1.0"
        '
        'TxtRGB2
        '
        Me.TxtRGB2.AcceptsReturn = True
        Me.TxtRGB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtRGB2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRGB2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRGB2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRGB2.Location = New System.Drawing.Point(231, 30)
        Me.TxtRGB2.MaxLength = 0
        Me.TxtRGB2.Name = "TxtRGB2"
        Me.TxtRGB2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRGB2.Size = New System.Drawing.Size(31, 19)
        Me.TxtRGB2.TabIndex = 77
        Me.TxtRGB2.Text = "0"
        '
        'TxtRGB1
        '
        Me.TxtRGB1.AcceptsReturn = True
        Me.TxtRGB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRGB1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRGB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRGB1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRGB1.Location = New System.Drawing.Point(197, 30)
        Me.TxtRGB1.MaxLength = 0
        Me.TxtRGB1.Name = "TxtRGB1"
        Me.TxtRGB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRGB1.Size = New System.Drawing.Size(31, 19)
        Me.TxtRGB1.TabIndex = 76
        Me.TxtRGB1.Text = "0"
        '
        'TxtRGB0
        '
        Me.TxtRGB0.AcceptsReturn = True
        Me.TxtRGB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRGB0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRGB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRGB0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRGB0.Location = New System.Drawing.Point(163, 30)
        Me.TxtRGB0.MaxLength = 0
        Me.TxtRGB0.Name = "TxtRGB0"
        Me.TxtRGB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRGB0.Size = New System.Drawing.Size(31, 19)
        Me.TxtRGB0.TabIndex = 75
        Me.TxtRGB0.Text = "0"
        '
        'TextSld0
        '
        Me.TextSld0.AcceptsReturn = True
        Me.TextSld0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TextSld0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextSld0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextSld0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextSld0.Location = New System.Drawing.Point(100, 30)
        Me.TextSld0.MaxLength = 0
        Me.TextSld0.Name = "TextSld0"
        Me.TextSld0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextSld0.Size = New System.Drawing.Size(31, 19)
        Me.TextSld0.TabIndex = 73
        Me.TextSld0.Text = "1.0"
        '
        'TextSld1
        '
        Me.TextSld1.AcceptsReturn = True
        Me.TextSld1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TextSld1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextSld1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextSld1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextSld1.Location = New System.Drawing.Point(66, 50)
        Me.TextSld1.MaxLength = 0
        Me.TextSld1.Name = "TextSld1"
        Me.TextSld1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextSld1.Size = New System.Drawing.Size(31, 19)
        Me.TextSld1.TabIndex = 72
        Me.TextSld1.Text = "0"
        '
        'TextSld2
        '
        Me.TextSld2.AcceptsReturn = True
        Me.TextSld2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TextSld2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextSld2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextSld2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextSld2.Location = New System.Drawing.Point(100, 50)
        Me.TextSld2.MaxLength = 0
        Me.TextSld2.Name = "TextSld2"
        Me.TextSld2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextSld2.Size = New System.Drawing.Size(31, 19)
        Me.TextSld2.TabIndex = 71
        Me.TextSld2.Text = "0"
        '
        'TextSld3
        '
        Me.TextSld3.AcceptsReturn = True
        Me.TextSld3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TextSld3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextSld3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextSld3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextSld3.Location = New System.Drawing.Point(197, 50)
        Me.TextSld3.MaxLength = 0
        Me.TextSld3.Name = "TextSld3"
        Me.TextSld3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextSld3.Size = New System.Drawing.Size(31, 19)
        Me.TextSld3.TabIndex = 70
        Me.TextSld3.Text = "0"
        '
        'TextSld4
        '
        Me.TextSld4.AcceptsReturn = True
        Me.TextSld4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TextSld4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextSld4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextSld4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextSld4.Location = New System.Drawing.Point(231, 50)
        Me.TextSld4.MaxLength = 0
        Me.TextSld4.Name = "TextSld4"
        Me.TextSld4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextSld4.Size = New System.Drawing.Size(31, 19)
        Me.TextSld4.TabIndex = 69
        Me.TextSld4.Text = "0"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(40, 201)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(17, 12)
        Me.Label13.TabIndex = 136
        Me.Label13.Text = "率"
        '
        'Label8a
        '
        Me.Label8a.AutoSize = True
        Me.Label8a.BackColor = System.Drawing.Color.Transparent
        Me.Label8a.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8a.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8a.Location = New System.Drawing.Point(56, 199)
        Me.Label8a.Name = "Label8a"
        Me.Label8a.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8a.Size = New System.Drawing.Size(22, 13)
        Me.Label8a.TabIndex = 135
        Me.Label8a.Text = "X="
        '
        'Label8b
        '
        Me.Label8b.AutoSize = True
        Me.Label8b.BackColor = System.Drawing.Color.Transparent
        Me.Label8b.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8b.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8b.Location = New System.Drawing.Point(116, 199)
        Me.Label8b.Name = "Label8b"
        Me.Label8b.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8b.Size = New System.Drawing.Size(22, 13)
        Me.Label8b.TabIndex = 134
        Me.Label8b.Text = "Y="
        '
        'LabClip
        '
        Me.LabClip.BackColor = System.Drawing.Color.Silver
        Me.LabClip.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabClip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabClip.Location = New System.Drawing.Point(25, 241)
        Me.LabClip.Name = "LabClip"
        Me.LabClip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabClip.Size = New System.Drawing.Size(146, 14)
        Me.LabClip.TabIndex = 127
        Me.LabClip.Text = "LabClip"
        Me.LabClip.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Line12
        '
        Me.Line12.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Line12.Location = New System.Drawing.Point(5, 217)
        Me.Line12.Name = "Line12"
        Me.Line12.Size = New System.Drawing.Size(255, 2)
        Me.Line12.TabIndex = 141
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(118, 179)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(35, 12)
        Me.Label7.TabIndex = 123
        Me.Label7.Text = "角度="
        '
        'Line10
        '
        Me.Line10.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Line10.Location = New System.Drawing.Point(5, 173)
        Me.Line10.Name = "Line10"
        Me.Line10.Size = New System.Drawing.Size(255, 2)
        Me.Line10.TabIndex = 142
        '
        'Label40b
        '
        Me.Label40b.AutoSize = True
        Me.Label40b.BackColor = System.Drawing.Color.Transparent
        Me.Label40b.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40b.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label40b.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40b.Location = New System.Drawing.Point(155, 154)
        Me.Label40b.Name = "Label40b"
        Me.Label40b.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40b.Size = New System.Drawing.Size(31, 12)
        Me.Label40b.TabIndex = 109
        Me.Label40b.Text = "<=1.0"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(75, 114)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(111, 12)
        Me.Label38.TabIndex = 105
        Me.Label38.Text = "補正後の画像サイズ"
        '
        'Line9
        '
        Me.Line9.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Line9.Location = New System.Drawing.Point(5, 107)
        Me.Line9.Name = "Line9"
        Me.Line9.Size = New System.Drawing.Size(255, 2)
        Me.Line9.TabIndex = 143
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(230, 133)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(31, 12)
        Me.Label37.TabIndex = 102
        Me.Label37.Text = ">=1.0"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(75, 133)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(23, 12)
        Me.Label35.TabIndex = 100
        Me.Label35.Text = "率="
        '
        'Line4
        '
        Me.Line4.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Line4.Location = New System.Drawing.Point(5, 82)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(200, 2)
        Me.Line4.TabIndex = 146
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(177, 10)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(23, 12)
        Me.Label33.TabIndex = 95
        Me.Label33.Text = "1+2"
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Line1.Location = New System.Drawing.Point(5, 27)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(185, 2)
        Me.Line1.TabIndex = 147
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(107, 89)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(61, 12)
        Me.Label31.TabIndex = 87
        Me.Label31.Text = "彩度：0.0～"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(136, 34)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(29, 12)
        Me.Label29.TabIndex = 83
        Me.Label29.Text = "加算"
        '
        'Label26b
        '
        Me.Label26b.AutoSize = True
        Me.Label26b.BackColor = System.Drawing.Color.Transparent
        Me.Label26b.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26b.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26b.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26b.Location = New System.Drawing.Point(74, 34)
        Me.Label26b.Name = "Label26b"
        Me.Label26b.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26b.Size = New System.Drawing.Size(29, 12)
        Me.Label26b.TabIndex = 82
        Me.Label26b.Text = "倍率"
        '
        'Label26a
        '
        Me.Label26a.AutoSize = True
        Me.Label26a.BackColor = System.Drawing.Color.Transparent
        Me.Label26a.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26a.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26a.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26a.Location = New System.Drawing.Point(137, 53)
        Me.Label26a.Name = "Label26a"
        Me.Label26a.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26a.Size = New System.Drawing.Size(58, 12)
        Me.Label26a.TabIndex = 81
        Me.Label26a.Text = "またはY(f,t)"
        '
        'Label26c
        '
        Me.Label26c.AutoSize = True
        Me.Label26c.BackColor = System.Drawing.Color.Transparent
        Me.Label26c.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26c.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26c.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26c.Location = New System.Drawing.Point(13, 53)
        Me.Label26c.Name = "Label26c"
        Me.Label26c.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26c.Size = New System.Drawing.Size(54, 12)
        Me.Label26c.TabIndex = 80
        Me.Label26c.Text = "範囲X(f,t)"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(13, 69)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(121, 12)
        Me.Label28.TabIndex = 79
        Me.Label28.Text = "単位(%) fr,to逆：逆方向"
        '
        'Option2
        '
        Me.Option2.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.Option2.Checked = True
        Me.Option2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Option2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option2.Location = New System.Drawing.Point(209, 242)
        Me.Option2.Name = "Option2"
        Me.Option2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option2.Size = New System.Drawing.Size(28, 15)
        Me.Option2.TabIndex = 131
        Me.Option2.TabStop = True
        Me.Option2.Text = "+"
        Me.Option2.UseVisualStyleBackColor = False
        '
        'Option1
        '
        Me.Option1.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.Option1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Option1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option1.Location = New System.Drawing.Point(177, 242)
        Me.Option1.Name = "Option1"
        Me.Option1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option1.Size = New System.Drawing.Size(28, 15)
        Me.Option1.TabIndex = 130
        Me.Option1.TabStop = True
        Me.Option1.Text = "-"
        Me.Option1.UseVisualStyleBackColor = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(200, 93)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(63, 12)
        Me.Label30.TabIndex = 88
        Me.Label30.Text = "α：0.0～1.0"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Location = New System.Drawing.Point(205, 81)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label41.Size = New System.Drawing.Size(56, 12)
        Me.Label41.TabIndex = 115
        Me.Label41.Text = "（明度^α)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(248, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(17, 11)
        Me.Label3.TabIndex = 193
        Me.Label3.Text = "↓"
        '
        'PictCom1
        '
        Me.PictCom1.BackColor = System.Drawing.Color.Silver
        Me.PictCom1.Controls.Add(Me.Label6)
        Me.PictCom1.Controls.Add(Me.Check5)
        Me.PictCom1.Controls.Add(Me.TextDsiz)
        Me.PictCom1.Controls.Add(Me.ListBox3)
        Me.PictCom1.Controls.Add(Me.ListBox2)
        Me.PictCom1.Controls.Add(Me.ComUndo)
        Me.PictCom1.Controls.Add(Me.Check16b)
        Me.PictCom1.Controls.Add(Me.LabUpdCnt)
        Me.PictCom1.Controls.Add(Me.TextSyuk2)
        Me.PictCom1.Controls.Add(Me.CheckHst1)
        Me.PictCom1.Controls.Add(Me.ButtRefDrw)
        Me.PictCom1.Controls.Add(Me.ButtLvlSlid)
        Me.PictCom1.Controls.Add(Me.Label2)
        Me.PictCom1.Controls.Add(Me.ButtHyojRef)
        Me.PictCom1.Controls.Add(Me.TextHyoj)
        Me.PictCom1.Controls.Add(Me.ButtRotRef)
        Me.PictCom1.Controls.Add(Me.TextBRot)
        Me.PictCom1.Controls.Add(Me.ButtPcReDrw)
        Me.PictCom1.Controls.Add(Me.ButtDummy)
        Me.PictCom1.Controls.Add(Me.ComHeikin)
        Me.PictCom1.Controls.Add(Me.ButtRot)
        Me.PictCom1.Controls.Add(Me.ComNormal)
        Me.PictCom1.Controls.Add(Me.Check2)
        Me.PictCom1.Controls.Add(Me.TxtRng_12)
        Me.PictCom1.Controls.Add(Me.TxtRng_11)
        Me.PictCom1.Controls.Add(Me.TxtRng_10)
        Me.PictCom1.Controls.Add(Me.TxtRng_9)
        Me.PictCom1.Controls.Add(Me.TxtRng_8)
        Me.PictCom1.Controls.Add(Me.TxtRng_7)
        Me.PictCom1.Controls.Add(Me.ComTonCurv2)
        Me.PictCom1.Controls.Add(Me.ComTonCurv)
        Me.PictCom1.Controls.Add(Me.ComSpeCom)
        Me.PictCom1.Controls.Add(Me.ComSharp4)
        Me.PictCom1.Controls.Add(Me.TxtRng_1)
        Me.PictCom1.Controls.Add(Me.TxtRng_2)
        Me.PictCom1.Controls.Add(Me.TxtRng_3)
        Me.PictCom1.Controls.Add(Me.TxtRng_4)
        Me.PictCom1.Controls.Add(Me.TxtRng_5)
        Me.PictCom1.Controls.Add(Me.TxtRng_6)
        Me.PictCom1.Controls.Add(Me.ComBReadImg)
        Me.PictCom1.Controls.Add(Me.TextHei)
        Me.PictCom1.Controls.Add(Me.ComSaveImg)
        Me.PictCom1.Controls.Add(Me.TxtBmpFnam)
        Me.PictCom1.Controls.Add(Me.FilList1)
        Me.PictCom1.Controls.Add(Me.TxtInpDir)
        Me.PictCom1.Controls.Add(Me.ComRefInDir)
        Me.PictCom1.Controls.Add(Me.ComWhitBlck)
        Me.PictCom1.Controls.Add(Me.ComKaicho)
        Me.PictCom1.Controls.Add(Me.ComGamma)
        Me.PictCom1.Controls.Add(Me.TxtGamm0)
        Me.PictCom1.Controls.Add(Me.TxtGamm1)
        Me.PictCom1.Controls.Add(Me.TxtGamm2)
        Me.PictCom1.Controls.Add(Me.ComHstDai1)
        Me.PictCom1.Controls.Add(Me.ComHstDai0)
        Me.PictCom1.Controls.Add(Me.ComHstGrm)
        Me.PictCom1.Controls.Add(Me.TxtFct)
        Me.PictCom1.Controls.Add(Me.TxtSft)
        Me.PictCom1.Controls.Add(Me.ComUnShrp)
        Me.PictCom1.Controls.Add(Me.TextUnShp)
        Me.PictCom1.Controls.Add(Me.ComSharp)
        Me.PictCom1.Controls.Add(Me.TextShap8)
        Me.PictCom1.Controls.Add(Me.ComBsykBmp)
        Me.PictCom1.Controls.Add(Me.TextSyuk)
        Me.PictCom1.Controls.Add(Me.Label19b)
        Me.PictCom1.Controls.Add(Me.Shape1)
        Me.PictCom1.Controls.Add(Me.Line11)
        Me.PictCom1.Controls.Add(Me.Line3)
        Me.PictCom1.Controls.Add(Me.Label17_0)
        Me.PictCom1.Controls.Add(Me.Label17_1)
        Me.PictCom1.Controls.Add(Me.Label17_2)
        Me.PictCom1.Controls.Add(Me.Label4)
        Me.PictCom1.Controls.Add(Me.Label5)
        Me.PictCom1.Controls.Add(Me.Label11a)
        Me.PictCom1.Controls.Add(Me.Label11b)
        Me.PictCom1.Controls.Add(Me.Label11c)
        Me.PictCom1.Controls.Add(Me.Label9)
        Me.PictCom1.Controls.Add(Me.Label15)
        Me.PictCom1.Controls.Add(Me.Label23)
        Me.PictCom1.Controls.Add(Me.Label24)
        Me.PictCom1.Controls.Add(Me.Label19a)
        Me.PictCom1.Controls.Add(Me.Label14)
        Me.PictCom1.Controls.Add(Me.Label16)
        Me.PictCom1.Controls.Add(Me.ComP3Cls)
        Me.PictCom1.Controls.Add(Me.LabMssg)
        Me.PictCom1.Controls.Add(Me.Pict3)
        Me.PictCom1.Controls.Add(Me.Check4)
        Me.PictCom1.Controls.Add(Me.LabMaint)
        Me.PictCom1.Controls.Add(Me.ButtP2up)
        Me.PictCom1.Controls.Add(Me.ButtP1up)
        Me.PictCom1.Controls.Add(Me.Label2b)
        Me.PictCom1.Controls.Add(Me.Label2a)
        Me.PictCom1.Controls.Add(Me.ButtLimit)
        Me.PictCom1.Controls.Add(Me.ButtDelFil)
        Me.PictCom1.Controls.Add(Me.Check1)
        Me.PictCom1.Controls.Add(Me.Label1)
        Me.PictCom1.Controls.Add(Me.LabMvmod)
        Me.PictCom1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictCom1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PictCom1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PictCom1.Location = New System.Drawing.Point(0, 0)
        Me.PictCom1.Name = "PictCom1"
        Me.PictCom1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictCom1.Size = New System.Drawing.Size(267, 710)
        Me.PictCom1.TabIndex = 6
        Me.PictCom1.TabStop = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(75, 695)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 194
        Me.Label6.Text = "Label6"
        '
        'TextDsiz
        '
        Me.TextDsiz.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextDsiz.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextDsiz.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextDsiz.Location = New System.Drawing.Point(80, 7)
        Me.TextDsiz.Name = "TextDsiz"
        Me.TextDsiz.ReadOnly = True
        Me.TextDsiz.Size = New System.Drawing.Size(53, 12)
        Me.TextDsiz.TabIndex = 192
        Me.TextDsiz.Text = "等倍表示"
        Me.TextDsiz.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListBox3
        '
        Me.ListBox3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.ItemHeight = 12
        Me.ListBox3.Location = New System.Drawing.Point(40, 85)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(39, 100)
        Me.ListBox3.TabIndex = 175
        Me.ListBox3.Visible = False
        '
        'ListBox2
        '
        Me.ListBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 12
        Me.ListBox2.Location = New System.Drawing.Point(75, 687)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(65, 64)
        Me.ListBox2.TabIndex = 172
        Me.ListBox2.Visible = False
        '
        'Check16b
        '
        Me.Check16b.BackColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.Check16b.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check16b.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check16b.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check16b.Location = New System.Drawing.Point(5, 89)
        Me.Check16b.Name = "Check16b"
        Me.Check16b.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check16b.Size = New System.Drawing.Size(60, 15)
        Me.Check16b.TabIndex = 150
        Me.Check16b.Text = "16bitで"
        Me.Check16b.UseVisualStyleBackColor = False
        '
        'LabUpdCnt
        '
        Me.LabUpdCnt.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.LabUpdCnt.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabUpdCnt.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabUpdCnt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabUpdCnt.Location = New System.Drawing.Point(220, 425)
        Me.LabUpdCnt.Name = "LabUpdCnt"
        Me.LabUpdCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabUpdCnt.Size = New System.Drawing.Size(44, 10)
        Me.LabUpdCnt.TabIndex = 190
        Me.LabUpdCnt.Text = "upd:22"
        Me.LabUpdCnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(96, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(5, 510)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(255, 2)
        Me.Label2.TabIndex = 180
        '
        'ButtHyojRef
        '
        Me.ButtHyojRef.BackColor = System.Drawing.SystemColors.Control
        Me.ButtHyojRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtHyojRef.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtHyojRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtHyojRef.Location = New System.Drawing.Point(86, 63)
        Me.ButtHyojRef.Name = "ButtHyojRef"
        Me.ButtHyojRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtHyojRef.Size = New System.Drawing.Size(20, 19)
        Me.ButtHyojRef.TabIndex = 174
        Me.ButtHyojRef.Text = "▼"
        Me.ButtHyojRef.UseVisualStyleBackColor = False
        '
        'ButtRotRef
        '
        Me.ButtRotRef.BackColor = System.Drawing.SystemColors.Control
        Me.ButtRotRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtRotRef.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtRotRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtRotRef.Location = New System.Drawing.Point(141, 666)
        Me.ButtRotRef.Name = "ButtRotRef"
        Me.ButtRotRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtRotRef.Size = New System.Drawing.Size(22, 19)
        Me.ButtRotRef.TabIndex = 171
        Me.ButtRotRef.Text = "▼"
        Me.ButtRotRef.UseVisualStyleBackColor = False
        '
        'TextBRot
        '
        Me.TextBRot.AcceptsReturn = True
        Me.TextBRot.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBRot.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBRot.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBRot.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBRot.Location = New System.Drawing.Point(75, 666)
        Me.TextBRot.MaxLength = 0
        Me.TextBRot.Name = "TextBRot"
        Me.TextBRot.ReadOnly = True
        Me.TextBRot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBRot.Size = New System.Drawing.Size(65, 19)
        Me.TextBRot.TabIndex = 170
        '
        'ButtDummy
        '
        Me.ButtDummy.BackColor = System.Drawing.SystemColors.Control
        Me.ButtDummy.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtDummy.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtDummy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtDummy.Location = New System.Drawing.Point(45, 685)
        Me.ButtDummy.Name = "ButtDummy"
        Me.ButtDummy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtDummy.Size = New System.Drawing.Size(26, 20)
        Me.ButtDummy.TabIndex = 2
        Me.ButtDummy.UseVisualStyleBackColor = False
        '
        'ButtRot
        '
        Me.ButtRot.BackColor = System.Drawing.SystemColors.Control
        Me.ButtRot.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtRot.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtRot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtRot.Location = New System.Drawing.Point(5, 665)
        Me.ButtRot.Name = "ButtRot"
        Me.ButtRot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtRot.Size = New System.Drawing.Size(66, 20)
        Me.ButtRot.TabIndex = 21
        Me.ButtRot.Text = "画像回転"
        Me.ButtRot.UseVisualStyleBackColor = False
        '
        'TxtRng_12
        '
        Me.TxtRng_12.AcceptsReturn = True
        Me.TxtRng_12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtRng_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_12.Enabled = False
        Me.TxtRng_12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_12.Location = New System.Drawing.Point(237, 488)
        Me.TxtRng_12.MaxLength = 0
        Me.TxtRng_12.Name = "TxtRng_12"
        Me.TxtRng_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_12.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_12.TabIndex = 145
        Me.TxtRng_12.Text = "255"
        '
        'TxtRng_11
        '
        Me.TxtRng_11.AcceptsReturn = True
        Me.TxtRng_11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtRng_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_11.Enabled = False
        Me.TxtRng_11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_11.Location = New System.Drawing.Point(209, 488)
        Me.TxtRng_11.MaxLength = 0
        Me.TxtRng_11.Name = "TxtRng_11"
        Me.TxtRng_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_11.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_11.TabIndex = 144
        Me.TxtRng_11.Text = "0"
        '
        'TxtRng_10
        '
        Me.TxtRng_10.AcceptsReturn = True
        Me.TxtRng_10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRng_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_10.Enabled = False
        Me.TxtRng_10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_10.Location = New System.Drawing.Point(237, 468)
        Me.TxtRng_10.MaxLength = 0
        Me.TxtRng_10.Name = "TxtRng_10"
        Me.TxtRng_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_10.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_10.TabIndex = 143
        Me.TxtRng_10.Text = "255"
        '
        'TxtRng_9
        '
        Me.TxtRng_9.AcceptsReturn = True
        Me.TxtRng_9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRng_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_9.Enabled = False
        Me.TxtRng_9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_9.Location = New System.Drawing.Point(209, 468)
        Me.TxtRng_9.MaxLength = 0
        Me.TxtRng_9.Name = "TxtRng_9"
        Me.TxtRng_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_9.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_9.TabIndex = 142
        Me.TxtRng_9.Text = "0"
        '
        'TxtRng_8
        '
        Me.TxtRng_8.AcceptsReturn = True
        Me.TxtRng_8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRng_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_8.Enabled = False
        Me.TxtRng_8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_8.Location = New System.Drawing.Point(237, 448)
        Me.TxtRng_8.MaxLength = 0
        Me.TxtRng_8.Name = "TxtRng_8"
        Me.TxtRng_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_8.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_8.TabIndex = 141
        Me.TxtRng_8.Text = "255"
        '
        'TxtRng_7
        '
        Me.TxtRng_7.AcceptsReturn = True
        Me.TxtRng_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRng_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_7.Enabled = False
        Me.TxtRng_7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_7.Location = New System.Drawing.Point(209, 448)
        Me.TxtRng_7.MaxLength = 0
        Me.TxtRng_7.Name = "TxtRng_7"
        Me.TxtRng_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_7.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_7.TabIndex = 140
        Me.TxtRng_7.Text = "0"
        '
        'ComSpeCom
        '
        Me.ComSpeCom.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ComSpeCom.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComSpeCom.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComSpeCom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComSpeCom.Location = New System.Drawing.Point(4, 368)
        Me.ComSpeCom.Name = "ComSpeCom"
        Me.ComSpeCom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComSpeCom.Size = New System.Drawing.Size(68, 20)
        Me.ComSpeCom.TabIndex = 16
        Me.ComSpeCom.Text = "拡張機能"
        Me.ComSpeCom.UseVisualStyleBackColor = False
        '
        'TxtRng_1
        '
        Me.TxtRng_1.AcceptsReturn = True
        Me.TxtRng_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRng_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_1.Location = New System.Drawing.Point(149, 448)
        Me.TxtRng_1.MaxLength = 0
        Me.TxtRng_1.Name = "TxtRng_1"
        Me.TxtRng_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_1.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_1.TabIndex = 44
        Me.TxtRng_1.Text = "0"
        '
        'TxtRng_2
        '
        Me.TxtRng_2.AcceptsReturn = True
        Me.TxtRng_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRng_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_2.Location = New System.Drawing.Point(177, 448)
        Me.TxtRng_2.MaxLength = 0
        Me.TxtRng_2.Name = "TxtRng_2"
        Me.TxtRng_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_2.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_2.TabIndex = 43
        Me.TxtRng_2.Text = "255"
        '
        'TxtRng_3
        '
        Me.TxtRng_3.AcceptsReturn = True
        Me.TxtRng_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRng_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_3.Location = New System.Drawing.Point(149, 468)
        Me.TxtRng_3.MaxLength = 0
        Me.TxtRng_3.Name = "TxtRng_3"
        Me.TxtRng_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_3.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_3.TabIndex = 42
        Me.TxtRng_3.Text = "0"
        '
        'TxtRng_4
        '
        Me.TxtRng_4.AcceptsReturn = True
        Me.TxtRng_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRng_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_4.Location = New System.Drawing.Point(177, 468)
        Me.TxtRng_4.MaxLength = 0
        Me.TxtRng_4.Name = "TxtRng_4"
        Me.TxtRng_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_4.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_4.TabIndex = 41
        Me.TxtRng_4.Text = "255"
        '
        'TxtRng_5
        '
        Me.TxtRng_5.AcceptsReturn = True
        Me.TxtRng_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtRng_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_5.Location = New System.Drawing.Point(149, 488)
        Me.TxtRng_5.MaxLength = 0
        Me.TxtRng_5.Name = "TxtRng_5"
        Me.TxtRng_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_5.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_5.TabIndex = 40
        Me.TxtRng_5.Text = "0"
        '
        'TxtRng_6
        '
        Me.TxtRng_6.AcceptsReturn = True
        Me.TxtRng_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtRng_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_6.Location = New System.Drawing.Point(177, 488)
        Me.TxtRng_6.MaxLength = 0
        Me.TxtRng_6.Name = "TxtRng_6"
        Me.TxtRng_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_6.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_6.TabIndex = 39
        Me.TxtRng_6.Text = "255"
        '
        'ComBReadImg
        '
        Me.ComBReadImg.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.ComBReadImg.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComBReadImg.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComBReadImg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComBReadImg.Location = New System.Drawing.Point(5, 3)
        Me.ComBReadImg.Name = "ComBReadImg"
        Me.ComBReadImg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComBReadImg.Size = New System.Drawing.Size(71, 20)
        Me.ComBReadImg.TabIndex = 116
        Me.ComBReadImg.Text = "ｲﾒｰｼﾞ読込"
        Me.ComBReadImg.UseVisualStyleBackColor = False
        '
        'TxtBmpFnam
        '
        Me.TxtBmpFnam.AcceptsReturn = True
        Me.TxtBmpFnam.BackColor = System.Drawing.SystemColors.Window
        Me.TxtBmpFnam.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtBmpFnam.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtBmpFnam.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtBmpFnam.Location = New System.Drawing.Point(110, 45)
        Me.TxtBmpFnam.MaxLength = 0
        Me.TxtBmpFnam.Name = "TxtBmpFnam"
        Me.TxtBmpFnam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtBmpFnam.Size = New System.Drawing.Size(125, 19)
        Me.TxtBmpFnam.TabIndex = 34
        Me.TxtBmpFnam.Text = "TxtBmpFnam"
        '
        'FilList1
        '
        Me.FilList1.BackColor = System.Drawing.SystemColors.Window
        Me.FilList1.Cursor = System.Windows.Forms.Cursors.Default
        Me.FilList1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FilList1.FormattingEnabled = True
        Me.FilList1.Location = New System.Drawing.Point(110, 64)
        Me.FilList1.Name = "FilList1"
        Me.FilList1.Pattern = "*.*"
        Me.FilList1.Size = New System.Drawing.Size(145, 40)
        Me.FilList1.TabIndex = 32
        '
        'TxtInpDir
        '
        Me.TxtInpDir.AcceptsReturn = True
        Me.TxtInpDir.BackColor = System.Drawing.SystemColors.Window
        Me.TxtInpDir.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtInpDir.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtInpDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtInpDir.Location = New System.Drawing.Point(55, 25)
        Me.TxtInpDir.MaxLength = 0
        Me.TxtInpDir.Name = "TxtInpDir"
        Me.TxtInpDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtInpDir.Size = New System.Drawing.Size(183, 19)
        Me.TxtInpDir.TabIndex = 31
        Me.TxtInpDir.Text = "TxtInpDir"
        '
        'ComRefInDir
        '
        Me.ComRefInDir.BackColor = System.Drawing.SystemColors.Control
        Me.ComRefInDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComRefInDir.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComRefInDir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComRefInDir.Location = New System.Drawing.Point(239, 24)
        Me.ComRefInDir.Name = "ComRefInDir"
        Me.ComRefInDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComRefInDir.Size = New System.Drawing.Size(23, 19)
        Me.ComRefInDir.TabIndex = 30
        Me.ComRefInDir.Text = "▼"
        Me.ComRefInDir.UseVisualStyleBackColor = False
        '
        'ComWhitBlck
        '
        Me.ComWhitBlck.BackColor = System.Drawing.SystemColors.Control
        Me.ComWhitBlck.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComWhitBlck.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComWhitBlck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComWhitBlck.Location = New System.Drawing.Point(195, 605)
        Me.ComWhitBlck.Name = "ComWhitBlck"
        Me.ComWhitBlck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComWhitBlck.Size = New System.Drawing.Size(66, 20)
        Me.ComWhitBlck.TabIndex = 27
        Me.ComWhitBlck.Text = "ﾓﾉｸﾛ化"
        Me.ComWhitBlck.UseVisualStyleBackColor = False
        '
        'ComGamma
        '
        Me.ComGamma.BackColor = System.Drawing.SystemColors.Control
        Me.ComGamma.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComGamma.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComGamma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComGamma.Location = New System.Drawing.Point(5, 515)
        Me.ComGamma.Name = "ComGamma"
        Me.ComGamma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComGamma.Size = New System.Drawing.Size(66, 20)
        Me.ComGamma.TabIndex = 25
        Me.ComGamma.Text = "ｶﾞﾝﾏ補正"
        Me.ComGamma.UseVisualStyleBackColor = False
        '
        'TxtGamm0
        '
        Me.TxtGamm0.AcceptsReturn = True
        Me.TxtGamm0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtGamm0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtGamm0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtGamm0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtGamm0.Location = New System.Drawing.Point(75, 536)
        Me.TxtGamm0.MaxLength = 0
        Me.TxtGamm0.Name = "TxtGamm0"
        Me.TxtGamm0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtGamm0.Size = New System.Drawing.Size(41, 19)
        Me.TxtGamm0.TabIndex = 24
        Me.TxtGamm0.Text = "TxtGamm"
        '
        'TxtGamm1
        '
        Me.TxtGamm1.AcceptsReturn = True
        Me.TxtGamm1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtGamm1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtGamm1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtGamm1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtGamm1.Location = New System.Drawing.Point(135, 536)
        Me.TxtGamm1.MaxLength = 0
        Me.TxtGamm1.Name = "TxtGamm1"
        Me.TxtGamm1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtGamm1.Size = New System.Drawing.Size(41, 19)
        Me.TxtGamm1.TabIndex = 23
        Me.TxtGamm1.Text = "TxtGamm"
        '
        'TxtGamm2
        '
        Me.TxtGamm2.AcceptsReturn = True
        Me.TxtGamm2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtGamm2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtGamm2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtGamm2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtGamm2.Location = New System.Drawing.Point(195, 536)
        Me.TxtGamm2.MaxLength = 0
        Me.TxtGamm2.Name = "TxtGamm2"
        Me.TxtGamm2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtGamm2.Size = New System.Drawing.Size(41, 19)
        Me.TxtGamm2.TabIndex = 22
        Me.TxtGamm2.Text = "TxtGamm"
        '
        'ComHstGrm
        '
        Me.ComHstGrm.BackColor = System.Drawing.SystemColors.Control
        Me.ComHstGrm.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComHstGrm.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComHstGrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComHstGrm.Location = New System.Drawing.Point(5, 427)
        Me.ComHstGrm.Name = "ComHstGrm"
        Me.ComHstGrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComHstGrm.Size = New System.Drawing.Size(66, 20)
        Me.ComHstGrm.TabIndex = 17
        Me.ComHstGrm.Text = "ﾋｽﾄｸﾞﾗﾑ"
        Me.ComHstGrm.UseVisualStyleBackColor = False
        '
        'TxtFct
        '
        Me.TxtFct.AcceptsReturn = True
        Me.TxtFct.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtFct.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtFct.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtFct.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtFct.Location = New System.Drawing.Point(115, 556)
        Me.TxtFct.MaxLength = 0
        Me.TxtFct.Name = "TxtFct"
        Me.TxtFct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtFct.Size = New System.Drawing.Size(36, 19)
        Me.TxtFct.TabIndex = 15
        Me.TxtFct.Text = "TxtFct"
        '
        'TxtSft
        '
        Me.TxtSft.AcceptsReturn = True
        Me.TxtSft.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtSft.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSft.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtSft.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSft.Location = New System.Drawing.Point(195, 556)
        Me.TxtSft.MaxLength = 0
        Me.TxtSft.Name = "TxtSft"
        Me.TxtSft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSft.Size = New System.Drawing.Size(41, 19)
        Me.TxtSft.TabIndex = 14
        Me.TxtSft.Text = "TxtSfh"
        '
        'TextUnShp
        '
        Me.TextUnShp.AcceptsReturn = True
        Me.TextUnShp.BackColor = System.Drawing.SystemColors.Window
        Me.TextUnShp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextUnShp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextUnShp.Location = New System.Drawing.Point(75, 645)
        Me.TextUnShp.MaxLength = 0
        Me.TextUnShp.Name = "TextUnShp"
        Me.TextUnShp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextUnShp.Size = New System.Drawing.Size(36, 19)
        Me.TextUnShp.TabIndex = 11
        Me.TextUnShp.Text = "50"
        '
        'TextShap8
        '
        Me.TextShap8.AcceptsReturn = True
        Me.TextShap8.BackColor = System.Drawing.SystemColors.Window
        Me.TextShap8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextShap8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextShap8.Location = New System.Drawing.Point(75, 625)
        Me.TextShap8.MaxLength = 0
        Me.TextShap8.Name = "TextShap8"
        Me.TextShap8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextShap8.Size = New System.Drawing.Size(36, 19)
        Me.TextShap8.TabIndex = 9
        Me.TextShap8.Text = "25"
        '
        'ComBsykBmp
        '
        Me.ComBsykBmp.BackColor = System.Drawing.SystemColors.Control
        Me.ComBsykBmp.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComBsykBmp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComBsykBmp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComBsykBmp.Location = New System.Drawing.Point(5, 605)
        Me.ComBsykBmp.Name = "ComBsykBmp"
        Me.ComBsykBmp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComBsykBmp.Size = New System.Drawing.Size(66, 19)
        Me.ComBsykBmp.TabIndex = 18
        Me.ComBsykBmp.Text = "Bmp縮"
        Me.ComBsykBmp.UseVisualStyleBackColor = False
        '
        'Label19b
        '
        Me.Label19b.AutoSize = True
        Me.Label19b.BackColor = System.Drawing.Color.Transparent
        Me.Label19b.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19b.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19b.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19b.Location = New System.Drawing.Point(225, 436)
        Me.Label19b.Name = "Label19b"
        Me.Label19b.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19b.Size = New System.Drawing.Size(23, 12)
        Me.Label19b.TabIndex = 146
        Me.Label19b.Text = "(to)"
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape1.Location = New System.Drawing.Point(74, 372)
        Me.Shape1.Name = "Shape1"
        Me.Shape1.Size = New System.Drawing.Size(99, 6)
        Me.Shape1.TabIndex = 160
        '
        'Line11
        '
        Me.Line11.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(96, Byte), Integer))
        Me.Line11.Location = New System.Drawing.Point(74, 378)
        Me.Line11.Name = "Line11"
        Me.Line11.Size = New System.Drawing.Size(99, 4)
        Me.Line11.TabIndex = 161
        '
        'Line3
        '
        Me.Line3.BackColor = System.Drawing.Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(96, Byte), Integer))
        Me.Line3.Location = New System.Drawing.Point(5, 601)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(255, 2)
        Me.Line3.TabIndex = 163
        '
        'Label17_0
        '
        Me.Label17_0.AutoSize = True
        Me.Label17_0.BackColor = System.Drawing.Color.Transparent
        Me.Label17_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17_0.Location = New System.Drawing.Point(138, 450)
        Me.Label17_0.Name = "Label17_0"
        Me.Label17_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17_0.Size = New System.Drawing.Size(13, 12)
        Me.Label17_0.TabIndex = 63
        Me.Label17_0.Text = "R"
        '
        'Label17_1
        '
        Me.Label17_1.AutoSize = True
        Me.Label17_1.BackColor = System.Drawing.Color.Transparent
        Me.Label17_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17_1.Location = New System.Drawing.Point(138, 490)
        Me.Label17_1.Name = "Label17_1"
        Me.Label17_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17_1.Size = New System.Drawing.Size(13, 12)
        Me.Label17_1.TabIndex = 62
        Me.Label17_1.Text = "B"
        '
        'Label17_2
        '
        Me.Label17_2.AutoSize = True
        Me.Label17_2.BackColor = System.Drawing.Color.Transparent
        Me.Label17_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17_2.Location = New System.Drawing.Point(138, 470)
        Me.Label17_2.Name = "Label17_2"
        Me.Label17_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17_2.Size = New System.Drawing.Size(13, 12)
        Me.Label17_2.TabIndex = 61
        Me.Label17_2.Text = "G"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(41, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(69, 12)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "Imageﾌｧｲﾙ="
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(5, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(52, 12)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "IO.Folda="
        '
        'Label11a
        '
        Me.Label11a.AutoSize = True
        Me.Label11a.BackColor = System.Drawing.Color.Transparent
        Me.Label11a.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11a.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11a.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11a.Location = New System.Drawing.Point(19, 539)
        Me.Label11a.Name = "Label11a"
        Me.Label11a.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11a.Size = New System.Drawing.Size(59, 12)
        Me.Label11a.TabIndex = 55
        Me.Label11a.Text = "色別γ R="
        '
        'Label11b
        '
        Me.Label11b.AutoSize = True
        Me.Label11b.BackColor = System.Drawing.Color.Transparent
        Me.Label11b.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11b.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11b.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11b.Location = New System.Drawing.Point(119, 539)
        Me.Label11b.Name = "Label11b"
        Me.Label11b.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11b.Size = New System.Drawing.Size(19, 12)
        Me.Label11b.TabIndex = 54
        Me.Label11b.Text = "G="
        '
        'Label11c
        '
        Me.Label11c.AutoSize = True
        Me.Label11c.BackColor = System.Drawing.Color.Transparent
        Me.Label11c.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11c.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11c.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11c.Location = New System.Drawing.Point(179, 539)
        Me.Label11c.Name = "Label11c"
        Me.Label11c.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11c.Size = New System.Drawing.Size(19, 12)
        Me.Label11c.TabIndex = 53
        Me.Label11c.Text = "B="
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(140, 575)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(119, 12)
        Me.Label15.TabIndex = 49
        Me.Label15.Text = "Br=(Br-127)*f+127+h"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(115, 649)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(59, 12)
        Me.Label23.TabIndex = 47
        Me.Label23.Text = "% (25-800)"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(115, 629)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(53, 12)
        Me.Label24.TabIndex = 46
        Me.Label24.Text = "% (18-33)"
        '
        'Label19a
        '
        Me.Label19a.AutoSize = True
        Me.Label19a.BackColor = System.Drawing.Color.Transparent
        Me.Label19a.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19a.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19a.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19a.Location = New System.Drawing.Point(165, 436)
        Me.Label19a.Name = "Label19a"
        Me.Label19a.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19a.Size = New System.Drawing.Size(36, 12)
        Me.Label19a.TabIndex = 147
        Me.Label19a.Text = "(from)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(75, 560)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(39, 12)
        Me.Label14.TabIndex = 50
        Me.Label14.Text = "傾斜f="
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(155, 560)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(41, 12)
        Me.Label16.TabIndex = 48
        Me.Label16.Text = "明度h="
        '
        'LabMssg
        '
        Me.LabMssg.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabMssg.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabMssg.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabMssg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabMssg.Location = New System.Drawing.Point(5, 389)
        Me.LabMssg.Name = "LabMssg"
        Me.LabMssg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabMssg.Size = New System.Drawing.Size(259, 36)
        Me.LabMssg.TabIndex = 60
        Me.LabMssg.Text = "LabMssg"
        '
        'Pict3
        '
        Me.Pict3.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.Pict3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Pict3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pict3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Pict3.Location = New System.Drawing.Point(2, 106)
        Me.Pict3.Name = "Pict3"
        Me.Pict3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Pict3.Size = New System.Drawing.Size(261, 261)
        Me.Pict3.TabIndex = 45
        Me.Pict3.TabStop = False
        '
        'LabMaint
        '
        Me.LabMaint.AutoSize = True
        Me.LabMaint.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabMaint.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabMaint.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabMaint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabMaint.Location = New System.Drawing.Point(5, 690)
        Me.LabMaint.Name = "LabMaint"
        Me.LabMaint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabMaint.Size = New System.Drawing.Size(30, 11)
        Me.LabMaint.TabIndex = 139
        Me.LabMaint.Text = "maint"
        Me.LabMaint.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(115, 608)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 189
        Me.Label1.Text = "×"
        '
        'LabMvmod
        '
        Me.LabMvmod.AutoSize = True
        Me.LabMvmod.BackColor = System.Drawing.Color.Transparent
        Me.LabMvmod.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabMvmod.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabMvmod.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LabMvmod.Location = New System.Drawing.Point(148, 695)
        Me.LabMvmod.Name = "LabMvmod"
        Me.LabMvmod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabMvmod.Size = New System.Drawing.Size(41, 12)
        Me.LabMvmod.TabIndex = 183
        Me.LabMvmod.Text = "移動可"
        '
        'Pict2
        '
        Me.Pict2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Pict2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Pict2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Pict2.Location = New System.Drawing.Point(275, 250)
        Me.Pict2.Name = "Pict2"
        Me.Pict2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Pict2.Size = New System.Drawing.Size(460, 230)
        Me.Pict2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pict2.TabIndex = 1
        Me.Pict2.TabStop = False
        '
        'Pict1
        '
        Me.Pict1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Pict1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Pict1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Pict1.Location = New System.Drawing.Point(275, 10)
        Me.Pict1.Name = "Pict1"
        Me.Pict1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Pict1.Size = New System.Drawing.Size(460, 230)
        Me.Pict1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pict1.TabIndex = 0
        Me.Pict1.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'ListBox1
        '
        Me.ListBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(550, 370)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(91, 275)
        Me.ListBox1.TabIndex = 4
        Me.ListBox1.Visible = False
        '
        'PhotBmPlay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1015, 718)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.ComScurv)
        Me.Controls.Add(Me.TextScurv)
        Me.Controls.Add(Me.TextScurG)
        Me.Controls.Add(Me.PictCom2)
        Me.Controls.Add(Me.PictCom1)
        Me.Controls.Add(Me.Pict2)
        Me.Controls.Add(Me.Pict1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "PhotBmPlay"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "PhotBmPlay (New)"
        Me.PictCom2.ResumeLayout(False)
        Me.PictCom2.PerformLayout()
        Me.PictCom1.ResumeLayout(False)
        Me.PictCom1.PerformLayout()
        CType(Me.Pict3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pict2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pict1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
