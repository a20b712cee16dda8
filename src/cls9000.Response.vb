Imports System.Globalization

Partial Public Class cls9000
    ''' <summary>
    ''' Stores one reply in the fields behind the cmdXX properties. reply is the text without
    ''' STX/ADDR and ETX/SUM, e.g. "GM,R,111110". n is 0 for a live reply, 1 or 2 for a .seq line
    ''' loaded into Device or DeviceMaster; all are parsed alike. A W line carries the same payload
    ''' as the R reply it mirrors. ACK/NAK/SUB replies are ignored, and a reply that cannot be
    ''' parsed is logged and skipped, so one bad line never ends a whole Read All.
    ''' </summary>
    Public Sub setResponse(ByVal reply As String, ByVal n As Integer)
        ' Five characters is the shortest possible head, such as "GM,R,", so anything shorter
        ' cannot name a command and is dropped without being logged.
        If Len(reply) < 5 Then Exit Sub
        Dim head As String = Left(reply, 5)
        ' For "GM,R,111110", head is "GM,R," and v is "111110"; Mid from position 6 keeps
        ' everything after the head.
        Dim v As String = Mid(reply, 6)
        ' Only the first character of the payload is tested, so those control characters further
        ' inside a payload do not stop parsing.
        If v = "" OrElse InStr(ACK & NAK & Chr(&H1A), Left(v, 1)) > 0 Then Exit Sub
        ' Heads whose fourth character is not W, such as "I2,C," or "LN,G,", pass through
        ' unchanged and need cases of their own.
        If Mid(head, 4, 1) = "W" Then head = Left(head, 3) & "R,"
        Try
            ' f splits on every comma, including commas inside text, so the text cases read v or
            ' Rest(v) instead of joining f.
            Dim f() As String = Split(v, ",")
            Dim i As Integer
            Select Case head
                ' One byte in decimal.
                Case "AB,R," : m_AB.R = CByte(v)
                ' CByte throws on text that is not a number or on a value over 255; the Catch logs
                ' it and the field keeps its old value.
                Case "JZ,R," : m_JZ.R = CByte(v)
                Case "U5,R," : m_U5.R = CByte(v)
                Case "UW,R," : m_UW.R = CByte(v)
                Case "PG,R," : m_PG.R = CByte(v)
                Case "SJ,R," : m_SJ.R = CByte(v)
                Case "SG,R," : m_SG.R = CByte(v)
                Case "MY,R," : m_MY.R = CByte(v)
                Case "EK,R," : m_EK.R = CByte(v)
                Case "PN,R," : m_PN.R = CByte(v)
                Case "LJ,R," : m_LJ.R = CByte(v)
                Case "BJ,R," : m_BJ.R = CByte(v)
                Case "BL,R," : m_BL.R = CByte(v)
                Case "SD,R," : m_SD.R = CByte(v)
                Case "SM,R," : m_SM.R = CByte(v)
                Case "UJ,R," : m_UJ.R = CByte(v)
                Case "S7,R," : m_S7.R = CByte(v)
                Case "U0,R," : m_U0.R = CByte(v)
                Case "O4,R," : m_O4.R = CByte(v)
                Case "O5,R," : m_O5.R = CByte(v)
                Case "O7,R," : m_O7.R = CByte(v)
                Case "O8,R," : m_O8.R = CByte(v)
                Case "EN,R," : m_EN.R = CByte(v)
                Case "G4,R," : m_G4.R = CByte(v)
                Case "AP,R," : m_AP.R = CByte(v)
                Case "AF,R," : m_AF.R = CByte(v)
                Case "L0,R," : m_L0.R = CByte(v)
                ' One byte or UShort in hex.
                Case "XT,R," : m_XT.R = CByte(Hx(v))
                Case "UL,R," : m_UL.R = CByte(Hx(v))
                Case "EJ,R," : m_EJ.R = CByte(Hx(v))
                Case "LP,R," : m_LP.R = CByte(Hx(v))
                ' Hx returns an Integer, so a hex value above FFFF overflows CUShort and is
                ' logged.
                Case "BK,R," : m_BK.R = CUShort(Hx(v))
                Case "SC,R," : m_SC.R = CUShort(Hx(v))
                Case "XP,R," : m_XP.R = CUShort(Hx(v))
                ' One digit per channel, run together ("111110").
                Case "GM,R," : Digits(v, m_GM.R.Ch)
                Case "US,R," : Digits(v, m_US.R.Ch)
                Case "UZ,R," : Digits(v, m_UZ.R.Ch)
                Case "BW,R," : Digits(v, m_BW.R.Ch)
                Case "SW,R," : Digits(v, m_SW.R.Ch)
                Case "I2,R," : Digits(v, m_I2)
                Case "I2,C," : Digits(v, m_I2C)
                Case "U8,R," : Digits(v, m_U8.R.Ary)
                ' Hi is stored before f(1) is read, so a payload without a comma updates Hi and is
                ' then logged.
                Case "MZ,R," : Digits(f(0), m_MZ.R.Hi.Ch) : Digits(f(1), m_MZ.R.Lo.Ch)
                Case "LQ,R," : Digits(f(0), m_LQ.R.Hi.Ch) : Digits(f(1), m_LQ.R.Lo.Ch)
                Case "LY,R," : Digits(f(0), m_LY.R.Lower.Ch) : Digits(f(1), m_LY.R.Upper.Ch)
                ' Comma lists.
                Case "UG,R,"
                    ' Extra values beyond the array are ignored, and missing ones leave the tail
                    ' unchanged.
                    For i = 0 To Math.Min(f.Length, m_UG.R.Ch.Length) - 1 : m_UG.R.Ch(i) = CByte(f(i)) : Next
                Case "HA,R,"
                    For i = 0 To Math.Min(f.Length, m_HA.R.Ary.Length) - 1 : m_HA.R.Ary(i) = Sng(f(i)) : Next
                Case "H2,R,"
                    For i = 0 To Math.Min(f.Length, m_H2.R.Ary.Length) - 1 : m_H2.R.Ary(i) = Sng(f(i)) : Next
                ' The strings are copied as sent, without trimming.
                Case "W9,R," : Array.Copy(f, m_W9.R.Ary, Math.Min(f.Length, m_W9.R.Ary.Length))
                Case "PS,R," : Array.Copy(f, m_PS.R.Ary, Math.Min(f.Length, m_PS.R.Ary.Length))
                Case "I2,D," : Array.Copy(f, m_I2D, Math.Min(f.Length, m_I2D.Length))
                Case "G6,R,"
                    ' Exactly three fields are read; with fewer, the fields before the missing one
                    ' are stored and the rest is logged.
                    For i = 0 To 2 : m_G6(i) = CByte(f(i)) : Next
                ' Text.
                Case "RC,R," : m_RC.R = v
                Case "VP,R," : m_VP.R = v
                Case "VS,R," : m_VS.R = v
                Case "VT,R," : m_VT.R = v
                Case "VN,R," : m_VN.R = v
                ' TrimEnd removes the blanks that setSendData adds with PadRight, so a read-back
                ' name compares equal to the stored one.
                Case "IN,R," : m_IN.R = v.TrimEnd
                Case "HN,R," : m_HN.R = v.TrimEnd
                Case "BS,R," : m_BS.R = v.TrimEnd
                ' "**" carries the selection text, and any other f(0) is a hex index into Ary; for
                ' example, "XZ,R,0A,abc" stores "abc" in Ary(10), and commas inside the text
                ' survive.
                Case "XZ,R," : If f(0) = "**" Then m_XZ.R.Selection = Rest(v) Else m_XZ.R.Ary(Hx(f(0))) = Rest(v)
                Case "XS,R," : If f(0) = "**" Then m_XS.R.Selection = Rest(v) Else m_XS.R.Ary(Hx(f(0))) = Rest(v)
                Case "VL,R," : m_VL(Hx(f(0))).R = Rest(v)
                ' VQ's three fields start at f(0), while FQ has a hex index in f(0), so its fields
                ' start at f(1).
                Case "VQ,R," : m_VQ.R = PSV(f, 0)
                Case "FQ,R," : m_FQ(Hx(f(0))).R = PSV(f, 1)
                ' Small structures.
                Case "WQ,R," : m_WQ.R.DoublePump = CByte(f(0)) : m_WQ.R.PipingType = CByte(f(1))
                Case "BP,R," : m_BP.R.Range = CByte(f(0)) : m_BP.R.OnOff = CByte(f(1))
                Case "OI,R," : m_OI.R.Bump = CByte(f(0)) : m_OI.R.Span = CByte(f(1))
                ' TimeSec is read as hex to match the X4 that setSendData writes.
                Case "XB,R," : m_XB.R.Type = CByte(f(0)) : m_XB.R.TimeSec = CUShort(Hx(f(1)))
                Case "MO,R," : m_MO.R.OnOff = CByte(f(0)) : m_MO.R.PassNo = Rest(v)
                Case "MP,R," : m_MP.R.OnOff = CByte(f(0)) : m_MP.R.PassNo = Rest(v)
                Case "BU,R,"
                    m_BU.R.BumpTime = CByte(Hx(f(0))) : m_BU.R.Allowance = CByte(Hx(f(1)))
                    m_BU.R.CalTime = CByte(Hx(f(2))) : m_BU.R.CalOnFail = CByte(Hx(f(3)))
                Case "MR,R,"
                    m_MR.R.Days = CUShort(Hx(f(0))) : m_MR.R.Disp = CByte(f(1)) : m_MR.R.PastDueAct = CByte(f(2))
                    Digits(f(3), m_MR.R.OnOff.Ch)
                ' The index is decimal and the value hex, the same layout as "CP,W,2,012C" in
                ' setSendData.
                Case "CP,R," : m_CP(CInt(f(0))) = CUShort(Hx(f(1)))
                Case "HF,R," : m_HF(CInt(f(0))) = CUShort(Hx(f(1)))
                Case "H6,R,"
                    With m_H6(CInt(f(0))).R
                        ' f(0) is the index, f(1..3) are Ext and f(4..11) are Int, so twelve
                        ' fields are needed.
                        For i = 0 To 2 : .Ext(i) = Sng(f(1 + i)) : Next
                        For i = 0 To 7 : .Int(i) = CUShort(f(4 + i)) : Next
                    End With
                Case "HY,R," : m_HY = Sng(v)
                Case "HC,R,"
                    ' ParseExact throws on any other layout, unlike Dt, so a malformed clock reply
                    ' is logged and m_HC stays as it was.
                    m_HC.R = DateTime.ParseExact(v, "yyMMddHHmmss", CultureInfo.InvariantCulture)
                    ' Diff is device time minus PC time at parse; a device reading 10:00:05
                    ' against a PC at 10:00:00 gives +5 seconds.
                    m_HC.Diff = m_HC.R - Now
                Case "IG,R,"
                    ' The loop stops at six fields or at the end of the reply; "IG,R,3,a,b" has
                    ' three elements in f, so it fills m_IG(3,0) and m_IG(3,1) only.
                    For i = 0 To Math.Min(f.Length - 1, 6) - 1 : m_IG(Hx(f(0)), i) = f(1 + i) : Next
                ' Per channel, the channel first (X2), limits as <H|L><count>.
                Case "A7,R,"
                    With m_A7(Hx(f(0))).R
                        .AlarmType = CByte(Hx(f(1)))
                        ' RD reverses the RangeStr & Data.PadLeft(8) layout that setSendData
                        ' writes.
                        .Warning = RD(f(2)) : .Alarm = RD(f(3)) : .Stel = RD(f(4)) : .Twa = RD(f(5))
                    End With
                Case "SA,R," : m_SA(Hx(f(0))).R.Hi = RD(f(1)) : m_SA(Hx(f(0))).R.Lo = RD(f(2))
                Case "B9,R," : m_B9(Hx(f(0))).R.Lower = RD(f(1)) : m_B9(Hx(f(0))).R.Upper = RD(f(2))
                Case "S4,R,"
                    With m_S4(Hx(f(0))).R
                        .DoubleCal = CByte(f(1))
                        .HiLower = RD(f(2)) : .HiUpper = RD(f(3)) : .LoLower = RD(f(4)) : .LoUpper = RD(f(5))
                    End With
                ' The channel-minus-three offset matches setSendData's LK case, so channel 3 goes
                ' to m_LK(0), and a channel below 3 gives a negative index and is logged.
                Case "LK,R," : m_LK(Hx(f(0)) - 3).R = CByte(Hx(f(1)))
                Case "GJ,R,"
                    ' 56-character records: names 13, four numbers 8 each, units 4+4, DR 1, type 2.
                    ' Point is the number of decimals of FullScale. The four numbers are split on
                    ' blanks, because PadLeft widens a field whose value is longer than 8.
                    For i = 0 To Math.Min(f.Length, m_GJ.R.Ch.Length) - 1
                        ' t is the fixed tail: two units of 4 characters, the double-range flag of
                        ' 1 and the sensor type of 2.
                        Dim r As String = f(i), t As String = Right(f(i), 11)
                        ' The middle starts after the 13 name characters and drops the
                        ' 11-character tail; a 56-character record leaves 32 characters, four
                        ' numbers of 8.
                        Dim x() As String = Mid(r, 14, Len(r) - 24).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        With m_GJ.R.Ch(i)
                            .GasName3 = Trim(Left(r, 3)) : .GasName = Trim(Mid(r, 4, 10))
                            ' Decimals("20.9") gives 1, so Point reproduces the number of decimals
                            ' on write-back.
                            .Hi.FullScale = Sng(x(0)) : .Hi.Point = Decimals(x(0))
                            .Lo.FullScale = Sng(x(1)) : .Lo.Point = Decimals(x(1))
                            .Hi.Digit = Sng(x(2)) : .Lo.Digit = Sng(x(3))
                            .Hi.Unit = Trim(Left(t, 4)) : .Lo.Unit = Trim(Mid(t, 5, 4))
                            .DoubleRange = CByte(Mid(t, 9, 1)) : .SensorType = CType(CInt(Right(t, 2)), SensorType)
                        End With
                    Next
                Case "L9,R,"
                    ' <c>,<XXXX>,GasName3,GasName,,,,,ISO,IEC,STN,flag. Entry 0 starts a new list.
                    Dim c As Integer = CInt(f(0)), k As Integer = Hx(f(1))
                    ' The list is changed in l9 and then assigned back to cmdL9(c), so the change
                    ' goes in through the property setter.
                    Dim l9 As ResponseL9 = cmdL9(c)
                    ' Entry 0 discards the old list. Each later k resizes the list to k+1 entries
                    ' and keeps the earlier ones, so entries must arrive in ascending order, and a
                    ' smaller k cuts off the entries above it.
                    If k = 0 Then ReDim l9.R.List(0) Else ReDim Preserve l9.R.List(k)
                    With l9.R.List(k)
                        .GasName3 = Trim(f(2)) : .GasName = Trim(f(3))
                        ' The ratios are eight hex digits that can exceed Int32, so they go
                        ' through ToUInt32 rather than Hx.
                        .ratioISO = Convert.ToUInt32(f(8), 16) : .ratioIEC = Convert.ToUInt32(f(9), 16)
                        .ratioSTN = Convert.ToUInt32(f(10), 16) : .BaseGasFlag = CByte(Hx(f(11)))
                    End With
                    cmdL9(c) = l9
                ' PID lists of the lamp eV_idx.
                Case "G1,R,"
                    ' Fixed positions: jj,GasNo,Factor,Formula 10,GasName3 3,GasName 48,Mol,eV.
                    With m_G1(Hx(Left(v, 2))).R
                        ' Fields are taken by fixed 1-based position: GasNo 4-7, Factor 9-12,
                        ' Formula 14-23, GasName3 25-27, GasName 29-76, Mol 78-85, eV 87-88. The
                        ' commas are not used, since names may contain them.
                        .GasNo = CUShort(Hx(Mid(v, 4, 4))) : .Factor = CUShort(Hx(Mid(v, 9, 4)))
                        .Formula = Trim(Mid(v, 14, 10)) : .GasName3 = Trim(Mid(v, 25, 3))
                        .GasName = Trim(Mid(v, 29, 48))
                        .Mol = Hex2Single(Mid(v, 78, 8)) / 1000 : .eV = CByte(Hx(Mid(v, 87, 2)))
                    End With
                Case "LN,G,"
                    ' Version,GroupCnt,GroupData,UserListData,UserListCnt,DefaultGasNo,ListCnt,
                    ' taken from the end. GroupData keeps its blanks.
                    Dim k As Integer = f.Length - 6
                    ' m_eV chooses which lamp's list is filled, so it must be set before LN and LI
                    ' replies are parsed.
                    With m_LN(m_eV).R
                        .Version = String.Join(",", f, 0, k) : .GroupCnt = CByte(Hx(f(k)))
                        .GroupData = f(k + 1) : .UserListData = f(k + 2) : .UserListCnt = CByte(Hx(f(k + 3)))
                        .DefaultGasNo = Hx(f(k + 4)) : .ListCnt = Hx(f(k + 5))
                    End With
                Case "LI,G,"
                    ' <iiii>,<entry>: the entry is kept verbatim (its gas name may hold commas).
                    ' Entry 0 starts a list of ListCnt entries; later ones grow it when needed.
                    Dim k As Integer = Hx(Left(v, 4))
                    If k = 0 Then
                        ' The LN reply must come first so ListCnt is known; a ListCnt of 0 still
                        ' gives one slot through Math.Max.
                        ReDim m_LI(m_eV).R.Ary(Math.Max(m_LN(m_eV).R.ListCnt - 1, 0))
                    ElseIf m_LI(m_eV).R.Ary Is Nothing OrElse m_LI(m_eV).R.Ary.Length <= k Then
                        ReDim Preserve m_LI(m_eV).R.Ary(k)
                    End If
                    m_LI(m_eV).R.Ary(k) = Mid(v, 6)
                ' Live readings, the point already placed ("H20.9").
                Case "DH,R,"
                    With m_DH.R
                        .Status = CUShort(Hx(f(0))) : .Mode = CByte(Hx(f(1)))
                        ' Layout: Status, Mode, six alarm states in f(2..7), Battery f(8), icon
                        ' f(9), then six readings in f(10..15), sixteen fields in all.
                        For i = 0 To 5 : .AlarmSts.Ch(i) = CByte(Hx(f(2 + i))) : Next
                        .Battery = f(8) : .BatteryIcon = CByte(f(9))
                        For i = 0 To 5 : .Ch(i) = RD(f(10 + i)) : Next
                    End With
                Case "DN,R,"
                    For i = 0 To 5 : m_DN.R.Ch(i) = RD(f(i)) : Next
                    m_DN.R.CP = f(6)
                Case "DP,R,"
                    ' The first six fields are the minimums and the next six the maximums.
                    For i = 0 To 5 : m_DP.R.ChMin(i) = RD(f(i)) : m_DP.R.ChMax(i) = RD(f(6 + i)) : Next
                Case "BO,R," : SBO(f, m_BO.R.Ch)
                Case "SO,R," : SBO(f, m_SO.R.Ch)
                Case "OJ,R," : m_OJ = RD(v)
                Case "OJ,G,"
                    ' CPFlag and GasName3 are stored without trimming, unlike most text fields.
                    m_OJG.CPFlag = f(0) : m_OJG.GasName3 = f(1) : m_OJG.Lower = RD(f(2)) : m_OJG.Upper = RD(f(3))
            End Select
        Catch ex As Exception
            ' The log is checked for Nothing, so parsing also works before logging is set up; the
            ' full reply text is logged with the message.
            If g_AppLog IsNot Nothing Then g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "setResponse(" & reply & "): " & ex.Message)
        End Try
    End Sub

    ' Digit i of s into a(i), as far as both reach.
    Private Shared Sub Digits(ByVal s As String, ByVal a() As Byte)
        For i As Integer = 0 To Math.Min(Len(s), a.Length) - 1
            ' Mid is 1-based, hence i + 1. A non-digit character throws after the earlier digits
            ' are already stored.
            a(i) = CByte(Mid(s, i + 1, 1))
        Next
    End Sub

    ' Per channel: Lo date, before, after, then Hi date, before, after.
    Private Shared Sub SBO(ByVal f() As String, ByVal ch() As ResponseSBO.ResCh)
        ' Each channel takes a block of six fields, so f needs 6 × ch.Length elements.
        For i As Integer = 0 To ch.Length - 1
            ch(i).Lo.Dates = Dt(f(6 * i)) : ch(i).Lo.Before = RD(f(6 * i + 1)) : ch(i).Lo.After = RD(f(6 * i + 2))
            ch(i).Hi.Dates = Dt(f(6 * i + 3)) : ch(i).Hi.Before = RD(f(6 * i + 4)) : ch(i).Hi.After = RD(f(6 * i + 5))
        Next
    End Sub

    Private Shared Function Hx(ByVal s As String) As Integer
        ' Blanks around the value are allowed, and text that is not hex throws a FormatException
        ' for setResponse's Catch.
        Return Convert.ToInt32(Trim(s), 16)
    End Function

    Private Shared Function Sng(ByVal s As String) As Single
        ' The invariant culture makes "." the decimal separator whatever the PC's regional
        ' settings.
        Return Single.Parse(Trim(s), CultureInfo.InvariantCulture)
    End Function

    Private Shared Function Decimals(ByVal s As String) As Byte
        If InStr(s, ".") = 0 Then Return 0
        ' Digits after the point: "20.9" gives 4 - 3 = 1, and "0.05" gives 4 - 2 = 2.
        Return CByte(Len(s) - InStr(s, "."))
    End Function

    ' "H     500" gives RangeStr "H" and Data "500".
    Private Shared Function RD(ByVal s As String) As Range_DispData
        ' An empty field gives an empty RangeStr and an empty Data.
        RD.RangeStr = Left(s, 1)
        RD.Data = Trim(Mid(s, 2))
    End Function

    ' The text after the first comma.
    Private Shared Function Rest(ByVal s As String) As String
        ' With no comma, InStr returns 0 and Mid(s, 1) returns the whole string.
        Return Mid(s, InStr(s, ",") + 1).TrimEnd
    End Function

    Private Shared Function PSV(ByVal f() As String, ByVal i As Integer) As ResponsePSV.PSV
        ' Three fields are needed, starting at i.
        PSV.PNO = f(i) : PSV.SUM = f(i + 1) : PSV.VER = f(i + 2)
    End Function

    ' yyMMddHHmmss; a date the instrument has not set ("000000000000") stays MinValue.
    Private Shared Function Dt(ByVal s As String) As DateTime
        Dim d As DateTime
        ' The Boolean result is ignored; on failure d is DateTime's default, so any text that does
        ' not parse gives MinValue, not only the all-zero date.
        DateTime.TryParseExact(Trim(s), "yyMMddHHmmss", CultureInfo.InvariantCulture, DateTimeStyles.None, d)
        Return d
    End Function
End Class
