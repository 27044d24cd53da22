<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FileSel
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
	Public WithEvents Combo1 As System.Windows.Forms.ComboBox
	Public WithEvents ComCancel As System.Windows.Forms.Button
	Public WithEvents ComOK As System.Windows.Forms.Button
	Public WithEvents Drive1 As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
	Public WithEvents dirLIST As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents filLIST As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents LabDebug As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Combo1 = New System.Windows.Forms.ComboBox
		Me.ComCancel = New System.Windows.Forms.Button
		Me.ComOK = New System.Windows.Forms.Button
		Me.Drive1 = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
		Me.dirLIST = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.filLIST = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.LabDebug = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'Combo1
		'
		Me.Combo1.BackColor = System.Drawing.SystemColors.Window
		Me.Combo1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Combo1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Combo1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Combo1.Location = New System.Drawing.Point(5, 235)
		Me.Combo1.Name = "Combo1"
		Me.Combo1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Combo1.Size = New System.Drawing.Size(171, 24)
		Me.Combo1.Sorted = True
		Me.Combo1.TabIndex = 8
		Me.Combo1.Text = "Combo1"
		'
		'ComCancel
		'
		Me.ComCancel.BackColor = System.Drawing.SystemColors.Control
		Me.ComCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ComCancel.Location = New System.Drawing.Point(8, 315)
		Me.ComCancel.Name = "ComCancel"
		Me.ComCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComCancel.Size = New System.Drawing.Size(81, 26)
		Me.ComCancel.TabIndex = 7
		Me.ComCancel.Text = "Cancel"
		Me.ComCancel.UseVisualStyleBackColor = False
		'
		'ComOK
		'
		Me.ComOK.BackColor = System.Drawing.SystemColors.Control
		Me.ComOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ComOK.Location = New System.Drawing.Point(275, 315)
		Me.ComOK.Name = "ComOK"
		Me.ComOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComOK.Size = New System.Drawing.Size(81, 26)
		Me.ComOK.TabIndex = 6
		Me.ComOK.Text = "OK"
		Me.ComOK.UseVisualStyleBackColor = False
		'
		'Drive1
		'
		Me.Drive1.BackColor = System.Drawing.SystemColors.Window
		Me.Drive1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Drive1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Drive1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Drive1.FormattingEnabled = True
		Me.Drive1.Location = New System.Drawing.Point(190, 235)
		Me.Drive1.Name = "Drive1"
		Me.Drive1.Size = New System.Drawing.Size(166, 24)
		Me.Drive1.TabIndex = 3
		'
		'dirLIST
		'
		Me.dirLIST.BackColor = System.Drawing.SystemColors.Window
		Me.dirLIST.Cursor = System.Windows.Forms.Cursors.Default
		Me.dirLIST.Font = New System.Drawing.Font("ＭＳ ゴシック", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.dirLIST.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dirLIST.FormattingEnabled = True
		Me.dirLIST.IntegralHeight = False
		Me.dirLIST.Location = New System.Drawing.Point(190, 15)
		Me.dirLIST.Name = "dirLIST"
		Me.dirLIST.Size = New System.Drawing.Size(166, 200)
		Me.dirLIST.TabIndex = 2
		'
		'Text1
		'
		Me.Text1.AcceptsReturn = True
		Me.Text1.BackColor = System.Drawing.SystemColors.Window
		Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text1.Location = New System.Drawing.Point(5, 15)
		Me.Text1.MaxLength = 0
		Me.Text1.Name = "Text1"
		Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text1.Size = New System.Drawing.Size(171, 24)
		Me.Text1.TabIndex = 1
		Me.Text1.Text = "Text1"
		'
		'filLIST
		'
		Me.filLIST.BackColor = System.Drawing.SystemColors.Window
		Me.filLIST.Cursor = System.Windows.Forms.Cursors.Default
		Me.filLIST.Font = New System.Drawing.Font("ＭＳ ゴシック", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.filLIST.ForeColor = System.Drawing.SystemColors.WindowText
		Me.filLIST.FormattingEnabled = True
		Me.filLIST.Location = New System.Drawing.Point(5, 40)
		Me.filLIST.Name = "filLIST"
		Me.filLIST.Pattern = "*.*"
		Me.filLIST.Size = New System.Drawing.Size(171, 148)
		Me.filLIST.TabIndex = 0
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(5, 220)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(89, 15)
		Me.Label4.TabIndex = 11
		Me.Label4.Text = "FileExtention"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(190, 220)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(40, 15)
		Me.Label3.TabIndex = 10
		Me.Label3.Text = "Drive"
		'
		'LabDebug
		'
		Me.LabDebug.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.LabDebug.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabDebug.ForeColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(30, Byte), Integer))
		Me.LabDebug.Location = New System.Drawing.Point(10, 270)
		Me.LabDebug.Name = "LabDebug"
		Me.LabDebug.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabDebug.Size = New System.Drawing.Size(345, 37)
		Me.LabDebug.TabIndex = 9
		Me.LabDebug.Text = "LabDebug"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(190, 0)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(66, 15)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "Directory"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(5, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(65, 15)
		Me.Label1.TabIndex = 4
		Me.Label1.Text = "FileName"
		'
		'FileSel
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(362, 351)
		Me.ControlBox = False
		Me.Controls.Add(Me.Combo1)
		Me.Controls.Add(Me.ComCancel)
		Me.Controls.Add(Me.ComOK)
		Me.Controls.Add(Me.Drive1)
		Me.Controls.Add(Me.dirLIST)
		Me.Controls.Add(Me.Text1)
		Me.Controls.Add(Me.filLIST)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.LabDebug)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(357, 97)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FileSel"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "ファイル選択"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
