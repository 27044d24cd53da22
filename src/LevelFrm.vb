Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class LevelFrm
	Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナによって生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Components are released only on an explicit Dispose call, never from the finalizer path.
		' MyBase.Dispose still runs either way.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' ToolTip1 is not declared WithEvents, so no Handles clause can bind to its events.
    ''' </summary>
    Public ToolTip1 As ToolTip
    Public WithEvents SplPict As System.Windows.Forms.PictureBox
    Public WithEvents ComCls As System.Windows.Forms.Button
    Public WithEvents ComModosu As System.Windows.Forms.Button
    Public WithEvents ComHose As System.Windows.Forms.Button
    Public WithEvents ComReset As System.Windows.Forms.Button
    Public WithEvents Pict3 As System.Windows.Forms.PictureBox
    Public WithEvents Line4 As System.Windows.Forms.Label
    Public WithEvents LabMssg As System.Windows.Forms.Label
    Friend WithEvents Label1R As System.Windows.Forms.Label
    Friend WithEvents Label5L As System.Windows.Forms.Label
    Friend WithEvents Label3L As System.Windows.Forms.Label
    Friend WithEvents Label1L As System.Windows.Forms.Label
    Friend WithEvents Butt0R As System.Windows.Forms.Button
    Friend WithEvents Butt0L As System.Windows.Forms.Button
    Friend WithEvents TextShft As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents LabSihyo As System.Windows.Forms.Label
#End Region

	Public HoseShta As Integer
	''' <summary>
	''' A count of -1 means no entries. The arrays have bounds 0..500, so at most 501 entries fit
	''' and any index must stay at or below 500.
	''' </summary>
	Dim P3TxCnt As Integer = -1 'ÆùºÞÌ§¸¼®Ýî•ñÀ²Ìß ¶³Ñ (-1)‚ÍNONE
	''' <summary>
	''' The first dimension runs 0..2, giving three bytes per entry.
	''' </summary>
	Dim P3TColr(2, 500) As Byte '•¶Žš—ñF
	Dim P3TxtTb(500) As String '•¶Žš—ñ
	Dim P3TlocX(500) As Short 'ÆùºÞýt‘ÎÀ°¼Þ•`‰æÊ®ÞÝ¼®³
    Dim P3TlocY(500) As Short 'ÆùºÞýt‘ÎÀ°¼Þ•`‰æÊ®ÞÝ¼®³
	
	''' <summary>
	''' A count of -1 means no entries. These tables hold up to 2001 entries, with indexes 0..2000.
	''' </summary>
	Dim P3LiCnt As Integer = -1 'òÝÁ²Ìß ¶³Ñ (-1)‚ÍNONE
	''' <summary>
	''' Four bytes per entry, first index 0..3.
	''' </summary>
	Dim P3LColr(3, 2000) As Byte 'ò°ÝF
    ''' <summary>
    ''' Each entry holds four Short values, so every value must fit in -32768..32767.
    ''' </summary>
    Dim P3LinTb(3, 2000) As Short 'òÝÀ²ÌßÊX0,Y0,X1,Y1®³

    Dim KStart As Integer 'ƒ‰ƒCƒfƒBƒ“ƒOŠJŽnƒ|ƒCƒ“ƒ^

    '-------------------  •`‰æ´³À
    Dim OrgWdt As Integer
    Dim OrgHgt As Integer
    Dim TheWdt As Integer
    Dim TheHgt As Integer
    Dim ScnSpHaba As Integer
    ''' <summary>
    ''' VB gives the upper bound here, so each of these arrays starts with two elements, 0 and 1.
    ''' </summary>
    Dim BmpSpTb0(1) As Byte
    Dim BmpSpTb1(1) As Byte
    '-------------------  •`‰æ´³V
    Dim ShapWdth As Integer

    '-------------------------------- •â³®¸ÏÝ
    Dim HistTb(255, 2) As Integer '—­ÃÞ 0:ÍÞ½¶³Ñ ‚O¶³Ñ‚P·°¼®³‚P‚Q·°¼®³
    Dim HistDai As Integer

#Region "Œø‰ÊƒpƒŠƒ†"

    Dim RedFr As Integer 'R¶³Ñ•\¶³Ñ
    Dim RedTo As Integer 'R·°¼Þ–{¶³Ñ
    Dim GrnFr As Integer 'G¶³Ñ•\¶³Ñ
    Dim GrnTo As Integer 'G·°¼Þ–{¶³Ñ
    Dim BluFr As Integer 'B¶³Ñ•\¶³Ñ
    Dim BluTo As Integer 'B·°¼Þ–{¶³Ñ

    ''' <summary>
    ''' All four arrays share the upper bound 6, giving seven elements each, so they can be copied
    ''' element by element without a bounds error.
    ''' </summary>
    Dim LabichL(6) As Integer 'Œücal±²Ìß
    Dim LabichR(6) As Integer 'Œücal±²Ìß
    Dim LabichLold(6) As Integer 'Œücal±²Ìß
    Dim LabichRold(6) As Integer 'Œücal±²Ìß
#End Region

#Region "‚Ó‚Á‚­‚µ"

    ''' <summary>
    ''' The count starts at 0.
    ''' </summary>
    Dim ProcCnt As Integer = 0 'ƒ‰ƒCƒkŽž‚Üƒhƒ^¯ÌÞ½¶³Ñ (—ÝŒvF0‹¦—¯)

#End Region

    ''' <summary>
    ''' The preview flag starts at 0.
    ''' </summary>
    Dim PreViewOn As Integer = 0

    Dim NowBelt As Integer
    ''' <summary>
    ''' ButtShft starts at 1, not 0.
    ''' </summary>
    Dim ButtShft As Integer = 1

End Class
