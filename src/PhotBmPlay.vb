Option Strict Off
Option Explicit On



<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class PhotBmPlay
    Inherits System.Windows.Forms.Form


    '************************************************
    '*      ２枚の画像を、編集する                  *
    '*                                              *
    '*   （このプログラムはＶＢ６対応である).       *
    '*                                              *
    '*        2003/07/21   partialに分割完了        *
    '************************************************
    Dim BmpWdtw As Integer 'bmp の　幅
    Dim BmpHgtw As Integer 'bmp の　高さ
    Dim ScnHabaw As Integer 'ｽｸﾘｰ の　幅
    Dim ScnHabax As Integer 'ｽｸﾘｰ の　幅それ以上
    ''' <summary>
    ''' Unlike the Dim fields around them, WaiRit and WaiRit2 are Public, so code outside this form
    ''' can read and set them directly.
    ''' </summary>
    Public WaiRit As Single
    ''' <summary>
    ''' Beki is also a Public Single, so changing its type affects any outside code that assigns it.
    ''' </summary>
    Public Beki As Single ' ハイパスのカーブ
    Public WaiRit2 As Single

    Dim myColr As Color
    Dim ColrBytes As Integer

    Dim HyojBnbo As Single
    ''' <summary>
    ''' In VB.NET a single As clause applies to every name in the list, so all three of these are
    ''' Integer, not just the last; this holds for each multi-name declaration below.
    ''' </summary>
    Dim P1DspSansyo, Img1OnlyFlg, FukasMrk As Integer

    '-------- sua -----------
    Dim TeiSykFlg As Integer
    Dim B16Flag As Integer
    Dim B16Kakcho As Integer
    Dim GazoJoui As Integer

    '↓↓↓↓↓↓↓ 画像１に付けるテキスト及び、線（ベクトルによる線）
    Dim P1P2Kioku, StaMssg As String

    '↑↑↑↑↑↑↑↓↓↓↓↓↓↓↓ 画像２

    '↑↑↑↑↑↑↑↓↓↓↓↓↓↓↓ 画像３

    Dim P3oldX, P3oldY As Single
    '-------------------------

    Dim NowDire, InFolda, InPatt As String
    ''' <summary>
    ''' Class-level String fields stay Nothing until something assigns them.
    ''' </summary>
    Dim LicText As String
    Dim SeiGen As String
    Dim NowDate As String
    Dim UsedCnt As Integer
    Dim iniDataEr As Integer
    Dim RegChi As String
    ''' <summary>
    ''' This is a compile-time constant. Its exact characters and their order are part of its value,
    ''' so no character may be changed, removed or reordered.
    ''' </summary>
    Const GykTbl As String = " ,"";~':%()+*!?^\lq9NwBeVr2&#<@>-=C5AtXpyZuLiJb3asdfvhj7oEkH[/].|`OMgQ6RcTKUY0zxWF18PDIS4nGm{_}$"
    Dim workFnam As String

    Dim KundoFuka As Integer
    Dim KCancel As Integer
    Dim ShapWdth As Integer
    Dim ProcTimr, ProcTim2 As Single
    ''' <summary>
    ''' All six counters are Integer and start at zero when the form is created.
    ''' </summary>
    Dim GbokCnt, RbokCnt, BbokCnt, GpekCnt, RpekCnt, BpekCnt As Integer
    Dim HistDai As Integer
    Dim RedFr, RedTo, GrnFr, GrnTo, BluFr, BluTo As Integer
    Dim KpmvMod As Integer
    Dim KpmvJkok As Single
    Dim Pct1Top, Pct1Lft As Integer
    Dim PicC2x, PicC1x, PicC1y, PicC2y As Integer
    Dim PicSx2, PicSx1, PicSy1, PicSy2, HyoOn, KwGrph As Integer
    Dim KClipFlg As Integer
    Dim AfinBFlg As Integer
    Dim P2hantei As Integer
    ''' <summary>
    ''' Every name in this list, RatioX and RnobiY included, is Double, so arithmetic on them is
    ''' floating point.
    ''' </summary>
    Dim Vy1Leng, Vx1Leng, Vx2Leng, Vy2Leng, RatioX, RatioY, RnobiX, RnobiY As Double
    Dim DOrgX, DOrgY As Integer

#Region "Windows フォーム デザイナで生成されたコード "
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' ToolTip1 is Public and lacks WithEvents, so its events cannot be bound with Handles clauses,
	''' while the WithEvents controls below can be.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets a Timer1 Tick handler be attached by a Handles clause in another part of
	''' this partial class.
	''' </summary>
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	''' <summary>
	''' These controls are Friend, so any code in the same assembly can reach them, not only this
	''' form.
	''' </summary>
	Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
	Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
	Friend WithEvents TextHyoj As System.Windows.Forms.TextBox
	Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
	Friend WithEvents LabXpcom2 As System.Windows.Forms.Label
	Friend WithEvents CheckHst1 As System.Windows.Forms.CheckBox
	Friend WithEvents TextDsiz As System.Windows.Forms.TextBox
	Friend WithEvents Check5 As System.Windows.Forms.CheckBox
	Friend WithEvents CheckLvl As System.Windows.Forms.CheckBox
#End Region

End Class
