' The helpers of mdlMain that the jobs rest on, called as the program calls them.
Public Class HelperTests

    <Fact>
    Public Sub CountsAndValuesRoundTrip()
        Assert.Equal(20.9F, mdlMain.Str2Single("209", 1))
        Assert.Equal("209", mdlMain.Single2Str(20.9F, 1))
        Assert.Equal("0.50", mdlMain.GasValue(mdlMain.Str2Single(" 50", 2), 2))
        Assert.Equal("300ppm", mdlMain.GasValue(300, 0, "ppm "))
        ' A disabled limit ("********") reads as a negative value.
        Assert.Equal(-1.0F, mdlMain.Str2Single("********", 1))
    End Sub

    <Fact>
    Public Sub Hex2SingleIsBigEndianIeee()
        Assert.Equal(1000.0F, mdlMain.Hex2Single("447A0000"))
        Assert.Equal(0.0F, mdlMain.ValidFloat(mdlMain.Hex2Single("FFFFFFFF")))
    End Sub

    <Fact>
    Public Sub SplitCsvKeepsQuotedCommas()
        Assert.Equal(New String() {"1,3-Butadiene", "C4H6", "0.85"}, mdlMain.SplitCsv("""1,3-Butadiene"",C4H6,0.85"))
        Assert.Equal(New String() {"a", "", "b"}, mdlMain.SplitCsv("a,,b"))
    End Sub

    <Fact>
    Public Sub BinDateGivesTwoDigitsAByte()
        Assert.Equal("240315103000", mdlMain.binDate(New Byte() {24, 3, 15, 10, 30, 0}))
    End Sub
End Class
