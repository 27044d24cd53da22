Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Shared test code: the main form made as My.MyApplication makes it, in a fresh working folder with
' the shipped files, behind the licence check by the test's own hand, and a user's answers to the
' dialogs that a click opens.
Friend Module UI
    Public Dir As String
    Public Boxes As New List(Of String)   ' texts of the message boxes, mBoxFrm and InputBox seen
    Public Answer As String = "Yes"        ' the button that answers them
    Public Typed As String = Nothing       ' typed into an InputBox first, when set
    Public ReadOnly Gradient As Func(Of Integer, Integer, Color) = Function(x, y) Color.FromArgb(50 + 2 * x, 30 + 3 * y, 80 + x + y)
    Const All As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    ' firstRun, when given, answers the dialog of a first start in a folder without the ini.
    Function Start(Optional licensed As Boolean = True, Optional firstRun As Action(Of Form) = Nothing) As PhotBmPlay
        With Global.PhotBprjN.My.MyProject.Forms       ' each test is a new process of the program
            .PhotBmPlay = Nothing : .LevelFrm = Nothing : .SplineFrm = Nothing : .Lens2Spline = Nothing : .FileSel = Nothing
        End With
        If Dir IsNot Nothing AndAlso Directory.Exists(Dir) Then Directory.Delete(Dir, True)
        Dir = Path.Combine(Path.GetTempPath(), "PhotB" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(Dir)
        For Each name In If(firstRun Is Nothing, {"PhotBmPlay.ini", "PhotBkinou.txt"}, {})
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), Path.Combine(Dir, name))
        Next
        Environment.CurrentDirectory = Dir
        Boxes.Clear() : Answer = "Yes" : Typed = Nothing
        PhotStd.BmpWdt1 = 0 : PhotStd.BmpHgt1 = 0 : PhotStd.BmpWdt2 = 0 : PhotStd.BmpHgt2 = 0 : PhotStd.BmpWdt4 = 0
        PhotStd.ScnHaba1 = 0 : PhotStd.ScnHaba2 = 0 : PhotStd.Lens2SplCnt = 0 : PhotStd.Nsokwai = 0
        Dim f = Global.PhotBprjN.My.MyProject.Forms.PhotBmPlay
        If firstRun Is Nothing Then f.Show() Else Dialogs(AddressOf f.Show, firstRun)
        If f.IsDisposed Then Return f
        f.Timer1.Enabled = False
        f.All_Start = 0              ' the first tick's licence box is not shown
        If licensed Then f.LiceSw = "YES" : Field(f, "SeiGen") = "991230"
        Return f
    End Function

    Property Field(o As Object, name As String) As Object
        Get
            Return o.GetType().GetField(name, All).GetValue(o)
        End Get
        Set(value As Object)
            o.GetType().GetField(name, All).SetValue(o, value)
        End Set
    End Property

    ' A protected On... method of a control, as a user's mouse or key raises it.
    Sub Raise(c As Control, method As String, e As EventArgs)
        c.GetType().GetMethod(method, All, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    Sub Mouse(c As Control, method As String, x As Integer, y As Integer, Optional b As MouseButtons = MouseButtons.Left)
        Raise(c, method, New MouseEventArgs(b, 1, x, y, 0))
    End Sub

    Sub Menu(f As PhotBmPlay, index As Integer)
        f.ListBox1.SelectedIndex = index
        Raise(f.ListBox1, "OnClick", EventArgs.Empty)
    End Sub

    Function Run(o As Object, method As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(method, All).Invoke(o, args)
    End Function

    Sub Bmp(name As String, w As Integer, h As Integer, color As Func(Of Integer, Integer, Color))
        Using b As New Bitmap(w, h, Imaging.PixelFormat.Format24bppRgb)
            For y = 0 To h - 1
                For x = 0 To w - 1
                    b.SetPixel(x, y, color(x, y))
                Next
            Next
            b.Save(Path.Combine(Dir, name), Imaging.ImageFormat.Bmp)
        End Using
    End Sub

    Sub Read(f As PhotBmPlay, name As String)
        f.TxtInpDir.Text = Dir
        f.TxtBmpFnam.Text = name
        f.ComBReadImg.PerformClick()
    End Sub

    ' The working picture's pixel (x, y) as R,G,B.
    Function Px(x As Integer, y As Integer) As String
        Dim a = y * PhotStd.ScnHaba2 + x * 3
        Return PhotStd.BmpTb2(a + 2) & "," & PhotStd.BmpTb2(a + 1) & "," & PhotStd.BmpTb2(a)
    End Function

    ' Runs act. Meanwhile each step is done, one a tick, on the sub-form it opened (which is closed
    ' after the last), and every box is answered from a second timer, since a timer does not tick
    ' again while its own step waits in a box.
    Sub Dialogs(act As Action, ParamArray steps As Action(Of Form)())
        Dim i = 0
        Dim boxTimer As New Timer With {.Interval = 150}
        Dim stepTimer As New Timer With {.Interval = 250}
        AddHandler boxTimer.Tick,
            Sub()
                Dim box = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Visible AndAlso IsBox(o))
                If box Is Nothing Then Return
                Dim text = If(TypeOf box Is mBoxFrm, CType(box, mBoxFrm).Label1.Text, CStr(If(box.GetType().GetField("msgbox_text", All)?.GetValue(box), "")))
                Dim buttons = box.Controls.OfType(Of Button)().Where(Function(b) b.Visible).ToList()
                For Each c In box.Controls.OfType(Of Label)() : text &= c.Text : Next
                For Each t In box.Controls.OfType(Of TextBox)()
                    If Typed IsNot Nothing Then t.Text = Typed
                Next
                Boxes.Add(text)
                Dim pick = buttons.FirstOrDefault(Function(b) String.Compare(b.Text.Replace("&", ""), Answer, True) = 0)
                If pick Is Nothing Then pick = buttons.FirstOrDefault(Function(b) b.Text = "OK")
                If pick Is Nothing Then box.Close() Else pick.PerformClick()
            End Sub
        AddHandler stepTimer.Tick,
            Sub()
                If Application.OpenForms.Cast(Of Form)().Any(Function(o) o.Visible AndAlso IsBox(o)) Then Return
                Dim form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Visible AndAlso o.Modal)
                If form Is Nothing OrElse CType(form.GetType().GetProperty("Timer1", All)?.GetValue(form), Timer)?.Enabled Then Return   ' its own setup first
                If i < steps.Length Then
                    i += 1
                    steps(i - 1)(form)
                Else
                    form.Close()
                End If
            End Sub
        boxTimer.Start() : stepTimer.Start()
        Try
            act()
        Finally
            boxTimer.Dispose() : stepTimer.Dispose()
        End Try
    End Sub

    Private Function IsBox(o As Form) As Boolean
        Return TypeOf o Is mBoxFrm OrElse o.GetType() Is GetType(Form) OrElse o.GetType().Name = "MessageBoxForm"
    End Function
End Module
