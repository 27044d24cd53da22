Option Strict Off
Option Explicit On

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class LevelFrm
	Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナによって生成されたコード "
	''' <summary>
	''' MyBase.New must be the first statement in a VB constructor, so the base Form is fully set up
	''' before InitializeComponent runs.
	''' </summary>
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
    ''' ToolTip1 is declared without WithEvents, so no Handles clause can bind to its events, unlike
    ''' the controls below it.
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
	''' A count of -1 means no entries.
	''' </summary>
	Dim P3TxCnt As Integer = -1
	''' <summary>
	''' VB bounds are inclusive upper limits, so this holds three Byte values for each of 501
	''' entries (indexes 0 to 500), the same entry range as P3TxtTb, P3TlocX and P3TlocY; any index
	''' above 500 raises IndexOutOfRangeException.
	''' </summary>
	Dim P3TColr(2, 500) As Byte
	Dim P3TxtTb(500) As String
	Dim P3TlocX(500) As Short
    Dim P3TlocY(500) As Short
	
	''' <summary>
	''' A count of -1 means no entries.
	''' </summary>
	Dim P3LiCnt As Integer = -1
	''' <summary>
	''' Both tables hold four values per entry for 2001 entries (indexes 0 to 2000): Byte values
	''' here and Short values in P3LinTb.
	''' </summary>
	Dim P3LColr(3, 2000) As Byte
    Dim P3LinTb(3, 2000) As Short

    Dim KStart As Integer

    Dim OrgWdt As Integer
    Dim OrgHgt As Integer
    Dim TheWdt As Integer
    Dim TheHgt As Integer
    Dim ScnSpHaba As Integer
    ''' <summary>
    ''' Each array starts with two elements, indexes 0 and 1.
    ''' </summary>
    Dim BmpSpTb0(1) As Byte
    Dim BmpSpTb1(1) As Byte
    Dim ShapWdth As Integer

    ''' <summary>
    ''' 256 rows, indexes 0 to 255, one for each possible Byte value, by three columns.
    ''' </summary>
    Dim HistTb(255, 2) As Integer
    Dim HistDai As Integer

    Dim RedFr As Integer
    Dim RedTo As Integer
    Dim GrnFr As Integer
    Dim GrnTo As Integer
    Dim BluFr As Integer
    Dim BluTo As Integer

    ''' <summary>
    ''' Each array has seven elements, indexes 0 to 6; the Old arrays have the same shape, so their
    ''' values line up element by element with LabichL and LabichR.
    ''' </summary>
    Dim LabichL(6) As Integer
    Dim LabichR(6) As Integer
    Dim LabichLold(6) As Integer
    Dim LabichRold(6) As Integer

    Dim ProcCnt As Integer = 0

    Dim PreViewOn As Integer = 0

    Dim NowBelt As Integer
    Dim ButtShft As Integer = 1

End Class
