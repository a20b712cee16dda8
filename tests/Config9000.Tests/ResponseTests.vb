' cls9000.setResponse: replies and .seq lines into the properties the forms read (protocol.md §2-§3).
Public Class ResponseTests

    ' The six-channel GJ reply of protocol.md §2.2 (O2, CO, H2S, CH4 double range NCF, VOC PIF, unused).
    Private Const GJ As String = "GJ,R, O2    OXYGEN    25.0    25.0     0.1     0.1vol%vol%000, CO        CO     500     500       1       1ppm ppm 000,H2S       H2S    30.0    30.0     0.1     0.1ppm ppm 000,CH4   METHANE   100.0     100     0.5       1vol%%LEL101,VOC ISOBUTYLE    6000   100.0       1     0.1ppm ppm 108,---                 0       0       0       0        000"

    <Fact>
    Public Sub ReadSweepRepliesFillTheProperties()
        ' A fresh cls9000 is filled only through setResponse, and each read reply below lands in
        ' its own command's R record.
        Dim d As New cls9000
        d.setResponse("GM,R,111110", 0)
        ' GM carries one digit per channel, so the six digits of "111110" become six bytes in
        ' channel order.
        Assert.Equal(New Byte() {1, 1, 1, 1, 1, 0}, d.cmdGM.R.Ch)
        ' A7: channel and alarm type in hex, limits as H/L range + integer count; disabled limits stay text.
        d.setResponse("A7,R,03,02,H      25,L     500,H********,L--------", 0)
        ' cmdA7 is indexed by the channel field "03". The alarm type "02" is read as hex, giving
        ' 2.
        With d.cmdA7(3).R
            Assert.Equal(CByte(2), .AlarmType)
            ' A limit field such as "H      25" splits into its range letter and a trimmed number,
            ' so Data is "25" without the padding.
            Assert.Equal("H", .Warning.RangeStr) : Assert.Equal("25", .Warning.Data)
            Assert.Equal("L", .Alarm.RangeStr) : Assert.Equal("500", .Alarm.Data)
            ' The starred and dashed STEL and TWA fields are not numbers, and they are kept
            ' exactly as received.
            Assert.Equal("********", .Stel.Data) : Assert.Equal("--------", .Twa.Data)
        End With
        ' LK: channel 05 is slot 2, the value is hex.
        d.setResponse("LK,R,05,0A", 0)
        ' Channels start at 03, so channel 05 lands at index 2, and "0A" read as hex gives 10.
        Assert.Equal(CByte(10), d.cmdLK(2).R)
        ' XZ/XS: "**" is the selection, otherwise the hex index; padding is dropped.
        d.setResponse("XZ,R,**,ZONE 1          ", 0)
        d.setResponse("XS,R,7F,USER 127        ", 0)
        ' cmdXZ with no index returns the "**" entry, with the trailing spaces of the fixed-width
        ' name trimmed.
        Assert.Equal("ZONE 1", d.cmdXZ())
        ' "7F" read as hex selects slot 127.
        Assert.Equal("USER 127", d.cmdXS(127))
        d.setResponse("HC,R,240315103000", 0)
        ' The twelve digits are read as two-digit year, month, day, hour, minute and second:
        ' 24,03,15,10,30,00.
        Assert.Equal(New DateTime(2024, 3, 15, 10, 30, 0), d.cmdHC.R)
        ' The reply's time is in the past compared with the clock running the test, and Diff comes
        ' out negative for it.
        Assert.True(d.cmdHC.Diff < TimeSpan.Zero)
        ' DH (live): status, mode, alarm states, battery, readings with the point placed.
        d.setResponse("DH,R,0001,02,00,03,00,00,00,00,3.9V,4,H20.9,H0,H0.0,L12,H0,H0", 0)
        With d.cmdDH.R
            ' The fields after status and mode are per-channel alarm states, so the second of them
            ' ("03") is AlarmSts.Ch(1).
            Assert.Equal(CUShort(1), .Status) : Assert.Equal(CByte(3), .AlarmSts.Ch(1))
            Assert.Equal("3.9V", .Battery) : Assert.Equal(CByte(4), .BatteryIcon)
            ' Each reading is a range letter plus a value, so "L12" on the fourth channel gives
            ' RangeStr "L".
            Assert.Equal("20.9", .Ch(0).Data) : Assert.Equal("L", .Ch(3).RangeStr)
        End With
    End Sub

    <Fact>
    Public Sub GjRecordsGiveValuesAndTheirDecimalPoints()
        Dim d As New cls9000
        ' Each GJ channel record is fixed-width, so the fields are found by position and not by
        ' splitting on spaces.
        d.setResponse(GJ, 0)
        With d.cmdGJ.R
            Assert.Equal("O2", .Ch(0).GasName3) : Assert.Equal("OXYGEN", .Ch(0).GasName)
            ' The point count comes from the full-scale text: "25.0" has one decimal, giving Point
            ' 1.
            Assert.Equal(25.0F, .Ch(0).Hi.FullScale) : Assert.Equal(CByte(1), .Ch(0).Hi.Point)
            Assert.Equal(0.1F, .Ch(0).Hi.Digit) : Assert.Equal("vol%", .Ch(0).Hi.Unit)
            ' CO's "500" has no decimal, so Point is 0.
            Assert.Equal(CByte(0), .Ch(1).Hi.Point)
            ' Double range: each range has its own point and unit.
            Assert.Equal(CByte(1), .Ch(3).DoubleRange) : Assert.Equal(cls9000.SensorType.NCF, .Ch(3).SensorType)
            ' For CH4 the high range "100.0" gives Point 1 and the low range "100" gives Point 0.
            ' The 8-character unit field splits into "vol%" for the high range and "%LEL" for the
            ' low range.
            Assert.Equal(CByte(1), .Ch(3).Hi.Point) : Assert.Equal(CByte(0), .Ch(3).Lo.Point)
            Assert.Equal(0.5F, .Ch(3).Hi.Digit) : Assert.Equal("%LEL", .Ch(3).Lo.Unit)
            Assert.Equal(6000.0F, .Ch(4).Hi.FullScale) : Assert.Equal(cls9000.SensorType.PIF, .Ch(4).SensorType)
            ' The unused channel keeps its "---" name, and its blank unit becomes an empty string.
            Assert.Equal("---", .Ch(5).GasName3) : Assert.Equal("", .Ch(5).Hi.Unit)
        End With
    End Sub

    <Fact>
    Public Sub L9ListGrowsAndEntryZeroStartsItAnew()
        Dim d As New cls9000
        ' Entry index 0000 starts channel 3's list. The hex ratios 00002710 and 00002AF8 become
        ' 10000 and 11000, and the last field is the base-gas flag.
        d.setResponse("L9,R,3,0000,CH4,METHANE,,,,,00002710,00002AF8,00003A98,01", 0)
        ' Entry 0001 appends to the list, and FFFFFFFF is read unsigned as UInteger.MaxValue.
        d.setResponse("L9,R,3,0001,C3H,PROPANE,,,,,FFFFFFFF,00000000,00000001,00", 0)
        With d.cmdL9(3).R
            Assert.Equal(2, .List.Length)
            Assert.Equal("METHANE", .List(0).GasName) : Assert.Equal(CUInt(10000), .List(0).ratioISO)
            Assert.Equal(CUInt(11000), .List(0).ratioIEC) : Assert.Equal(CByte(1), .List(0).BaseGasFlag)
            Assert.Equal("C3H", .List(1).GasName3) : Assert.Equal(UInteger.MaxValue, .List(1).ratioISO)
        End With
        ' Each channel has its own list, so this entry on channel 5 leaves channel 3's two entries
        ' in place.
        d.setResponse("L9,R,5,0000,H2,HYDROGEN,,,,,00009C40,00009C40,00009C40,00", 0)
        ' Entry 0000 on channel 3 discards the earlier list and leaves a list of length one.
        d.setResponse("L9,R,3,0000,CO,CARBON MON,,,,,00000001,00000001,00000001,00", 0)
        Assert.Equal("CARBON MON", d.cmdL9(3).R.List(0).GasName)
        Assert.Equal(1, d.cmdL9(3).R.List.Length)
        Assert.Equal("HYDROGEN", d.cmdL9(5).R.List(0).GasName)
    End Sub

    <Fact>
    Public Sub PidRepliesGoToTheLampOfEvIdxAndLiEntriesStayVerbatim()
        Dim d As New cls9000
        ' eV_idx picks the lamp slot that the LN, LI and G1 replies are stored in, here slot 1.
        d.eV_idx = 1
        Dim groups As String = "A00010000B00010001" & String.Concat(Enumerable.Repeat(" 00000000", 24))
        Dim usual As String = "0001" & String.Concat(Enumerable.Repeat("0000", 29))
        d.setResponse("LN,G,V1.00-20240315,02," & groups & "," & usual & ",01,FFFFFFFF,0002", 0)
        With d.cmdLN(1).R
            Assert.Equal("V1.00-20240315", .Version) : Assert.Equal(CByte(2), .GroupCnt)
            Assert.Equal(groups, .GroupData) : Assert.Equal(usual, .UserListData)
            ' FFFFFFFF read as a signed value gives -1, and "0002" gives a list count of 2.
            Assert.Equal(CByte(1), .UserListCnt) : Assert.Equal(-1, .DefaultGasNo) : Assert.Equal(2, .ListCnt)
        End With
        Dim e0 As String = "0064,C4H6      ,BUT," & "1,3-BUTADIENE".PadRight(48) & ",47534A00,H00000032,H00000064,H********,H********,0,H00000005,H0000000A,H********,H********,0"
        Dim e1 As String = "00B4,C4H8      ,IBE," & "ISOBUTYLENE".PadRight(48) & ",42600000,H********,H********,H********,H********,0,H00000032,H00000064,H********,H********,"
        d.setResponse("LI,G,0000," & e0, 0)
        d.setResponse("LI,G,0001," & e1, 0)
        ' LI entries are stored as the whole text after the index, so the comma inside
        ' "1,3-BUTADIENE" and the empty last field survive.
        Assert.Equal(New String() {e0, e1}, d.cmdLI(1).R.Ary)
        ' Slot 0 was never filled, so its array is still Nothing.
        Assert.Null(d.cmdLI(0).R.Ary)
        ' G1: fixed positions, so the comma in the gas name does not shift the later fields.
        d.setResponse("G1,R,01,0005,0064,C4H6      ,BUT," & "1,3-BUTADIENE".PadRight(48) & ",47534A00,01", 0)
        With d.cmdG1(1).R
            ' Both number fields are hex: "0005" gives 5 and "0064" gives 100.
            Assert.Equal(CUShort(5), .GasNo) : Assert.Equal(CUShort(100), .Factor)
            Assert.Equal("C4H6", .Formula) : Assert.Equal("BUT", .GasName3) : Assert.Equal("1,3-BUTADIENE", .GasName)
            Assert.Equal(54.09, CDbl(.Mol), 3) : Assert.Equal(CByte(1), .eV)
        End With
    End Sub

    ' The lines btnWriteFileAll writes: setDummyData R lines, then setSendData W lines of WriteCmd.
    Private Shared Function FileLines(ByVal d As cls9000) As List(Of String)
        ' The R lines come from setDummyData: GJ once, then IG for indexes 0 to 2, and B9 and S4
        ' for each of the six channels.
        Dim l As New List(Of String) From {d.setDummyData("GJ,R,")}
        For i As Integer = 0 To 2 : l.Add(d.setDummyData("IG,R,", i)) : Next
        For i As Integer = 0 To 5 : l.Add(d.setDummyData("B9,R,", i)) : l.Add(d.setDummyData("S4,R,", i)) : Next
        For c As Integer = 3 To 5
            ' One L9 line is written per stored entry of channels 3 to 5. Channels never given an
            ' L9 reply must still have a List that can be counted.
            For i As Integer = 0 To d.cmdL9(c).R.List.Length - 1 : l.Add(d.setDummyData("L9,R,", c, i)) : Next
        Next
        For Each w As cls9000.CmdData In d.WriteCmd
            ' Parameter decides how many lines a write command gives. NOFILE gives none, the two
            ' channel ranges give one line per channel, and any other value gives a single line
            ' with index -1.
            Select Case w.Parameter
                Case "NOFILE"
                Case "00~05" : For i As Integer = 0 To 5 : l.Add(d.setSendData(w.CmdSubCmd, i)) : Next
                Case "03~05" : For i As Integer = 3 To 5 : l.Add(d.setSendData(w.CmdSubCmd, i)) : Next
                Case Else : l.Add(d.setSendData(w.CmdSubCmd, -1))
            End Select
        Next
        ' Commands with nothing stored yield empty strings, and these are dropped so that they are
        ' not compared.
        l.RemoveAll(Function(s) s = "")
        Return l
    End Function

    <Fact>
    Public Sub FileLinesRoundTripThroughSetResponse()
        Dim lines() As String = {GJ,
            "IG,R,2, O2    OXYGEN, CO        CO,H2S       H2S,CH4   METHANE,VOC ISOBUTYLE,---          ",
            "B9,R,00,H0,H250", "S4,R,03,1,H10,H1000,L1,L100",
            "L9,R,3,0000,CH4,METHANE,,,,,00002710,00002AF8,00003A98,01", "L9,R,3,0001,C3H,PROPANE,,,,,00004E20,00004E20,00004E20,00",
            "GM,W,100100", "LK,W,03,01", "A7,W,00,00,H     195,H     180,L********,L********",
            "A7,W,03,02,H      10,H      20,H********,L--------", "SA,W,00,H     209,L       0", "SA,W,03,H     500,L      50",
            "UG,W,0,1,2,3,4,5", "LQ,W,012345,543210", "U8,W,01234567890", "I2,W,010000",
            "MR,W,0063,1,2,100100", "BU,W,0A,0B,0C,0D", "XB,W,1,012C", "MO,W,1,1234", "WQ,W,1,0", "OI,W,3,4",
            "BS,W,BASE      ", "XZ,W,**,ZONE 1          ", "XS,W,**,STATION 7       ", "W9,W,a,b,c,d,e,f,g,h,i",
            "EN,W,7", "XT,W,1F", "BK,W,ABCD", "AB,W,12"}
        Dim a As New cls9000
        For Each s As String In lines : a.setResponse(s, 1) : Next
        Dim la As List(Of String) = FileLines(a)
        ' Each input line must come back unchanged, which shows that setResponse stores every
        ' field that the writers need.
        For Each s As String In lines : Assert.Contains(s, la) : Next
        ' Every line a written file holds gives the same model, and so the same lines, back.
        Dim b As New cls9000
        For Each s As String In la : b.setResponse(s, 2) : Next
        ' A second cls9000 fed only the written lines must produce exactly the same list in the
        ' same order.
        Assert.Equal(la, FileLines(b))
    End Sub

    <Fact>
    Public Sub StatusAndBrokenRepliesChangeNothingAndDoNotThrow()
        Dim d As New cls9000
        d.setResponse("GM,R,111110", 0)
        d.setResponse(GJ, 0)
        ' The list mixes ACK (6), NAK (21) and Chr(&H1A) status replies with truncated,
        ' non-numeric and unknown-command replies. The A7 reply names channel 09, which is past
        ' the six channels.
        For Each s As String In {"GM,W," & Chr(6), "GM,R," & Chr(21), "DW,C," & Chr(&H1A), "GM,R,", "GM", "",
                                 "GJ,R,short", "A7,R,09,00,H1,H2,H3,H4", "HC,R,yesterday", "L9,R,3", "LI,G,zz", "XY,R,1"}
            d.setResponse(s, 0)
        Next
        Assert.Equal(New Byte() {1, 1, 1, 1, 1, 0}, d.cmdGM.R.Ch)
        Assert.Equal("OXYGEN", d.cmdGJ.R.Ch(0).GasName)
        ' HC never received a readable time, so it keeps its default of DateTime.MinValue.
        Assert.Equal(DateTime.MinValue, d.cmdHC.R)
    End Sub
End Class
