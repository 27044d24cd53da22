Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Runtime.InteropServices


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
    ''' <summary>
    ''' Class-level Dim is Private, so these fields are visible only inside this form, including its
    ''' other partial files.
    ''' </summary>
    Dim BmpHgtw As Integer 'bmp の　高さ
    Dim ScnHabaw As Integer 'ｽｸﾘｰ の　幅
    Dim ScnHabax As Integer 'ｽｸﾘｰ の　幅それ以上
    ''' <summary>
    ''' Public, so any class in the assembly can read and write it. Any range rule for it must be
    ''' checked wherever it is assigned.
    ''' </summary>
    Public WaiRit As Single
    Public Beki As Single ' ハイパスのカーブ
    Public WaiRit2 As Single

    Dim myColr As Color
    Dim ColrBytes As Integer

    Dim HyojBnbo As Single
    ''' <summary>
    ''' In VB.NET the As clause covers every name in the list, so all three are Integer.
    ''' </summary>
    Dim P1DspSansyo, Img1OnlyFlg, FukasMrk As Integer

    '-------- sua -----------
    Dim TeiSykFlg As Integer
    ''' <summary>
    ''' All three are Integer.
    ''' </summary>
    Dim B16Flag As Integer
    Dim B16Kakcho As Integer
    Dim GazoJoui As Integer

    '↓↓↓↓↓↓↓ 画像１に付けるテキスト及び、線（ベクトルによる線）
    Dim P1P2Kioku, StaMssg As String

    '↑↑↑↑↑↑↑↓↓↓↓↓↓↓↓ 画像２

    '↑↑↑↑↑↑↑↓↓↓↓↓↓↓↓ 画像３

    ''' <summary>
    ''' Both are Single.
    ''' </summary>
    Dim P3oldX, P3oldY As Single
    '-------------------------

    Dim NowDire, InFolda, InPatt As String
    ''' <summary>
    ''' All five are String and start as Nothing until assigned.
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
    ''' <summary>
    ''' Both are Single. Single keeps about seven significant digits, so large values lose their
    ''' fractional part.
    ''' </summary>
    Dim ProcTimr, ProcTim2 As Single
    ''' <summary>
    ''' All six are Integer.
    ''' </summary>
    Dim GbokCnt, RbokCnt, BbokCnt, GpekCnt, RpekCnt, BpekCnt As Integer
    Dim HistDai As Integer
    Dim RedFr, RedTo, GrnFr, GrnTo, BluFr, BluTo As Integer
    Dim KpmvMod As Integer
    Dim KpmvJkok As Single
    Dim Pct1Top, Pct1Lft As Integer
    ''' <summary>
    ''' Each of these lists declares every name with the type that ends the list.
    ''' </summary>
    Dim PicC2x, PicC1x, PicC1y, PicC2y As Integer
    Dim PicSx2, PicSx1, PicSy1, PicSy2, HyoOn, KwGrph As Integer
    Dim KClipFlg As Integer
    Dim AfinBFlg As Integer
    Dim P2hantei As Integer
    ''' <summary>
    ''' All eight are Double.
    ''' </summary>
    Dim Vy1Leng, Vx1Leng, Vx2Leng, Vy2Leng, RatioX, RatioY, RnobiX, RnobiY As Double
    Dim DOrgX, DOrgY As Integer

#Region "Windows フォーム デザイナで生成されたコード "
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' A Windows Forms Timer raises Tick on the UI thread. Its handler may touch controls directly,
	''' but long work inside it freezes the window until it returns.
	''' </summary>
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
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
