<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Lens2Spline
#Region "Windows フォーム デザイナで生成されたコード "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'この呼び出しは、Windows フォーム デザイナで必要です。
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
    Public WithEvents TextPer As System.Windows.Forms.TextBox
    Public WithEvents ComCls As System.Windows.Forms.Button
    Public WithEvents ComDspSpl As System.Windows.Forms.Button
    Public WithEvents ComReset As System.Windows.Forms.Button
    Public WithEvents Pict3 As System.Windows.Forms.PictureBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents LabMssg As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.TextPer = New System.Windows.Forms.TextBox
        Me.ComCls = New System.Windows.Forms.Button
        Me.ComDspSpl = New System.Windows.Forms.Button
        Me.ComReset = New System.Windows.Forms.Button
        Me.Pict3 = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabMssg = New System.Windows.Forms.Label
        Me.ButtReDisp = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ButtYwrite = New System.Windows.Forms.Button
        Me.ButtYread = New System.Windows.Forms.Button
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.LabFiName = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.LabMss2 = New System.Windows.Forms.Label
        Me.ButtDel = New System.Windows.Forms.Button
        CType(Me.Pict3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextPer
        '
        Me.TextPer.AcceptsReturn = True
        Me.TextPer.BackColor = System.Drawing.SystemColors.Window
        Me.TextPer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextPer.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextPer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextPer.Location = New System.Drawing.Point(330, 270)
        Me.TextPer.MaxLength = 0
        Me.TextPer.Name = "TextPer"
        Me.TextPer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextPer.Size = New System.Drawing.Size(61, 20)
        Me.TextPer.TabIndex = 7
        Me.TextPer.Text = "TextPer"
        '
        'ComCls
        '
        Me.ComCls.BackColor = System.Drawing.SystemColors.Control
        Me.ComCls.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComCls.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComCls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComCls.Location = New System.Drawing.Point(210, 270)
        Me.ComCls.Name = "ComCls"
        Me.ComCls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComCls.Size = New System.Drawing.Size(45, 20)
        Me.ComCls.TabIndex = 4
        Me.ComCls.Text = "Clear"
        Me.ComCls.UseVisualStyleBackColor = False
        Me.ComCls.Visible = False
        '
        'ComDspSpl
        '
        Me.ComDspSpl.BackColor = System.Drawing.SystemColors.Control
        Me.ComDspSpl.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComDspSpl.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComDspSpl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComDspSpl.Location = New System.Drawing.Point(60, 270)
        Me.ComDspSpl.Name = "ComDspSpl"
        Me.ComDspSpl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComDspSpl.Size = New System.Drawing.Size(50, 20)
        Me.ComDspSpl.TabIndex = 2
        Me.ComDspSpl.Text = "Dsplay"
        Me.ComDspSpl.UseVisualStyleBackColor = False
        '
        'ComReset
        '
        Me.ComReset.BackColor = System.Drawing.SystemColors.Control
        Me.ComReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComReset.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComReset.Location = New System.Drawing.Point(5, 270)
        Me.ComReset.Name = "ComReset"
        Me.ComReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComReset.Size = New System.Drawing.Size(50, 20)
        Me.ComReset.TabIndex = 3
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
        Me.Pict3.Size = New System.Drawing.Size(389, 261)
        Me.Pict3.TabIndex = 0
        Me.Pict3.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(285, 275)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(43, 12)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "歪率(%)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(5, 331)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "歪曲定義"
        '
        'LabMssg
        '
        Me.LabMssg.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LabMssg.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabMssg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabMssg.Location = New System.Drawing.Point(5, 295)
        Me.LabMssg.Name = "LabMssg"
        Me.LabMssg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabMssg.Size = New System.Drawing.Size(385, 28)
        Me.LabMssg.TabIndex = 1
        Me.LabMssg.Text = "LabMssg"
        '
        'ButtReDisp
        '
        Me.ButtReDisp.BackColor = System.Drawing.SystemColors.Control
        Me.ButtReDisp.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtReDisp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtReDisp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtReDisp.Location = New System.Drawing.Point(255, 270)
        Me.ButtReDisp.Name = "ButtReDisp"
        Me.ButtReDisp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtReDisp.Size = New System.Drawing.Size(25, 20)
        Me.ButtReDisp.TabIndex = 9
        Me.ButtReDisp.Text = "Re"
        Me.ButtReDisp.UseVisualStyleBackColor = False
        Me.ButtReDisp.Visible = False
        '
        'Timer1
        '
        '
        'ButtYwrite
        '
        Me.ButtYwrite.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtYwrite.Location = New System.Drawing.Point(60, 350)
        Me.ButtYwrite.Name = "ButtYwrite"
        Me.ButtYwrite.Size = New System.Drawing.Size(50, 20)
        Me.ButtYwrite.TabIndex = 10
        Me.ButtYwrite.Text = "保存"
        Me.ButtYwrite.UseVisualStyleBackColor = True
        '
        'ButtYread
        '
        Me.ButtYread.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtYread.Location = New System.Drawing.Point(5, 350)
        Me.ButtYread.Name = "ButtYread"
        Me.ButtYread.Size = New System.Drawing.Size(50, 20)
        Me.ButtYread.TabIndex = 11
        Me.ButtYread.Text = "読込"
        Me.ButtYread.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(270, 350)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(120, 64)
        Me.ListBox1.TabIndex = 12
        '
        'LabFiName
        '
        Me.LabFiName.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabFiName.Location = New System.Drawing.Point(60, 330)
        Me.LabFiName.Name = "LabFiName"
        Me.LabFiName.Size = New System.Drawing.Size(205, 15)
        Me.LabFiName.TabIndex = 13
        Me.LabFiName.Text = "LabFiName"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(270, 328)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(120, 20)
        Me.TextBox1.TabIndex = 14
        '
        'LabMss2
        '
        Me.LabMss2.AutoSize = True
        Me.LabMss2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabMss2.Location = New System.Drawing.Point(3, 380)
        Me.LabMss2.Name = "LabMss2"
        Me.LabMss2.Size = New System.Drawing.Size(47, 12)
        Me.LabMss2.TabIndex = 15
        Me.LabMss2.Text = "LabMss2"
        '
        'ButtDel
        '
        Me.ButtDel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtDel.Location = New System.Drawing.Point(230, 350)
        Me.ButtDel.Name = "ButtDel"
        Me.ButtDel.Size = New System.Drawing.Size(35, 20)
        Me.ButtDel.TabIndex = 16
        Me.ButtDel.Text = "del"
        Me.ButtDel.UseVisualStyleBackColor = True
        '
        'Lens2Spline
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(399, 418)
        Me.Controls.Add(Me.ButtDel)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.LabFiName)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.ButtYread)
        Me.Controls.Add(Me.ButtYwrite)
        Me.Controls.Add(Me.ButtReDisp)
        Me.Controls.Add(Me.TextPer)
        Me.Controls.Add(Me.ComCls)
        Me.Controls.Add(Me.ComDspSpl)
        Me.Controls.Add(Me.ComReset)
        Me.Controls.Add(Me.Pict3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabMssg)
        Me.Controls.Add(Me.LabMss2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Location = New System.Drawing.Point(481, 80)
        Me.Name = "Lens2Spline"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SplineCurve"
        CType(Me.Pict3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ButtReDisp As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ButtYwrite As System.Windows.Forms.Button
    Friend WithEvents ButtYread As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents LabFiName As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents LabMss2 As System.Windows.Forms.Label
    Friend WithEvents ButtDel As System.Windows.Forms.Button
#End Region
End Class
