Option Strict Off
Option Explicit On
Partial Class LevelFrm
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナ で生成されたコード "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ComHstDai1 = New System.Windows.Forms.Button
        Me.ComHstDai0 = New System.Windows.Forms.Button
        Me.ButtBFcopy = New System.Windows.Forms.Button
        Me.Butt0R = New System.Windows.Forms.Button
        Me.Butt0L = New System.Windows.Forms.Button
        Me.TextShft = New System.Windows.Forms.TextBox
        Me.ButtChu = New System.Windows.Forms.Button
        Me.SplPict = New System.Windows.Forms.PictureBox
        Me.ComCls = New System.Windows.Forms.Button
        Me.ComModosu = New System.Windows.Forms.Button
        Me.ComHose = New System.Windows.Forms.Button
        Me.ComReset = New System.Windows.Forms.Button
        Me.Pict3 = New System.Windows.Forms.PictureBox
        Me.Line4 = New System.Windows.Forms.Label
        Me.LabMssg = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LabBairi = New System.Windows.Forms.Label
        Me.TxtRng_1 = New System.Windows.Forms.TextBox
        Me.TxtRng_2 = New System.Windows.Forms.TextBox
        Me.TxtRng_3 = New System.Windows.Forms.TextBox
        Me.TxtRng_4 = New System.Windows.Forms.TextBox
        Me.TxtRng_5 = New System.Windows.Forms.TextBox
        Me.TxtRng_6 = New System.Windows.Forms.TextBox
        Me.ComHstGrm = New System.Windows.Forms.Button
        Me.Shape1 = New System.Windows.Forms.Label
        Me.Line11 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.TextBox5R = New System.Windows.Forms.TextBox
        Me.TextBox5L = New System.Windows.Forms.TextBox
        Me.TextBox3R = New System.Windows.Forms.TextBox
        Me.TextBox3L = New System.Windows.Forms.TextBox
        Me.TextBox1R = New System.Windows.Forms.TextBox
        Me.TextBox1L = New System.Windows.Forms.TextBox
        Me.TextBox6R = New System.Windows.Forms.TextBox
        Me.TextBox4R = New System.Windows.Forms.TextBox
        Me.TextBox4L = New System.Windows.Forms.TextBox
        Me.TextBox2R = New System.Windows.Forms.TextBox
        Me.TextBox2L = New System.Windows.Forms.TextBox
        Me.TextBox6L = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6R = New System.Windows.Forms.Label
        Me.Label6L = New System.Windows.Forms.Label
        Me.Label4R = New System.Windows.Forms.Label
        Me.Label4L = New System.Windows.Forms.Label
        Me.Label2R = New System.Windows.Forms.Label
        Me.Label2L = New System.Windows.Forms.Label
        Me.Label5R = New System.Windows.Forms.Label
        Me.Label3R = New System.Windows.Forms.Label
        Me.Label1R = New System.Windows.Forms.Label
        Me.Label5L = New System.Windows.Forms.Label
        Me.Label3L = New System.Windows.Forms.Label
        Me.Label1L = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.LabSihyo = New System.Windows.Forms.Label
        Me.LabHosei = New System.Windows.Forms.Label
        CType(Me.SplPict, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pict3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComHstDai1
        '
        Me.ComHstDai1.BackColor = System.Drawing.SystemColors.Control
        Me.ComHstDai1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComHstDai1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComHstDai1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComHstDai1.Location = New System.Drawing.Point(90, 5)
        Me.ComHstDai1.Name = "ComHstDai1"
        Me.ComHstDai1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComHstDai1.Size = New System.Drawing.Size(21, 20)
        Me.ComHstDai1.TabIndex = 66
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
        Me.ComHstDai0.Location = New System.Drawing.Point(70, 5)
        Me.ComHstDai0.Name = "ComHstDai0"
        Me.ComHstDai0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComHstDai0.Size = New System.Drawing.Size(21, 20)
        Me.ComHstDai0.TabIndex = 65
        Me.ComHstDai0.Text = "＋"
        Me.ToolTip1.SetToolTip(Me.ComHstDai0, "ヒストグラム拡大")
        Me.ComHstDai0.UseVisualStyleBackColor = False
        '
        'ButtBFcopy
        '
        Me.ButtBFcopy.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtBFcopy.Location = New System.Drawing.Point(15, 30)
        Me.ButtBFcopy.Name = "ButtBFcopy"
        Me.ButtBFcopy.Size = New System.Drawing.Size(75, 20)
        Me.ButtBFcopy.TabIndex = 164
        Me.ButtBFcopy.Text = "下へ転記"
        Me.ToolTip1.SetToolTip(Me.ButtBFcopy, "ﾋｽﾄｸﾞﾗﾑレンジを下へcopy")
        Me.ButtBFcopy.UseVisualStyleBackColor = True
        '
        'Butt0R
        '
        Me.Butt0R.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Butt0R.Location = New System.Drawing.Point(155, 320)
        Me.Butt0R.Name = "Butt0R"
        Me.Butt0R.Size = New System.Drawing.Size(45, 20)
        Me.Butt0R.TabIndex = 188
        Me.Butt0R.Text = "Up→"
        Me.ToolTip1.SetToolTip(Me.Butt0R, "★ﾏｰｸのﾚﾍﾞﾙを上げる")
        Me.Butt0R.UseVisualStyleBackColor = True
        '
        'Butt0L
        '
        Me.Butt0L.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Butt0L.Location = New System.Drawing.Point(110, 320)
        Me.Butt0L.Name = "Butt0L"
        Me.Butt0L.Size = New System.Drawing.Size(45, 20)
        Me.Butt0L.TabIndex = 187
        Me.Butt0L.Text = "←Dn"
        Me.ToolTip1.SetToolTip(Me.Butt0L, "★ﾏｰｸのﾚﾍﾞﾙを下げる")
        Me.Butt0L.UseVisualStyleBackColor = True
        '
        'TextShft
        '
        Me.TextShft.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextShft.Location = New System.Drawing.Point(204, 320)
        Me.TextShft.Name = "TextShft"
        Me.TextShft.Size = New System.Drawing.Size(20, 19)
        Me.TextShft.TabIndex = 208
        Me.TextShft.Text = "1"
        Me.ToolTip1.SetToolTip(Me.TextShft, "ﾎﾞﾀﾝによるｼﾌﾄ量")
        '
        'ButtChu
        '
        Me.ButtChu.BackColor = System.Drawing.SystemColors.Control
        Me.ButtChu.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtChu.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtChu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtChu.Location = New System.Drawing.Point(48, 585)
        Me.ButtChu.Name = "ButtChu"
        Me.ButtChu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtChu.Size = New System.Drawing.Size(40, 20)
        Me.ButtChu.TabIndex = 216
        Me.ButtChu.Text = "中寄"
        Me.ToolTip1.SetToolTip(Me.ButtChu, "レベル指示値を3-252に")
        Me.ButtChu.UseVisualStyleBackColor = False
        '
        'SplPict
        '
        Me.SplPict.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.SplPict.Cursor = System.Windows.Forms.Cursors.Default
        Me.SplPict.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SplPict.Location = New System.Drawing.Point(280, 5)
        Me.SplPict.Name = "SplPict"
        Me.SplPict.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplPict.Size = New System.Drawing.Size(420, 375)
        Me.SplPict.TabIndex = 6
        Me.SplPict.TabStop = False
        '
        'ComCls
        '
        Me.ComCls.BackColor = System.Drawing.SystemColors.Control
        Me.ComCls.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComCls.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComCls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComCls.Location = New System.Drawing.Point(230, 317)
        Me.ComCls.Name = "ComCls"
        Me.ComCls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComCls.Size = New System.Drawing.Size(40, 18)
        Me.ComCls.TabIndex = 3
        Me.ComCls.Text = "clear"
        Me.ComCls.UseVisualStyleBackColor = False
        '
        'ComModosu
        '
        Me.ComModosu.BackColor = System.Drawing.SystemColors.Control
        Me.ComModosu.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComModosu.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComModosu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComModosu.Location = New System.Drawing.Point(149, 585)
        Me.ComModosu.Name = "ComModosu"
        Me.ComModosu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComModosu.Size = New System.Drawing.Size(63, 20)
        Me.ComModosu.TabIndex = 5
        Me.ComModosu.Text = "画像戻す"
        Me.ComModosu.UseVisualStyleBackColor = False
        '
        'ComHose
        '
        Me.ComHose.BackColor = System.Drawing.SystemColors.Control
        Me.ComHose.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComHose.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComHose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComHose.Location = New System.Drawing.Point(212, 585)
        Me.ComHose.Name = "ComHose"
        Me.ComHose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComHose.Size = New System.Drawing.Size(63, 20)
        Me.ComHose.TabIndex = 4
        Me.ComHose.Text = "画像補正"
        Me.ComHose.UseVisualStyleBackColor = False
        '
        'ComReset
        '
        Me.ComReset.BackColor = System.Drawing.SystemColors.Control
        Me.ComReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComReset.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComReset.Location = New System.Drawing.Point(5, 585)
        Me.ComReset.Name = "ComReset"
        Me.ComReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComReset.Size = New System.Drawing.Size(43, 20)
        Me.ComReset.TabIndex = 2
        Me.ComReset.Text = "Reset"
        Me.ComReset.UseVisualStyleBackColor = False
        '
        'Pict3
        '
        Me.Pict3.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Pict3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Pict3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Pict3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Pict3.Location = New System.Drawing.Point(7, 55)
        Me.Pict3.Name = "Pict3"
        Me.Pict3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Pict3.Size = New System.Drawing.Size(261, 261)
        Me.Pict3.TabIndex = 0
        Me.Pict3.TabStop = False
        '
        'Line4
        '
        Me.Line4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Line4.Location = New System.Drawing.Point(265, 270)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(1, 35)
        Me.Line4.TabIndex = 15
        '
        'LabMssg
        '
        Me.LabMssg.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LabMssg.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabMssg.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabMssg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabMssg.Location = New System.Drawing.Point(5, 610)
        Me.LabMssg.Name = "LabMssg"
        Me.LabMssg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabMssg.Size = New System.Drawing.Size(270, 40)
        Me.LabMssg.TabIndex = 1
        Me.LabMssg.Text = "LabMssg"
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'LabBairi
        '
        Me.LabBairi.AutoSize = True
        Me.LabBairi.Location = New System.Drawing.Point(140, 14)
        Me.LabBairi.Name = "LabBairi"
        Me.LabBairi.Size = New System.Drawing.Size(51, 13)
        Me.LabBairi.TabIndex = 21
        Me.LabBairi.Text = "LabBairi"
        '
        'TxtRng_1
        '
        Me.TxtRng_1.AcceptsReturn = True
        Me.TxtRng_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRng_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_1.Location = New System.Drawing.Point(95, 30)
        Me.TxtRng_1.MaxLength = 0
        Me.TxtRng_1.Name = "TxtRng_1"
        Me.TxtRng_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_1.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_1.TabIndex = 73
        Me.TxtRng_1.Text = "0"
        '
        'TxtRng_2
        '
        Me.TxtRng_2.AcceptsReturn = True
        Me.TxtRng_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRng_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_2.Location = New System.Drawing.Point(123, 30)
        Me.TxtRng_2.MaxLength = 0
        Me.TxtRng_2.Name = "TxtRng_2"
        Me.TxtRng_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_2.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_2.TabIndex = 72
        Me.TxtRng_2.Text = "0"
        '
        'TxtRng_3
        '
        Me.TxtRng_3.AcceptsReturn = True
        Me.TxtRng_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRng_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_3.Location = New System.Drawing.Point(155, 30)
        Me.TxtRng_3.MaxLength = 0
        Me.TxtRng_3.Name = "TxtRng_3"
        Me.TxtRng_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_3.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_3.TabIndex = 71
        Me.TxtRng_3.Text = "0"
        '
        'TxtRng_4
        '
        Me.TxtRng_4.AcceptsReturn = True
        Me.TxtRng_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRng_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_4.Location = New System.Drawing.Point(183, 30)
        Me.TxtRng_4.MaxLength = 0
        Me.TxtRng_4.Name = "TxtRng_4"
        Me.TxtRng_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_4.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_4.TabIndex = 70
        Me.TxtRng_4.Text = "0"
        '
        'TxtRng_5
        '
        Me.TxtRng_5.AcceptsReturn = True
        Me.TxtRng_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtRng_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_5.Location = New System.Drawing.Point(215, 30)
        Me.TxtRng_5.MaxLength = 0
        Me.TxtRng_5.Name = "TxtRng_5"
        Me.TxtRng_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_5.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_5.TabIndex = 69
        Me.TxtRng_5.Text = "0"
        '
        'TxtRng_6
        '
        Me.TxtRng_6.AcceptsReturn = True
        Me.TxtRng_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TxtRng_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRng_6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtRng_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRng_6.Location = New System.Drawing.Point(243, 30)
        Me.TxtRng_6.MaxLength = 0
        Me.TxtRng_6.Name = "TxtRng_6"
        Me.TxtRng_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRng_6.Size = New System.Drawing.Size(26, 19)
        Me.TxtRng_6.TabIndex = 68
        Me.TxtRng_6.Text = "0"
        '
        'ComHstGrm
        '
        Me.ComHstGrm.BackColor = System.Drawing.SystemColors.Control
        Me.ComHstGrm.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComHstGrm.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComHstGrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComHstGrm.Location = New System.Drawing.Point(5, 5)
        Me.ComHstGrm.Name = "ComHstGrm"
        Me.ComHstGrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComHstGrm.Size = New System.Drawing.Size(66, 20)
        Me.ComHstGrm.TabIndex = 64
        Me.ComHstGrm.Text = "ﾋｽﾄｸﾞﾗﾑ"
        Me.ComHstGrm.UseVisualStyleBackColor = False
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape1.Location = New System.Drawing.Point(140, 9)
        Me.Shape1.Name = "Shape1"
        Me.Shape1.Size = New System.Drawing.Size(130, 5)
        Me.Shape1.TabIndex = 162
        '
        'Line11
        '
        Me.Line11.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Line11.Location = New System.Drawing.Point(140, 5)
        Me.Line11.Name = "Line11"
        Me.Line11.Size = New System.Drawing.Size(130, 3)
        Me.Line11.TabIndex = 163
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(10, 320)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(64, 16)
        Me.CheckBox1.TabIndex = 207
        Me.CheckBox1.Text = "ﾌﾟﾚﾋﾞｭｰ"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TextBox5R
        '
        Me.TextBox5R.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox5R.Location = New System.Drawing.Point(105, 420)
        Me.TextBox5R.Name = "TextBox5R"
        Me.TextBox5R.Size = New System.Drawing.Size(31, 19)
        Me.TextBox5R.TabIndex = 179
        Me.TextBox5R.Text = "255"
        '
        'TextBox5L
        '
        Me.TextBox5L.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox5L.Location = New System.Drawing.Point(65, 420)
        Me.TextBox5L.Name = "TextBox5L"
        Me.TextBox5L.Size = New System.Drawing.Size(31, 19)
        Me.TextBox5L.TabIndex = 173
        Me.TextBox5L.Text = "0"
        '
        'TextBox3R
        '
        Me.TextBox3R.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3R.Location = New System.Drawing.Point(105, 385)
        Me.TextBox3R.Name = "TextBox3R"
        Me.TextBox3R.Size = New System.Drawing.Size(31, 19)
        Me.TextBox3R.TabIndex = 172
        Me.TextBox3R.Text = "255"
        '
        'TextBox3L
        '
        Me.TextBox3L.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3L.Location = New System.Drawing.Point(65, 385)
        Me.TextBox3L.Name = "TextBox3L"
        Me.TextBox3L.Size = New System.Drawing.Size(31, 19)
        Me.TextBox3L.TabIndex = 171
        Me.TextBox3L.Text = "0"
        '
        'TextBox1R
        '
        Me.TextBox1R.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1R.Location = New System.Drawing.Point(105, 350)
        Me.TextBox1R.Name = "TextBox1R"
        Me.TextBox1R.Size = New System.Drawing.Size(31, 19)
        Me.TextBox1R.TabIndex = 170
        Me.TextBox1R.Text = "255"
        '
        'TextBox1L
        '
        Me.TextBox1L.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1L.Location = New System.Drawing.Point(65, 350)
        Me.TextBox1L.Name = "TextBox1L"
        Me.TextBox1L.Size = New System.Drawing.Size(31, 19)
        Me.TextBox1L.TabIndex = 169
        Me.TextBox1L.Text = "0"
        '
        'TextBox6R
        '
        Me.TextBox6R.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox6R.Location = New System.Drawing.Point(185, 535)
        Me.TextBox6R.Name = "TextBox6R"
        Me.TextBox6R.Size = New System.Drawing.Size(31, 19)
        Me.TextBox6R.TabIndex = 180
        Me.TextBox6R.Text = "255"
        '
        'TextBox4R
        '
        Me.TextBox4R.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox4R.Location = New System.Drawing.Point(185, 500)
        Me.TextBox4R.Name = "TextBox4R"
        Me.TextBox4R.Size = New System.Drawing.Size(31, 19)
        Me.TextBox4R.TabIndex = 178
        Me.TextBox4R.Text = "255"
        '
        'TextBox4L
        '
        Me.TextBox4L.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox4L.Location = New System.Drawing.Point(145, 500)
        Me.TextBox4L.Name = "TextBox4L"
        Me.TextBox4L.Size = New System.Drawing.Size(31, 19)
        Me.TextBox4L.TabIndex = 177
        Me.TextBox4L.Text = "0"
        '
        'TextBox2R
        '
        Me.TextBox2R.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2R.Location = New System.Drawing.Point(185, 465)
        Me.TextBox2R.Name = "TextBox2R"
        Me.TextBox2R.Size = New System.Drawing.Size(31, 19)
        Me.TextBox2R.TabIndex = 176
        Me.TextBox2R.Text = "255"
        '
        'TextBox2L
        '
        Me.TextBox2L.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2L.Location = New System.Drawing.Point(145, 465)
        Me.TextBox2L.Name = "TextBox2L"
        Me.TextBox2L.Size = New System.Drawing.Size(31, 19)
        Me.TextBox2L.TabIndex = 175
        Me.TextBox2L.Text = "0"
        '
        'TextBox6L
        '
        Me.TextBox6L.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox6L.Location = New System.Drawing.Point(145, 535)
        Me.TextBox6L.Name = "TextBox6L"
        Me.TextBox6L.Size = New System.Drawing.Size(31, 19)
        Me.TextBox6L.TabIndex = 174
        Me.TextBox6L.Text = "0"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 555)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(255, 10)
        Me.Label6.TabIndex = 186
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 440)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(255, 10)
        Me.Label5.TabIndex = 185
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 520)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(255, 10)
        Me.Label4.TabIndex = 184
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 405)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(255, 10)
        Me.Label3.TabIndex = 183
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 485)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(255, 10)
        Me.Label2.TabIndex = 182
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 370)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(255, 10)
        Me.Label1.TabIndex = 181
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(10, 543)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(18, 12)
        Me.Label12.TabIndex = 206
        Me.Label12.Text = "To"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(10, 508)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 12)
        Me.Label11.TabIndex = 205
        Me.Label11.Text = "To"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(10, 428)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(31, 12)
        Me.Label10.TabIndex = 204
        Me.Label10.Text = "From"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(10, 393)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 12)
        Me.Label9.TabIndex = 203
        Me.Label9.Text = "From"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(10, 473)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(18, 12)
        Me.Label8.TabIndex = 202
        Me.Label8.Text = "To"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 358)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 12)
        Me.Label7.TabIndex = 201
        Me.Label7.Text = "From"
        '
        'Label6R
        '
        Me.Label6R.AutoSize = True
        Me.Label6R.BackColor = System.Drawing.Color.Transparent
        Me.Label6R.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6R.Location = New System.Drawing.Point(256, 564)
        Me.Label6R.Name = "Label6R"
        Me.Label6R.Size = New System.Drawing.Size(17, 12)
        Me.Label6R.TabIndex = 200
        Me.Label6R.Text = "△"
        '
        'Label6L
        '
        Me.Label6L.AutoSize = True
        Me.Label6L.BackColor = System.Drawing.Color.Transparent
        Me.Label6L.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6L.Location = New System.Drawing.Point(4, 564)
        Me.Label6L.Name = "Label6L"
        Me.Label6L.Size = New System.Drawing.Size(17, 12)
        Me.Label6L.TabIndex = 199
        Me.Label6L.Text = "▲"
        '
        'Label4R
        '
        Me.Label4R.AutoSize = True
        Me.Label4R.BackColor = System.Drawing.Color.Transparent
        Me.Label4R.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4R.Location = New System.Drawing.Point(256, 529)
        Me.Label4R.Name = "Label4R"
        Me.Label4R.Size = New System.Drawing.Size(17, 12)
        Me.Label4R.TabIndex = 198
        Me.Label4R.Text = "△"
        '
        'Label4L
        '
        Me.Label4L.AutoSize = True
        Me.Label4L.BackColor = System.Drawing.Color.Transparent
        Me.Label4L.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4L.Location = New System.Drawing.Point(4, 529)
        Me.Label4L.Name = "Label4L"
        Me.Label4L.Size = New System.Drawing.Size(17, 12)
        Me.Label4L.TabIndex = 197
        Me.Label4L.Text = "▲"
        '
        'Label2R
        '
        Me.Label2R.AutoSize = True
        Me.Label2R.BackColor = System.Drawing.Color.Transparent
        Me.Label2R.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2R.Location = New System.Drawing.Point(256, 494)
        Me.Label2R.Name = "Label2R"
        Me.Label2R.Size = New System.Drawing.Size(17, 12)
        Me.Label2R.TabIndex = 196
        Me.Label2R.Text = "△"
        '
        'Label2L
        '
        Me.Label2L.AutoSize = True
        Me.Label2L.BackColor = System.Drawing.Color.Transparent
        Me.Label2L.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2L.Location = New System.Drawing.Point(4, 494)
        Me.Label2L.Name = "Label2L"
        Me.Label2L.Size = New System.Drawing.Size(17, 12)
        Me.Label2L.TabIndex = 195
        Me.Label2L.Text = "▲"
        '
        'Label5R
        '
        Me.Label5R.AutoSize = True
        Me.Label5R.BackColor = System.Drawing.Color.Transparent
        Me.Label5R.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5R.Location = New System.Drawing.Point(256, 449)
        Me.Label5R.Name = "Label5R"
        Me.Label5R.Size = New System.Drawing.Size(17, 12)
        Me.Label5R.TabIndex = 194
        Me.Label5R.Text = "△"
        '
        'Label3R
        '
        Me.Label3R.AutoSize = True
        Me.Label3R.BackColor = System.Drawing.Color.Transparent
        Me.Label3R.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3R.Location = New System.Drawing.Point(256, 414)
        Me.Label3R.Name = "Label3R"
        Me.Label3R.Size = New System.Drawing.Size(17, 12)
        Me.Label3R.TabIndex = 193
        Me.Label3R.Text = "△"
        '
        'Label1R
        '
        Me.Label1R.AutoSize = True
        Me.Label1R.BackColor = System.Drawing.Color.Transparent
        Me.Label1R.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1R.Location = New System.Drawing.Point(256, 379)
        Me.Label1R.Name = "Label1R"
        Me.Label1R.Size = New System.Drawing.Size(17, 12)
        Me.Label1R.TabIndex = 192
        Me.Label1R.Text = "△"
        '
        'Label5L
        '
        Me.Label5L.AutoSize = True
        Me.Label5L.BackColor = System.Drawing.Color.Transparent
        Me.Label5L.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5L.Location = New System.Drawing.Point(4, 449)
        Me.Label5L.Name = "Label5L"
        Me.Label5L.Size = New System.Drawing.Size(17, 12)
        Me.Label5L.TabIndex = 191
        Me.Label5L.Text = "▲"
        '
        'Label3L
        '
        Me.Label3L.AutoSize = True
        Me.Label3L.BackColor = System.Drawing.Color.Transparent
        Me.Label3L.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3L.Location = New System.Drawing.Point(4, 414)
        Me.Label3L.Name = "Label3L"
        Me.Label3L.Size = New System.Drawing.Size(17, 12)
        Me.Label3L.TabIndex = 190
        Me.Label3L.Text = "▲"
        '
        'Label1L
        '
        Me.Label1L.AutoSize = True
        Me.Label1L.BackColor = System.Drawing.Color.Transparent
        Me.Label1L.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1L.Location = New System.Drawing.Point(4, 379)
        Me.Label1L.Name = "Label1L"
        Me.Label1L.Size = New System.Drawing.Size(17, 12)
        Me.Label1L.TabIndex = 189
        Me.Label1L.Text = "▲"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Gray
        Me.Label13.Location = New System.Drawing.Point(2, 577)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(273, 2)
        Me.Label13.TabIndex = 209
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Gray
        Me.Label14.Location = New System.Drawing.Point(2, 460)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(271, 2)
        Me.Label14.TabIndex = 210
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Gray
        Me.Label15.Location = New System.Drawing.Point(2, 345)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(271, 2)
        Me.Label15.TabIndex = 211
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Gray
        Me.Label16.Location = New System.Drawing.Point(2, 345)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(2, 232)
        Me.Label16.TabIndex = 212
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Gray
        Me.Label17.Location = New System.Drawing.Point(273, 345)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(2, 232)
        Me.Label17.TabIndex = 213
        '
        'LabSihyo
        '
        Me.LabSihyo.AutoSize = True
        Me.LabSihyo.BackColor = System.Drawing.Color.Transparent
        Me.LabSihyo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabSihyo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.LabSihyo.Location = New System.Drawing.Point(90, 325)
        Me.LabSihyo.Name = "LabSihyo"
        Me.LabSihyo.Size = New System.Drawing.Size(17, 12)
        Me.LabSihyo.TabIndex = 214
        Me.LabSihyo.Text = "★"
        '
        'LabHosei
        '
        Me.LabHosei.AutoSize = True
        Me.LabHosei.BackColor = System.Drawing.Color.White
        Me.LabHosei.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabHosei.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabHosei.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabHosei.Location = New System.Drawing.Point(93, 588)
        Me.LabHosei.Name = "LabHosei"
        Me.LabHosei.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabHosei.Size = New System.Drawing.Size(49, 12)
        Me.LabHosei.TabIndex = 215
        Me.LabHosei.Text = "補正した"
        Me.LabHosei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabHosei.Visible = False
        '
        'LevelFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(712, 656)
        Me.Controls.Add(Me.ButtChu)
        Me.Controls.Add(Me.LabHosei)
        Me.Controls.Add(Me.ComReset)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TextShft)
        Me.Controls.Add(Me.TextBox5R)
        Me.Controls.Add(Me.TextBox5L)
        Me.Controls.Add(Me.TextBox3R)
        Me.Controls.Add(Me.TextBox3L)
        Me.Controls.Add(Me.TextBox1R)
        Me.Controls.Add(Me.TextBox1L)
        Me.Controls.Add(Me.TextBox6R)
        Me.Controls.Add(Me.TextBox4R)
        Me.Controls.Add(Me.TextBox4L)
        Me.Controls.Add(Me.TextBox2R)
        Me.Controls.Add(Me.TextBox2L)
        Me.Controls.Add(Me.TextBox6L)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6R)
        Me.Controls.Add(Me.Label6L)
        Me.Controls.Add(Me.Label4R)
        Me.Controls.Add(Me.Label4L)
        Me.Controls.Add(Me.Label2R)
        Me.Controls.Add(Me.Label2L)
        Me.Controls.Add(Me.Label5R)
        Me.Controls.Add(Me.Label3R)
        Me.Controls.Add(Me.Label1R)
        Me.Controls.Add(Me.Label5L)
        Me.Controls.Add(Me.Label3L)
        Me.Controls.Add(Me.Label1L)
        Me.Controls.Add(Me.Butt0R)
        Me.Controls.Add(Me.Butt0L)
        Me.Controls.Add(Me.ComCls)
        Me.Controls.Add(Me.ButtBFcopy)
        Me.Controls.Add(Me.Shape1)
        Me.Controls.Add(Me.Line11)
        Me.Controls.Add(Me.TxtRng_1)
        Me.Controls.Add(Me.TxtRng_2)
        Me.Controls.Add(Me.TxtRng_3)
        Me.Controls.Add(Me.TxtRng_4)
        Me.Controls.Add(Me.TxtRng_5)
        Me.Controls.Add(Me.TxtRng_6)
        Me.Controls.Add(Me.ComHstDai1)
        Me.Controls.Add(Me.ComHstDai0)
        Me.Controls.Add(Me.ComHstGrm)
        Me.Controls.Add(Me.SplPict)
        Me.Controls.Add(Me.ComHose)
        Me.Controls.Add(Me.Pict3)
        Me.Controls.Add(Me.Line4)
        Me.Controls.Add(Me.LabMssg)
        Me.Controls.Add(Me.LabBairi)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.ComModosu)
        Me.Controls.Add(Me.LabSihyo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "LevelFrm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Level Slider"
        CType(Me.SplPict, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pict3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
