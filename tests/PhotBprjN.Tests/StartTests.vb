Public Class StartTests
    <Fact>
    Sub StartReadsTheShippedIniAndTheLicenceStaysRefused()
        Dim f = Start(licensed:=False)
        Assert.NotNull(f.Icon)
        Assert.Equal(".", f.TxtInpDir.Text)
        Assert.Equal("01100001", PhotStd.StdSett)
        Assert.StartsWith("NO", f.LiceSw)
        Assert.Contains("PhotBmPlay.ini", f.FilList1.Items.Cast(Of String)())
    End Sub
End Class
