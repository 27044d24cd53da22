''' <summary>
''' Holds shared state reached from form code: the BmpTb2 and BmpTb4 byte buffers, with widths,
''' heights and row strides for the images numbered 1, 2 and 4. It also holds 256-entry Single
''' tables (CrvTb and TonCrv0–3, one per 8-bit level), and several paired X/Y Integer arrays of 11
''' entries, each set with its own Integer. IntSett keeps the eight digits read from StdSett at
''' indexes 1–8.
''' </summary>
Module PhotStd
    Public BmpTb2() As Byte = New Byte(1) {}
    Public BmpTb4() As Byte = New Byte(1) {}
    Public Xsokwai() As Integer = New Integer(10) {}
    Public Ysokwai() As Integer = New Integer(10) {}
    Public ScnHaba1, ScnHaba2, ScnHaba4 As Integer
    Public BmpWdt1, BmpHgt1 As Integer
    Public BmpWdt2, BmpHgt2 As Integer
    Public BmpWdt4, BmpHgt4 As Integer
    Public CrvTb() As Single = New Single(255) {}
    Public Nsokwai As Integer
    Public Lens2SplCnt As Integer
    Public Nsokbak As Integer
    Public Nsokba0 As Integer
    Public Nsokba1 As Integer
    Public Nsokba2 As Integer
    Public Nsokba3 As Integer
    Public Xsokbak() As Integer = New Integer(10) {}
    Public Ysokbak() As Integer = New Integer(10) {}
    Public Xsokba0() As Integer = New Integer(10) {}
    Public Ysokba0() As Integer = New Integer(10) {}
    Public Xsokba1() As Integer = New Integer(10) {}
    Public Ysokba1() As Integer = New Integer(10) {}
    Public Xsokba2() As Integer = New Integer(10) {}
    Public Ysokba2() As Integer = New Integer(10) {}
    Public Xsokba3() As Integer = New Integer(10) {}
    Public Ysokba3() As Integer = New Integer(10) {}
    Public TonCrv0() As Single = New Single(255) {}
    Public TonCrv1() As Single = New Single(255) {}
    Public TonCrv2() As Single = New Single(255) {}
    Public TonCrv3() As Single = New Single(255) {}
    Public IntSett() As Integer = New Integer(8) {}
    Public StdSett As String
End Module
