' Jobs 1-12: start, files, settings.
Public Class StartTests
    <Fact>
    Sub StartReadsTheShippedIniAndTheLicenceStaysRefused()
        ' With licensed:=False the licence switch keeps the program's own value, and every value
        ' checked here comes from the shipped PhotBmPlay.ini that Start copied into the fresh
        ' folder.
        Dim f = Start(licensed:=False)
        Assert.NotNull(f.Icon)
        Assert.Equal(".", f.TxtInpDir.Text)
        ' The settings string holds eight 0/1 flags, and the shipped ini gives 01100001.
        Assert.Equal("01100001", PhotStd.StdSett)
        Assert.StartsWith("NO", f.LiceSw)
        Assert.Contains("PhotBmPlay.ini", f.FilList1.Items.Cast(Of String)())
    End Sub

    <Fact>
    Sub FirstStartCopiesTheIniFromTheFolderChosenAndCancelCloses()
        ' When firstRun is given, Start copies no ini, so the program asks for a folder; the
        ' test's base directory holds the shipped files, and OK copies both of them into Dir.
        Dim f = Start(licensed:=False, firstRun:=Sub(s As FileSel)
                                                     s.dirLIST.Path = AppDomain.CurrentDomain.BaseDirectory
                                                     s.ComOK.PerformClick()
                                                 End Sub)
        Assert.True(File.Exists(Path.Combine(Dir, "PhotBmPlay.ini")) And File.Exists(Path.Combine(Dir, "PhotBkinou.txt")))
        Assert.Equal(".", f.TxtInpDir.Text)
        ' This second start again has no ini and is answered with Cancel. Exactly one box about
        ' the location appears and the form ends hidden, so Start hands it back before setting
        ' anything.
        f = Start(licensed:=False, firstRun:=Sub(s As FileSel) s.ComCancel.PerformClick())
        Assert.Contains("存在位置", Boxes.Single())
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Sub FileSelSetsTheFolderThePatternAndTheFile()
        Dim f = Start(), failed As Exception = Nothing
        Directory.CreateDirectory(Path.Combine(Dir, "Pics"))
        ' The two names differ in case: the "*.bmp" pattern lists both of them, while note.txt is
        ' left out of FilList1.
        For Each name In {"b.bmp", "C.Bmp"}
            Bmp(Path.Combine("Pics", name), 4, 4, Function(x, y) Color.Red)
        Next
        File.WriteAllText(Path.Combine(Dir, "Pics", "note.txt"), "")
        f.TxtInpDir.Text = Dir
        Dialogs(Sub() f.ComRefInDir.PerformClick(),
                Sub(s As FileSel)
                    s.dirLIST.Path = Path.Combine(Dir, "Pics")
                    s.Combo1.Text = "*.bmp"
                    s.filLIST.SelectedIndex = -1                ' a double-click where no file is
                    ' The double-click handler must not throw when no file is selected. Any
                    ' exception is kept and checked only after the dialog has closed.
                    Try : Raise(s.filLIST, "OnDoubleClick", EventArgs.Empty) : Catch ex As Exception : failed = ex : End Try
                    ' Index 1 is C.Bmp, which OK passes back to the main form as the file name.
                    s.filLIST.SelectedIndex = 1
                    s.ComOK.PerformClick()
                End Sub)
        Assert.Null(failed)
        Assert.Equal(Path.Combine(Dir, "Pics"), f.TxtInpDir.Text)
        Assert.Equal({"b.bmp", "C.Bmp"}, f.FilList1.Items.Cast(Of String)())
        Assert.Equal("C.Bmp", f.TxtBmpFnam.Text)
        ' Selecting an entry in FilList1 writes that name into TxtBmpFnam.
        f.FilList1.SelectedIndex = 0
        Assert.Equal("b.bmp", f.TxtBmpFnam.Text)
    End Sub

    <Fact>
    Sub DeleteAsksFirstAndRefusesMistakes()
        Dim f = Start()
        Bmp("x.bmp", 4, 4, Function(x, y) Color.Red)
        f.TxtInpDir.Text = Dir
        f.TxtBmpFnam.Text = "x.bmp"
        ' Dialogs answers the confirmation with No, so the file stays; the later Yes deletes it
        ' and clears the name box.
        Answer = "No"
        Dialogs(Sub() f.ButtDelFil.PerformClick())
        Assert.True(File.Exists(Path.Combine(Dir, "x.bmp")))
        Answer = "Yes"
        Dialogs(Sub() f.ButtDelFil.PerformClick())
        Assert.False(File.Exists(Path.Combine(Dir, "x.bmp")))
        Assert.Equal("", f.TxtBmpFnam.Text)
        ' An empty name box is refused without any box, and the name of a missing file gets a
        ' message of its own.
        f.ButtDelFil.PerformClick()
        Assert.Equal("(ﾌｧｲﾙ削除)ファイル名が不適切", f.LabMssg.Text)
        f.TxtBmpFnam.Text = "x.bmp"
        f.ButtDelFil.PerformClick()
        Assert.StartsWith("Fileは存在しない。", f.LabMssg.Text)
    End Sub

    <Fact>
    Sub UndoRestoresThePictureBeforeTheLastEdit()
        Dim f = Start()
        ' The picture is 41 by 30 pixels, so Px(40, 29) is its last pixel.
        Bmp("a.bmp", 41, 30, Function(x, y) Color.FromArgb(60, 40, 195))
        Read(f, "a.bmp")
        f.ComWhitBlck.PerformClick()
        ' Undo brings back the colour from before the monochrome step and then disables its own
        ' button.
        f.ComUndo.PerformClick()
        Assert.Equal("60,40,195", Px(40, 29))
        Assert.False(f.ComUndo.Enabled)
        Run(f, "ComUndo_Click", f.ComUndo, EventArgs.Empty)   ' the handler's own guard
        Assert.Equal("nop (undo)", f.LabMssg.Text)

        Raise(f.Check16b, "OnClick", EventArgs.Empty)          ' 16-bit undo goes to .\b16tb2.bin
        Read(f, "a.bmp")
        Directory.CreateDirectory(Path.Combine(Dir, "b16tb2.bin"))   ' so that copy can't be written
        f.TxtGamm0.Text = "2.0" : f.TxtGamm1.Text = "2.0" : f.TxtGamm2.Text = "2.0"
        ' Because the 16-bit undo copy cannot be written, the gamma step is not done and the
        ' picture keeps its colour.
        f.ComGamma.PerformClick()
        Assert.Equal("60,40,195", Px(40, 29))
        Directory.Delete(Path.Combine(Dir, "b16tb2.bin"))
        Dialogs(Sub() f.ComGamma.PerformClick())                ' the failed copy left the program free
        ' No "application busy." box appears, so the failed attempt did not leave the program
        ' marked busy, and this time the gamma is applied.
        Assert.DoesNotContain("application busy.", Boxes)
        Assert.NotEqual("60,40,195", Px(40, 29))
    End Sub

    <Fact>
    Sub SettingsBoxesSetTheSettings()
        Dim f = Start()
        Dialogs(Sub() Menu(f, 1),
                Sub(s As setting)
                    ' Clicking CheckBox1 and CheckBox8 flips the first and last flags, so 01100001
                    ' becomes 11100000.
                    Raise(s.CheckBox1, "OnClick", EventArgs.Empty)
                    Raise(s.CheckBox8, "OnClick", EventArgs.Empty)
                End Sub)
        Assert.Equal("11100000", PhotStd.StdSett)
        ' IntSett holds the same flags as numbers from index 1 on; index 0 is skipped here.
        Assert.Equal({1, 1, 1, 0, 0, 0, 0, 0}, PhotStd.IntSett.Skip(1))
        ' The message shows the eight flags in two groups of four.
        Assert.Equal("1110 0000", f.LabMssg.Text)
    End Sub

    <Fact>
    Sub MenuEntriesShowTheirInformation()
        Dim f = Start()
        ' Item 0 moves the picture back to Left 275 from wherever it was.
        f.Pict1.Left = 600
        Menu(f, 0)
        Assert.Equal({"Picture Home Position", "275"}, {f.LabMssg.Text, CStr(f.Pict1.Left)})
        Menu(f, 2)
        ' Item 2 fills P2TxtTb with texts, one of which holds ◆操作の要点◆.
        Assert.Contains(f.P2TxtTb, Function(t) t IsNot Nothing AndAlso t.Contains("◆操作の要点◆"))
        Dialogs(Sub() Menu(f, 3))
        Assert.Contains("PhotBmPlay(画像補正)", Boxes.Single())
        Menu(f, 4)
        Assert.StartsWith("in  ", f.LabMssg.Text)
        Menu(f, 5)
        Assert.StartsWith("ｿﾌﾄ起動回数=", f.LabMssg.Text)
        Menu(f, 6)
        Assert.Equal("#06:nop", f.LabMssg.Text)
        ' Items 6 and 17 only report their number, with nop.
        Menu(f, 17)
        Assert.Equal("#17:nop", f.LabMssg.Text)
        Menu(f, 13)
        ' Item 13 switches 16-bit undo off: B16Undo becomes 0 and list entry 13 is relabelled.
        Assert.Equal({"0", "16bit時Undo有"}, {CStr(f.B16Undo), f.ListBox1.Items(13)})
        Dim moving = f.LabMvmod.Text
        ' Item 14 changes the moving mode, which shows as a different LabMvmod text.
        Menu(f, 14)
        Assert.NotEqual(moving, f.LabMvmod.Text)
    End Sub

    <Fact>
    Sub LabMaintSetRegStoresTheCountAndRefusesText()
        Dim f = Start()
        ' LabMaint reads a "set_reg=" command from the file name box. A number is stored and
        ' reported, while text ends in an error message.
        f.TxtBmpFnam.Text = "set_reg=57"
        Raise(f.LabMaint, "OnClick", EventArgs.Empty)
        Assert.Equal("記録値を(57)にした。", f.LabMssg.Text)
        Dim stored = "57"
        Dim args = New Object() {stored}
        ' The stored value is sent through subxTran1, and args(0) is read after the call, so it
        ' must equal what funPhGetReg returns.
        Run(f, "subxTran1", args)
        Assert.Equal(args(0), Run(f, "funPhGetReg"))
        f.TxtBmpFnam.Text = "set_reg=abc"
        Raise(f.LabMaint, "OnClick", EventArgs.Empty)
        Assert.EndsWith(" err(LabMaint)", f.LabMssg.Text)
    End Sub

    <Fact>
    Sub ClosingAsksBeforeDroppingEditsAndKeepsTheUnlicensedIni()
        Dim f = Start()
        Bmp("a.bmp", 8, 8, Function(x, y) Color.Gray)
        Read(f, "a.bmp")
        ' The monochrome edit leaves unsaved work, so closing asks before going on.
        f.ComWhitBlck.PerformClick()
        ' This is an empty work picture that closing is expected to remove.
        File.WriteAllText(Path.Combine(Dir, "PhotBwrk.bmp"), "")
        Dim ini = File.ReadAllText(Path.Combine(Dir, "PhotBmPlay.ini"))
        Answer = "NO"
        Dialogs(AddressOf f.Close)
        Assert.True(f.Visible)
        Answer = "YES"
        f.LiceSw = "NO"
        ' With YES and the licence switch at NO, the form closes after two boxes in all; the work
        ' file is gone and the ini text is unchanged.
        Dialogs(AddressOf f.Close)
        Assert.Equal(2, Boxes.Count)
        Assert.False(File.Exists(Path.Combine(Dir, "PhotBwrk.bmp")))
        Assert.Equal(ini, File.ReadAllText(Path.Combine(Dir, "PhotBmPlay.ini")))
    End Sub
End Class
