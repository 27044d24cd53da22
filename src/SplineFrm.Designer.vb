<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplineFrm
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Option1 As System.Windows.Forms.RadioButton
	Public WithEvents Option2 As System.Windows.Forms.RadioButton
	Public WithEvents Option3 As System.Windows.Forms.RadioButton
	Public WithEvents Option0 As System.Windows.Forms.RadioButton
	Public WithEvents SplPict As System.Windows.Forms.PictureBox
	Public WithEvents ComCls As System.Windows.Forms.Button
	Public WithEvents ComModosu As System.Windows.Forms.Button
	Public WithEvents ComHose As System.Windows.Forms.Button
	Public WithEvents ComReset As System.Windows.Forms.Button
	Public WithEvents Pict3 As System.Windows.Forms.PictureBox
	Public WithEvents Line5 As System.Windows.Forms.Label
	Public WithEvents Line4 As System.Windows.Forms.Label
	Public WithEvents Line3 As System.Windows.Forms.Label
	Public WithEvents Line2 As System.Windows.Forms.Label
	Public WithEvents Line1 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents LabMssg As System.Windows.Forms.Label
	Public WithEvents LabBairi As System.Windows.Forms.Label
	Public WithEvents ButtReDsp As System.Windows.Forms.Button
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents LabZahyo As System.Windows.Forms.Label
	Friend WithEvents ButtoRD As System.Windows.Forms.Button
	Friend WithEvents ButtoLU As System.Windows.Forms.Button
	Friend WithEvents ButtoRdtb As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents LabDbg As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.Option1 = New System.Windows.Forms.RadioButton
		Me.Option2 = New System.Windows.Forms.RadioButton
		Me.Option3 = New System.Windows.Forms.RadioButton
		Me.Option0 = New System.Windows.Forms.RadioButton
		Me.SplPict = New System.Windows.Forms.PictureBox
		Me.ComCls = New System.Windows.Forms.Button
		Me.ComModosu = New System.Windows.Forms.Button
		Me.ComHose = New System.Windows.Forms.Button
		Me.ComReset = New System.Windows.Forms.Button
		Me.Pict3 = New System.Windows.Forms.PictureBox
		Me.Line5 = New System.Windows.Forms.Label
		Me.Line4 = New System.Windows.Forms.Label
		Me.Line3 = New System.Windows.Forms.Label
		Me.Line2 = New System.Windows.Forms.Label
		Me.Line1 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.LabMssg = New System.Windows.Forms.Label
		Me.LabBairi = New System.Windows.Forms.Label
		Me.ButtReDsp = New System.Windows.Forms.Button
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.LabZahyo = New System.Windows.Forms.Label
		Me.ButtoRD = New System.Windows.Forms.Button
		Me.ButtoLU = New System.Windows.Forms.Button
		Me.ButtoRdtb = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.LabDbg = New System.Windows.Forms.Label
		CType(Me.SplPict, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Pict3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Option1
		'
		Me.Option1.BackColor = System.Drawing.SystemColors.Control
		Me.Option1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.Location = New System.Drawing.Point(100, 275)
		Me.Option1.Name = "Option1"
		Me.Option1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option1.Size = New System.Drawing.Size(31, 16)
		Me.Option1.TabIndex = 13
		Me.Option1.TabStop = True
		Me.Option1.Text = "R"
		Me.Option1.UseVisualStyleBackColor = False
		'
		'Option2
		'
		Me.Option2.BackColor = System.Drawing.SystemColors.Control
		Me.Option2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option2.Location = New System.Drawing.Point(135, 275)
		Me.Option2.Name = "Option2"
		Me.Option2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option2.Size = New System.Drawing.Size(31, 16)
		Me.Option2.TabIndex = 12
		Me.Option2.TabStop = True
		Me.Option2.Text = "G"
		Me.Option2.UseVisualStyleBackColor = False
		'
		'Option3
		'
		Me.Option3.BackColor = System.Drawing.SystemColors.Control
		Me.Option3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option3.Location = New System.Drawing.Point(170, 275)
		Me.Option3.Name = "Option3"
		Me.Option3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option3.Size = New System.Drawing.Size(31, 16)
		Me.Option3.TabIndex = 11
		Me.Option3.TabStop = True
		Me.Option3.Text = "B"
		Me.Option3.UseVisualStyleBackColor = False
		'
		'Option0
		'
		Me.Option0.BackColor = System.Drawing.SystemColors.Control
		Me.Option0.Checked = True
		Me.Option0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Option0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option0.Location = New System.Drawing.Point(15, 274)
		Me.Option0.Name = "Option0"
		Me.Option0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Option0.Size = New System.Drawing.Size(51, 16)
		Me.Option0.TabIndex = 7
		Me.Option0.TabStop = True
		Me.Option0.Text = "RGB"
		Me.Option0.UseVisualStyleBackColor = False
		'
		'SplPict
		'
		Me.SplPict.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
		Me.SplPict.Cursor = System.Windows.Forms.Cursors.Default
		Me.SplPict.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SplPict.Location = New System.Drawing.Point(270, 5)
		Me.SplPict.Name = "SplPict"
		Me.SplPict.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SplPict.Size = New System.Drawing.Size(461, 566)
		Me.SplPict.TabIndex = 6
		Me.SplPict.TabStop = False
		'
		'ComCls
		'
		Me.ComCls.BackColor = System.Drawing.SystemColors.Control
		Me.ComCls.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComCls.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.ComCls.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ComCls.Location = New System.Drawing.Point(50, 310)
		Me.ComCls.Name = "ComCls"
		Me.ComCls.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComCls.Size = New System.Drawing.Size(41, 21)
		Me.ComCls.TabIndex = 3
		Me.ComCls.Text = "Clear"
		Me.ComCls.UseVisualStyleBackColor = False
		'
		'ComModosu
		'
		Me.ComModosu.BackColor = System.Drawing.SystemColors.Control
		Me.ComModosu.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComModosu.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.ComModosu.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ComModosu.Location = New System.Drawing.Point(205, 310)
		Me.ComModosu.Name = "ComModosu"
		Me.ComModosu.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComModosu.Size = New System.Drawing.Size(61, 21)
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
		Me.ComHose.Location = New System.Drawing.Point(140, 310)
		Me.ComHose.Name = "ComHose"
		Me.ComHose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComHose.Size = New System.Drawing.Size(66, 21)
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
		Me.ComReset.Location = New System.Drawing.Point(5, 310)
		Me.ComReset.Name = "ComReset"
		Me.ComReset.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComReset.Size = New System.Drawing.Size(46, 21)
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
		Me.Pict3.Location = New System.Drawing.Point(5, 5)
		Me.Pict3.Name = "Pict3"
		Me.Pict3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Pict3.Size = New System.Drawing.Size(261, 261)
		Me.Pict3.TabIndex = 0
		Me.Pict3.TabStop = False
		'
		'Line5
		'
		Me.Line5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Line5.Location = New System.Drawing.Point(5, 270)
		Me.Line5.Name = "Line5"
		Me.Line5.Size = New System.Drawing.Size(1, 35)
		Me.Line5.TabIndex = 14
		'
		'Line4
		'
		Me.Line4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Line4.Location = New System.Drawing.Point(265, 270)
		Me.Line4.Name = "Line4"
		Me.Line4.Size = New System.Drawing.Size(1, 35)
		Me.Line4.TabIndex = 15
		'
		'Line3
		'
		Me.Line3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Line3.Location = New System.Drawing.Point(5, 305)
		Me.Line3.Name = "Line3"
		Me.Line3.Size = New System.Drawing.Size(260, 1)
		Me.Line3.TabIndex = 16
		'
		'Line2
		'
		Me.Line2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Line2.Location = New System.Drawing.Point(5, 270)
		Me.Line2.Name = "Line2"
		Me.Line2.Size = New System.Drawing.Size(260, 1)
		Me.Line2.TabIndex = 17
		'
		'Line1
		'
		Me.Line1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Line1.Location = New System.Drawing.Point(90, 270)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(1, 35)
		Me.Line1.TabIndex = 18
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(20, 292)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(60, 12)
		Me.Label3.TabIndex = 10
		Me.Label3.Text = "３色同時に"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(120, 292)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(60, 12)
		Me.Label2.TabIndex = 9
		Me.Label2.Text = "３色別々に"
		'
		'LabMssg
		'
		Me.LabMssg.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.LabMssg.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabMssg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabMssg.Location = New System.Drawing.Point(5, 335)
		Me.LabMssg.Name = "LabMssg"
		Me.LabMssg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabMssg.Size = New System.Drawing.Size(261, 31)
		Me.LabMssg.TabIndex = 1
		Me.LabMssg.Text = "LabMssg"
		'
		'LabBairi
		'
		Me.LabBairi.AutoSize = True
		Me.LabBairi.BackColor = System.Drawing.SystemColors.Control
		Me.LabBairi.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabBairi.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LabBairi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabBairi.Location = New System.Drawing.Point(5, 390)
		Me.LabBairi.Name = "LabBairi"
		Me.LabBairi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabBairi.Size = New System.Drawing.Size(47, 12)
		Me.LabBairi.TabIndex = 19
		Me.LabBairi.Text = "LabBairi"
		'
		'ButtReDsp
		'
		Me.ButtReDsp.BackColor = System.Drawing.SystemColors.Control
		Me.ButtReDsp.Cursor = System.Windows.Forms.Cursors.Default
		Me.ButtReDsp.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.ButtReDsp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ButtReDsp.Location = New System.Drawing.Point(90, 310)
		Me.ButtReDsp.Name = "ButtReDsp"
		Me.ButtReDsp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ButtReDsp.Size = New System.Drawing.Size(46, 21)
		Me.ButtReDsp.TabIndex = 20
		Me.ButtReDsp.Text = "reDisp"
		Me.ButtReDsp.UseVisualStyleBackColor = False
		'
		'LabZahyo
		'
		Me.LabZahyo.AutoSize = True
		Me.LabZahyo.BackColor = System.Drawing.SystemColors.Control
		Me.LabZahyo.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabZahyo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LabZahyo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabZahyo.Location = New System.Drawing.Point(5, 370)
		Me.LabZahyo.Name = "LabZahyo"
		Me.LabZahyo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabZahyo.Size = New System.Drawing.Size(53, 12)
		Me.LabZahyo.TabIndex = 21
		Me.LabZahyo.Text = "LabZahyo"
		'
		'ButtoRD
		'
		Me.ButtoRD.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.ButtoRD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(96, Byte), Integer))
		Me.ButtoRD.Location = New System.Drawing.Point(225, 370)
		Me.ButtoRD.Name = "ButtoRD"
		Me.ButtoRD.Size = New System.Drawing.Size(40, 21)
		Me.ButtoRD.TabIndex = 26
		Me.ButtoRD.Text = "↓暗"
		Me.ButtoRD.UseVisualStyleBackColor = True
		'
		'ButtoLU
		'
		Me.ButtoLU.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.ButtoLU.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(96, Byte), Integer))
		Me.ButtoLU.Location = New System.Drawing.Point(185, 370)
		Me.ButtoLU.Name = "ButtoLU"
		Me.ButtoLU.Size = New System.Drawing.Size(40, 21)
		Me.ButtoLU.TabIndex = 27
		Me.ButtoLU.Text = "明↑"
		Me.ButtoLU.UseVisualStyleBackColor = True
		'
		'ButtoRdtb
		'
		Me.ButtoRdtb.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.ButtoRdtb.Location = New System.Drawing.Point(5, 410)
		Me.ButtoRdtb.Name = "ButtoRdtb"
		Me.ButtoRdtb.Size = New System.Drawing.Size(60, 19)
		Me.ButtoRdtb.TabIndex = 28
		Me.ButtoRdtb.Text = "read Tbl"
		Me.ButtoRdtb.UseVisualStyleBackColor = True
		Me.ButtoRdtb.Visible = False
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(96, Byte), Integer))
		Me.Label1.Location = New System.Drawing.Point(96, 371)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(89, 12)
		Me.Label1.TabIndex = 29
		Me.Label1.Text = "R_G_B 色調変更"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.Gray
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(5, 405)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(260, 2)
		Me.Label4.TabIndex = 30
		'
		'LabDbg
		'
		Me.LabDbg.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.LabDbg.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabDbg.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LabDbg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabDbg.Location = New System.Drawing.Point(5, 410)
		Me.LabDbg.Name = "LabDbg"
		Me.LabDbg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabDbg.Size = New System.Drawing.Size(261, 61)
		Me.LabDbg.TabIndex = 31
		Me.LabDbg.Text = "LabDbg"
		'
		'SplineFrm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(747, 588)
		Me.Controls.Add(Me.LabDbg)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.ButtoRdtb)
		Me.Controls.Add(Me.ButtoLU)
		Me.Controls.Add(Me.ButtoRD)
		Me.Controls.Add(Me.LabZahyo)
		Me.Controls.Add(Me.ButtReDsp)
		Me.Controls.Add(Me.LabBairi)
		Me.Controls.Add(Me.Option1)
		Me.Controls.Add(Me.Option2)
		Me.Controls.Add(Me.Option3)
		Me.Controls.Add(Me.Option0)
		Me.Controls.Add(Me.SplPict)
		Me.Controls.Add(Me.ComCls)
		Me.Controls.Add(Me.ComModosu)
		Me.Controls.Add(Me.ComHose)
		Me.Controls.Add(Me.ComReset)
		Me.Controls.Add(Me.Pict3)
		Me.Controls.Add(Me.Line5)
		Me.Controls.Add(Me.Line4)
		Me.Controls.Add(Me.Line3)
		Me.Controls.Add(Me.Line2)
		Me.Controls.Add(Me.Line1)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.LabMssg)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "SplineFrm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "TonalCurve"
		CType(Me.SplPict, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Pict3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
