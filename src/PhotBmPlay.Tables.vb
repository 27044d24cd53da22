Option Strict Off
Option Explicit On
Partial Friend Class PhotBmPlay
	Inherits System.Windows.Forms.Form
	'PhotBmPlay-------------------------------------------------------
	Public BmpTbx(1) As Byte
	Public BmpTb0(1) As Byte
	Public Pict1Fnam As String = ""
	Public Pict2Fnam As String = ""
	Public All_Start As Short = 0

	Public P1rePaint As Short = 0
	Public P2rePaint As Short = 0
	Public P3rePaint As Short = 0

	Public Tmr1Cnt As Short = 0
	Public ReNewCnt As Short = 0
	''' <summary>
	''' subBokash sets this back to 0 when it finishes and also in its error handler.
	''' </summary>
	Public SagyoChu As Short = 0

	Public BytTbl(400, 40) As Byte

	''' <summary>
	''' Declared with two entries here. subB16TonCrv123 reads it per pixel at CurY * ScnHaba2 + CurX
	''' * 3, plus 0, 1 and 2, so by then it must hold three Short values per pixel in rows of
	''' ScnHaba2 entries. Values 1..25499 are remapped and others are left alone.
	''' </summary>
	Public B16Tb2(1) As Short
	Public B16Undo As Short = 1
    ' PhotBmText
    Public P1TxCnt As Short = -1
	Public P1TxtTb(100) As String
	''' <summary>
	''' Parallel to P1TxtTb, P1TlocX and P1TlocY, which all end at index 100, so one index reaches
	''' all four. Changing one bound means changing them all.
	''' </summary>
	Public P1TColr(2, 100) As Byte
    Public P1TlocX(100) As Short
    Public P1TlocY(100) As Short
    ' PhotBmLine
    Public P1LiCnt As Short = -1
	Public P1LColr(3, 1000) As Byte
	''' <summary>
	''' Must keep the same upper bound, 1000, as P1LColr so both tables share one index.
	''' </summary>
	Public P1LinTb(3, 1000) As Short
    ' PhotBmText
    Public P2TxCnt As Short = -1
	''' <summary>
	''' Uses the P1TColr layout. The second index is shared with P2TxtTb, P2TlocX and P2TlocY, which
	''' also end at 100.
	''' </summary>
	Public P2TColr(2, 100) As Byte

	Public P2TxtTb(100) As String
    Public P2TlocX(100) As Short
	Public P2TlocY(100) As Short
    ' PhotBmLine
    Public P2LiCnt As Short = -1
	''' <summary>
	''' The second layer's line tables hold 101 entries, against 1001 for layer 1 and 2001 for layer
	''' 3. Any loop shared between layers must use each layer's own bound.
	''' </summary>
	Public P2LColr(3, 100) As Byte
	Public P2LinTb(3, 100) As Short
    ' PhotBmText
    Public P3Zone As Short = -1
    Public P3TxCnt As Short = -1
	''' <summary>
	''' The third layer's text tables share one index ending at 100, like the other two layers.
	''' </summary>
	Public P3TColr(2, 100) As Byte
	Public P3TxtTb(100) As String
    Public P3TlocX(100) As Short
	Public P3TlocY(100) As Short
    ' PhotBmLine
    Public P3LiCnt As Short = -1
    ''' <summary>
    ''' P3LinTb must keep this same upper bound, 2000, so one index reaches both third-layer line
    ''' tables.
    ''' </summary>
    Public P3LColr(3, 2000) As Byte
    Public P3LinTb(3, 2000) As Short

    Public UsrNam As String = ""
    Public LiceSw As String = "YES"

	''' <summary>
	''' One flag per level 0..255 and channel column (0 R, 1 G, 2 B). subBokash clears it and sets 1
	''' where HistTb counts no pixels. subBoke4 then keeps a smoothed value only if it lands on a
	''' flagged level.
	''' </summary>
	Public HistChk(255, 2) As Integer
    ''' <summary>
    ''' Pixel counts per level, with column 0 counting offset 2 (R), 1 counting G and 2 counting
    ''' offset 0 (B). subBokash zeroes all 256 rows before each scan, so counts never carry over
    ''' between runs.
    ''' </summary>
    Public HistTb(255, 2) As Integer


    ''' <summary>
    ''' Each of these coordinate and vector tables declares upper bound 1, giving two entries per
    ''' dimension.
    ''' </summary>
    Public ClipPnt(1, 1) As Integer
	Public AfinPnt(1, 3) As Integer
    ''' <summary>
    ''' Four entries, matching the second dimension of AfinPnt, which runs 0 to 3.
    ''' </summary>
    Public AfinBmoj(3) As String
	Public Vx1(1) As Double
	Public Vx2(1) As Double
    Public Vy1(1) As Double
    Public Vy2(1) As Double
    Public Ux1(1) As Double
    Public Ux2(1) As Double
    Public Uy1(1) As Double
    Public Uy2(1) As Double

    '--- 12/25-------------------------- 
  	Public Chk6Lvl As Integer = 0

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Owned components are released only on an explicit Dispose (Disposing True). The base
        ' form is disposed in both cases.
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' Declaring the controls WithEvents lets Handles clauses on this form's methods bind to their
    ''' events.
    ''' </summary>
    Public WithEvents ComScurv As Button
    Public WithEvents TextScurv As TextBox
    Public WithEvents TextScurG As TextBox
    Public WithEvents ComClipOff As Button
    Public WithEvents ComAGoKdai As Button
    Public WithEvents TextKdai_0 As TextBox
    Public WithEvents TextKdai_1 As TextBox
    Public WithEvents Option2 As RadioButton
    Public WithEvents Option1 As RadioButton
    Public WithEvents ComClipY2 As Button
    Public WithEvents ComClipX2 As Button
    Public WithEvents ComClipY1 As Button
    Public WithEvents ComClipX1 As Button
    Public WithEvents ComBaseClr As Button
    Public WithEvents ComCClsP1 As Button
    Public WithEvents TextRot As TextBox
    Public WithEvents ComAGoTrans As Button
    Public WithEvents ComClipGo As Button
    Public WithEvents ComBaseAfin As Button
    Public WithEvents ComARot As Button
    Public WithEvents ComClip As Button
    Public WithEvents TextWmix As TextBox
    Public WithEvents ComWaiCurv As Button
    Public WithEvents CheckWai As CheckBox
    Public WithEvents ComWaiGrph As Button
    Public WithEvents TextWaiBk As TextBox
    Public WithEvents TextWaiRt As TextBox
    Public WithEvents ComWaiInv As Button
    Public WithEvents ComSgose1 As Button
    Public WithEvents ComRead2 As Button
    Public WithEvents Txtsai2 As TextBox
    Public WithEvents Txtsaid As TextBox
    Public WithEvents ComSaid As Button
    Public WithEvents ComBkColr As Button
    Public WithEvents TxtRGB2 As TextBox
    Public WithEvents TxtRGB1 As TextBox
    Public WithEvents TxtRGB0 As TextBox
    Public WithEvents ComSLide As Button
    Public WithEvents TextSld0 As TextBox
    Public WithEvents TextSld1 As TextBox
    Public WithEvents TextSld2 As TextBox
    Public WithEvents TextSld3 As TextBox
    Public WithEvents TextSld4 As TextBox
    Public WithEvents Label13 As Label
    Public WithEvents Label8a As Label
    Public WithEvents Label8b As Label
    Public WithEvents LabClip As Label
    Public WithEvents Line12 As Label
    Public WithEvents Label7 As Label
    Public WithEvents Label41 As Label
    Public WithEvents Line10 As Label
    Public WithEvents Label40b As Label
    Public WithEvents Label40a As Label
    Public WithEvents Label38 As Label
    Public WithEvents Line9 As Label
    Public WithEvents Label37 As Label
    Public WithEvents Label36 As Label
    Public WithEvents Label35 As Label
    Public WithEvents Line4 As Label

End Class
