' Stand-in for the 9000-series gas detector: the instrument state and its answer to each command text.
' Settings are held as the payload last written (a read returns it: the mirror rule), hardware and
' version data are seeded, live readings, R-sensor memories, flash areas and PID lists are held here.
Imports System.Globalization
Imports System.IO

Public Class Instrument9000
    Private Const ACK As String = ChrW(6)
    Private Const SUBC As String = ChrW(&H1A)
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    ' Hardware description (GJ), one record per channel:
    ' GasName3|GasName|HiFullScale|LoFullScale|HiDigit|LoDigit|HiUnit|LoUnit|DoubleRange|SensorType
    ' (decimals of a full scale give that range's Point).
    Private m_GJ As String()() = {
        "O2|OXYGEN|25.0|25.0|0.1|0.1|vol%|vol%|0|00".Split("|"c),
        "CO|CO|500|500|1|1|ppm|ppm|0|00".Split("|"c),
        "H2S|H2S|30.0|30.0|0.1|0.1|ppm|ppm|0|00".Split("|"c),
        "CH4|METHANE|100.0|100|0.5|1|vol%|%LEL|1|01".Split("|"c),
        "VOC|ISOBUTYLE|6000|100.0|1|0.1|ppm|ppm|1|08".Split("|"c),
        "---||0|0|0|0|||0|00".Split("|"c)}
    Private m_Value() As Single = {20.9F, 0, 0, 0, 0, 0}
    ' Gas lists of the smart-sensor channels (L9): GasName3,GasName,,,,,ISO,IEC,STN,BaseGasFlag
    Private m_L9(5) As List(Of String)

    ' Settings: key "XX" or "XX:idx" -> payload as in the XX,W request. Seeds are valid defaults.
    Private m_Set As New Dictionary(Of String, String)
    Private m_Def As Dictionary(Of String, String)
    Private Shared ReadOnly ReadOnlyCodes As String() = {"VP", "VS", "VT", "VQ", "VN", "FQ", "VL", "I2C", "I2D", "OJ", "OJG"}
    Private Shared ReadOnly HexIndexed As String() = {"A7", "SA", "S4", "B9", "FQ", "VL", "LK", "XZ", "XS"}
    Private Shared ReadOnly DigitIndexed As String() = {"CP", "HF", "H6"}
    ' W commands that only start an action; their XX,C, poll answers SUB while m_Busy(XX) > 0, then ACK.
    Private Shared ReadOnly Actions As String() = {"DW", "UX", "XH", "XY", "XC", "FB", "AJ", "SH", "SN", "S2", "SZ", "D2", "RO", "LR"}
    Private m_Busy As New Dictionary(Of String, Integer)

    Private m_Clock As TimeSpan                  ' HC: instrument clock = PC clock + offset
    Private m_BODate(5) As String, m_SODate(5) As String   ' last bump / span per channel (yyMMddHHmmss)
    Private m_LA(2)() As Byte                  ' R-sensor memories R1..R3, 4 blocks x 256 bytes
    Private m_EF(512 * 128 - 1) As Byte          ' flash area read by EF,R (hex)
    Private m_EP As New Dictionary(Of Integer, Byte())   ' flash records read by EP,R (512 bytes, made on first use)

    ' PID gas lists per lamp (0 = 10.6 eV, 1 = 10.0 eV, 2 = 11.7 eV): LN header after "ee," and LI entries.
    Private m_LN(2) As String
    Private m_LI(2) As List(Of String)
    Private m_PortLamp() As Integer = {0, 0, 0}  ' lamp of the PID sensor on port j (channel 3+j)
    Private m_PortGas() As Integer = {1, 1, 1}   ' GasNo (LI index) selected on port j
    Private m_LatchLN, m_LatchE, m_LatchI As Integer

    Public Sub New()
        m_L9(3) = New List(Of String) From {
            "CH4,METHANE,,,,,0000ABE0,0000AFC8,0000C350,01",
            "C3H,PROPANE,,,,,00004268,00004268,00005208,00",
            "H2,HYDROGEN,,,,,00009C40,00009C40,00009C40,00"}
        Dim seeds As String() = {
            "CP:0=0,0000", "CP:1=1,0000", "HF:0=0,0000", "HF:1=1,0000", "G6=0,0,0",
            "HA=0.000,0.000,0.000,0.000,0.000,0.000,0.000,0.000,0.000",
            "H2=0.000,0.000,0.000,0.000,0.000,0.000,0.000,0.000,0.000,0.000",
            "H6:0=0,1.000,1.000,1.000,0,0,0,0,0,0,0,0", "H6:1=1,1.000,1.000,1.000,0,0,0,0,0,0,0,0",
            "H6:2=2,1.000,1.000,1.000,0,0,0,0,0,0,0,0", "HY=25.50",
            "VP=V1.00", "VS=1A2B", "VT=3C4D5E6F", "VQ=PNO-9000,1A2B,V1.00", "VN=V1.00",
            "FQ:00=00,PNO-9000-00,5A01,V1.00", "FQ:01=01,PNO-9000-01,5A02,V1.00", "FQ:02=02,PNO-9000-02,5A03,V1.00",
            "VL:00=00,V1.00", "VL:01=01,V1.00", "VL:02=02,V1.00",
            "AB=0", "JZ=0", "XT=00", "WQ=0,0", "BP=0,1", "U5=0", "UL=00", "UW=0", "GM=111110",
            "MO=0,0000", "UG=0,1,2,3,4,5", "MP=0,0000", "PG=0", "SJ=0", "SG=0", "XB=0,0000", "MY=0",
            "MZ=000000,000000", "U8=00000000000", "EJ=00", "EK=0", "US=111111", "UZ=011111", "PN=0",
            "LJ=0", "OI=0,0", "BK=0000", "BJ=0", "BL=0", "BW=000000", "BU=00,00,00,00", "SC=0000",
            "SD=0", "SM=0", "SW=000000", "MR=00B4,0,0,111110",
            "A7:00=00,01,H     195,H     180,H--------,H--------",
            "A7:01=01,00,H      25,H      50,H     200,H      25",
            "A7:02=02,00,H      50,H     300,H      50,H      10",
            "A7:03=03,00,L      10,L      50,L--------,L--------",
            "A7:04=04,00,L     100,L     500,L     500,L     100",
            "A7:05=05,00,H       0,H       0,H       0,H       0",
            "B9:00=00,H0,H250", "B9:01=01,H0,H500", "B9:02=02,H0,H300",
            "B9:03=03,L0,L100", "B9:04=04,L0,L1000", "B9:05=05,H0,H0",
            "S4:00=00,0,H0,H250,H0,H250", "S4:01=01,0,H0,H500,H0,H500", "S4:02=02,0,H0,H300,H0,H300",
            "S4:03=03,1,H0,H1000,L0,L100", "S4:04=04,1,H0,H6000,L0,L1000", "S4:05=05,0,H0,H0,H0,H0",
            "SA:00=00,H     120,H     120", "SA:01=01,H     100,H     100", "SA:02=02,H     250,H     250",
            "SA:03=03,H     500,L      50", "SA:04=04,H     100,L    1000", "SA:05=05,H       0,H       0",
            "IN=" & "SIM9000-0001".PadRight(20), "HN=" & "SIMULATOR".PadRight(20), "BS=" & "BS-0001".PadRight(10),
            "XZ:**=**," & "USER 001".PadRight(16), "XS:**=**," & "STATION 001".PadRight(16),
            "UJ=0", "W9=0,0,0,0,0,0,0,0,0", "S7=0", "U0=0", "O4=0", "O5=0", "O7=0", "O8=0",
            "I2C=000100", "I2=000000", "I2D=,,,PROPANE,,",
            "LQ=000000,111111", "LY=000000,333333", "LK:03=03,00", "LK:04=04,00", "LK:05=05,00",
            "LP=00", "XP=0000", "OJ=H0", "OJG=0,---,H0,H0", "EN=0", "G4=0", "AP=0", "AF=0", "L0=0",
            "PS=0,0,0,0,0,0,0,0,0,0,0,0"}
        For Each s As String In seeds
            Dim p As Integer = s.IndexOf("="c)
            m_Set(s.Substring(0, p)) = s.Substring(p + 1)
        Next
        For i As Integer = 0 To 127
            m_Set("XZ:" & i.ToString("X2")) = i.ToString("X2") & "," & ("USER " & (i + 1).ToString("000")).PadRight(16)
            m_Set("XS:" & i.ToString("X2")) = i.ToString("X2") & "," & ("STATION " & (i + 1).ToString("000")).PadRight(16)
        Next
        m_Def = New Dictionary(Of String, String)(m_Set)
        For i As Integer = 0 To 5
            m_BODate(i) = If(i < 5, "240115103000", "000000000000")
            m_SODate(i) = m_BODate(i)
        Next
        m_LA(0) = OxyImage()
        m_LA(1) = ToxImage("CO", "CO", 500, 1, 0, 25, 50, 200, 25, "SIM-CO-001")
        m_LA(2) = ToxImage("H2S", "H2S", 300, 1, 1, 50, 300, 50, 10, "SIM-H2S-01")
        For i As Integer = 0 To m_EF.Length - 1 : m_EF(i) = &HFF : Next
        System.Text.Encoding.ASCII.GetBytes("9000Series SIM9000-0001").CopyTo(m_EF, 0)
        For e As Integer = 0 To 2
            m_LI(e) = New List(Of String)
            m_LN(e) = EmptyLN()
        Next
        ' Lamp 0 carries a small list: BENZENE, ISOBUTYLENE (default), TOLUENE.
        m_LI(0).Add(LIEntry(53, "C6H6", "BNZ", "BENZENE", 78.11F))
        m_LI(0).Add(LIEntry(100, "C4H8", "IBL", "ISOBUTYLENE", 56.11F))
        m_LI(0).Add(LIEntry(50, "C7H8", "TOL", "TOLUENE", 92.14F))
        m_LN(0) = "V1.0 20240115 ,03,B00010000I00010001T00010002" & Replace(Space(23), " ", " 00000000") & "," &
                  New String("0"c, 120) & ",00,0001,0003"
    End Sub

    ''' <summary>Reply text for one request text (between ADDR and ETX). Nothing = NAK. bin is set for EP,R.</summary>
    Public Function Reply(ByVal text As String, ByRef bin As Byte()) As String
        If text.Length < 5 OrElse Mid(text, 3, 1) <> "," OrElse Mid(text, 5, 1) <> "," Then Return Nothing
        Dim head As String = Left(text, 5), code As String = Left(text, 2), kind As String = Mid(text, 4, 1)
        Dim body As String = Mid(text, 6)
        Dim f As String() = body.Split(","c)
        Select Case head
            Case "RC,R," : Return "RC,R,9000Series"
            Case "D5,R," : Return "D5,R,0"
            Case "HC,R," : Return head & Now.Add(m_Clock).ToString("yyMMddHHmmss", Inv)
            Case "HC,W,"
                m_Clock = DateTime.ParseExact(body, "yyMMddHHmmss", Inv) - Now
                Return head & ACK
            Case "GJ,R,"
                Return head & String.Join(",", Enumerable.Range(0, 6).Select(Function(i) GJRecord(i)))
            Case "IG,R,"
                Dim n As Integer = CInt(body)
                If n < 0 OrElse n > 2 Then Return Nothing
                Return head & n & "," & String.Join(",", Enumerable.Range(0, 6).Select(Function(i) Left(GJRecord(i), 13)))
            Case "L9,R,"
                Dim c As Integer = CInt(f(0)), i As Integer = Convert.ToInt32(f(1), 16)
                If c < 3 OrElse c > 5 OrElse m_L9(c) Is Nothing OrElse i >= m_L9(c).Count Then Return Nothing
                Return head & c & "," & i.ToString("X4") & "," & m_L9(c)(i)
            Case "DH,R,"
                Return head & "0000,00,00,00,00,00,00,00,3.9V,5," & String.Join(",", Enumerable.Range(0, 6).Select(Function(i) Reading(i)))
            Case "DN,R," : Return head & String.Join(",", Enumerable.Range(0, 6).Select(Function(i) Reading(i))) & ",0"
            Case "DP,R,"
                Dim r As String = String.Join(",", Enumerable.Range(0, 6).Select(Function(i) Reading(i)))
                Return head & r & "," & r
            Case "BO,R," : Return head & CalHistory(m_BODate)
            Case "SO,R," : Return head & CalHistory(m_SODate)
            Case "I2,C,", "I2,D,", "OJ,G,", "OJ,R,"
                If kind <> "R" Then code &= kind
                Return head & m_Set(code)
            Case "LA,R,"
                Dim p As Integer = CInt(f(0)), b As Integer = CInt(f(1))
                If p > 2 OrElse b > 3 Then Return Nothing
                Return head & p & "," & b & "," & BitConverter.ToString(m_LA(p), b * 256, 256).Replace("-", "")
            Case "LA,W,"
                Dim p As Integer = CInt(f(0)), b As Integer = CInt(f(1))
                If p > 2 OrElse b > 3 OrElse f(2).Length <> 512 Then Return Nothing
                For i As Integer = 0 To 255
                    m_LA(p)(b * 256 + i) = Convert.ToByte(f(2).Substring(i * 2, 2), 16)
                Next
                Return head & ACK
            Case "EF,R,"
                Dim blk As Integer = Convert.ToInt32(body, 16)
                If blk < 0 OrElse blk > 511 Then Return Nothing
                Return head & blk.ToString("X4") & "," & BitConverter.ToString(m_EF, blk * 128, 128).Replace("-", "")
            Case "EP,R,"
                Dim rec As Integer = Convert.ToInt32(body, 16)
                If rec < 0 OrElse rec > 16383 Then Return Nothing
                If Not m_EP.TryGetValue(rec, bin) Then
                    bin = Enumerable.Repeat(CByte(&HFF), 512).ToArray()
                    If rec = 0 Then System.Text.Encoding.ASCII.GetBytes("9000Series " & m_Set("IN").Trim()).CopyTo(bin, 0)
                    m_EP(rec) = bin
                End If
                Return head & rec.ToString("X4") & ","
            Case "G1,R,"
                Dim j As Integer = Convert.ToInt32(body, 16)
                If j < 0 OrElse j > 2 OrElse m_GJ(3 + j)(9) <> "08" Then Return Nothing
                Dim e As Integer = m_PortLamp(j), no As Integer = m_PortGas(j)
                Dim en As String = If(no < m_LI(e).Count AndAlso m_LI(e)(no) <> "", m_LI(e)(no), LIEntry(100, "C4H8", "IBL", "ISOBUTYLENE", 56.11F))
                Return head & j.ToString("X2") & "," & no.ToString("X4") & "," & Mid(en, 1, 4) & "," & Mid(en, 6, 10) & "," &
                       Mid(en, 17, 3) & "," & Mid(en, 21, 48) & "," & Mid(en, 70, 8) & "," & e.ToString("X2")
            Case "LC,W,", "LE,W,", "LN,W,", "LN,R,", "LI,W,", "LI,R,"
                Dim e As Integer = Convert.ToInt32(f(0), 16)
                If e < 0 OrElse e > 2 Then Return Nothing
                Select Case head
                    Case "LC,W," : m_LI(e).Clear()
                    Case "LE,W," : m_LN(e) = EmptyLN()
                    Case "LN,W," : m_LN(e) = body.Substring(3)
                    Case "LN,R," : m_LatchLN = e
                    Case "LI,W,"
                        Dim i As Integer = Convert.ToInt32(f(1), 16)
                        While m_LI(e).Count <= i : m_LI(e).Add("") : End While
                        m_LI(e)(i) = body.Substring(8)
                    Case "LI,R,"
                        Dim i As Integer = Convert.ToInt32(f(1), 16)
                        If i >= m_LI(e).Count OrElse m_LI(e)(i) = "" Then Return Nothing
                        m_LatchE = e : m_LatchI = i
                End Select
                Return head & ACK
            Case "LN,G," : Return head & m_LN(m_LatchLN)
            Case "LI,G," : Return head & m_LatchI.ToString("X4") & "," & m_LI(m_LatchE)(m_LatchI)
            Case "LS,W,"
                ' port jj, ListNo LL (letter = LL - 2 + "A"), ListInNo IIII within that letter group
                Dim j As Integer = Convert.ToInt32(f(0), 16), ll As Integer = Convert.ToInt32(f(1), 16)
                Dim gd As String = m_LN(m_PortLamp(j)).Split(","c)(2)
                For k As Integer = 0 To gd.Length \ 9 - 1
                    If gd(k * 9) = ChrW(ll - 2 + 65) Then
                        m_PortGas(j) = Convert.ToInt32(gd.Substring(k * 9 + 5, 4), 16) + Convert.ToInt32(f(2), 16)
                        Return head & ACK
                    End If
                Next
                Return Nothing
            Case "FB,R,", "AJ,R,"
                ' restore factory settings (FB) or the alarm levels (AJ)
                For Each k As String In m_Def.Keys
                    If head = "FB,R," OrElse k.StartsWith("A7:") Then m_Set(k) = m_Def(k)
                Next
                Return head & ACK
        End Select
        If kind = "C" AndAlso (Actions.Contains(code) OrElse "LK LC LE LN LI LS".Contains(code)) Then
            Dim busy As Integer = 0
            If m_Busy.TryGetValue(code, busy) AndAlso busy > 0 Then
                m_Busy(code) = busy - 1
                Return head & SUBC
            End If
            Return head & ACK
        End If
        If kind = "W" AndAlso Actions.Contains(code) Then
            m_Busy(code) = If(code = "DW", 2, 0)
            Dim stamp As String = Now.Add(m_Clock).ToString("yyMMddHHmmss", Inv)
            For i As Integer = 0 To 5
                If m_Set("GM")(i) <> "0"c AndAlso code = "S2" Then m_SODate(i) = stamp
                If m_Set("GM")(i) <> "0"c AndAlso code = "D2" Then m_BODate(i) = stamp
            Next
            Return head & ACK
        End If
        ' Settings: a write stores the payload, a read returns it.
        Dim key As String = code
        If HexIndexed.Contains(code) Then
            key = code & ":" & If(f(0) = "**", "**", Convert.ToInt32(f(0), 16).ToString("X2"))
        ElseIf DigitIndexed.Contains(code) Then
            key = code & ":" & CInt(f(0))
        End If
        If Not m_Set.ContainsKey(key) Then Return Nothing
        If kind = "R" Then Return head & m_Set(key)
        If kind <> "W" OrElse ReadOnlyCodes.Contains(code) Then Return Nothing
        m_Set(key) = body
        If code = "LK" Then
            ' the selected list entry becomes the channel's gas; LK,C, then answers SUB once
            m_Busy(code) = 1
            Dim c As Integer = Convert.ToInt32(f(0), 16), i As Integer = Convert.ToInt32(f(1), 16)
            If m_L9(c) IsNot Nothing AndAlso i < m_L9(c).Count Then
                m_GJ(c)(0) = m_L9(c)(i).Split(","c)(0)
                m_GJ(c)(1) = m_L9(c)(i).Split(","c)(1)
            End If
        End If
        Return head & ACK
    End Function

    ''' <summary>What a request means, for the log (only the commands whose purpose is known).</summary>
    Public Shared Function Label(ByVal head As String) As String
        Select Case head
            Case "HC,W," : Return "   [set clock]"
            Case "SH,W," : Return "   [set date/time]"
            Case "SZ,W," : Return "   [zero calibration]"
            Case "S2,W," : Return "   [span calibration]"
            Case "D2,W," : Return "   [bump test]"
            Case "DW,W," : Return "   [save settings]"
            Case "FB,R," : Return "   [restore factory settings]"
            Case "AJ,R," : Return "   [restore alarm settings]"
            Case "RO,W," : Return "   [power off]"
            Case "LA,W," : Return "   [write R-sensor memory]"
            Case "LK,W," : Return "   [select gas]"
            Case "LC,W,", "LE,W," : Return "   [erase PID list]"
        End Select
        Return ""
    End Function

    Private Function GJRecord(ByVal i As Integer) As String
        Dim g As String() = m_GJ(i)
        Return g(0).PadLeft(3) & g(1).PadLeft(10) & g(2).PadLeft(8) & g(3).PadLeft(8) & g(4).PadLeft(8) & g(5).PadLeft(8) &
               g(6).PadRight(4) & g(7).PadRight(4) & g(8) & g(9)
    End Function

    Private Function Points(ByVal fs As String) As Integer
        Return If(fs.Contains("."), fs.Length - fs.IndexOf("."c) - 1, 0)
    End Function

    ''' <summary>Live reading of channel i as Range_DispData: range letter + value with the range's decimals.</summary>
    Private Function Reading(ByVal i As Integer) As String
        If m_Set("GM")(i) = "0"c OrElse m_GJ(i)(0) = "---" Then Return "H--------"
        If m_GJ(i)(8) = "1" Then Return "L" & m_Value(i).ToString("F" & Points(m_GJ(i)(3)), Inv)
        Return "H" & m_Value(i).ToString("F" & Points(m_GJ(i)(2)), Inv)
    End Function

    ''' <summary>BO/SO: per channel LoDate,LoBefore,LoAfter,HiDate,HiBefore,HiAfter.</summary>
    Private Function CalHistory(ByVal dates As String()) As String
        Dim g As New List(Of String)
        For i As Integer = 0 To 5
            Dim lo As String = "L" & m_Value(i).ToString("F" & Points(m_GJ(i)(3)), Inv)
            Dim hi As String = "H" & m_Value(i).ToString("F" & Points(m_GJ(i)(2)), Inv)
            g.Add(dates(i) & "," & lo & "," & lo & "," & dates(i) & "," & hi & "," & hi)
        Next
        Return String.Join(",", g)
    End Function

    Private Shared Function EmptyLN() As String
        Return New String("0"c, 14) & ",00," & Replace(Space(26), " ", " 00000000") & "," & New String("0"c, 120) & ",00,0000,0000"
    End Function

    ''' <summary>One LI entry: factor x100, formula, short name, name (48), mol weight x1000 as big-endian float hex, alarms.</summary>
    Private Shared Function LIEntry(ByVal factor As Integer, ByVal formula As String, ByVal n3 As String, ByVal name As String, ByVal mol As Single) As String
        Dim b As Byte() = BitConverter.GetBytes(mol * 1000)
        Array.Reverse(b)
        Return factor.ToString("X4") & "," & formula.PadRight(10) & "," & n3 & "," & name.PadRight(48) & "," &
               BitConverter.ToString(b).Replace("-", "") & ",H********,H********,H********,H********,0," &
               "H00000032,H00000064,H00000064,H00000032,0"
    End Function

    ' ---- R-sensor memory images (little-endian, layouts of the program's LARset*/LAWset*) ----

    Private Shared Sub Pad(ByVal w As BinaryWriter, ByVal n As Integer)
        w.Write(New Byte(n - 1) {})
    End Sub

    Private Shared Sub Asc(ByVal w As BinaryWriter, ByVal s As String, ByVal n As Integer)
        w.Write(System.Text.Encoding.ASCII.GetBytes(s.PadRight(n)))
    End Sub

    Private Shared Sub U32(ByVal w As BinaryWriter, ByVal ParamArray v As UInteger())
        For Each x As UInteger In v : w.Write(x) : Next
    End Sub

    Private Shared Sub F32(ByVal w As BinaryWriter, ByVal ParamArray v As Single())
        For Each x As Single In v : w.Write(x) : Next
    End Sub

    ''' <summary>Date record: date(6 bytes yy MM dd HH mm ss), dummy(2), u32 before, u32 after.</summary>
    Private Shared Sub DateRec(ByVal w As BinaryWriter, ByVal before As UInteger, ByVal after As UInteger)
        w.Write(New Byte() {24, 1, 15, 10, 30, 0, 0, 0})
        U32(w, before, after)
    End Sub

    ''' <summary>Appends us_size and us_sum (byte total of everything before us_sum) and pads to 1024 bytes.</summary>
    Private Shared Function Finish(ByVal ms As MemoryStream, ByVal w As BinaryWriter) As Byte()
        w.Write(CUShort(ms.Length + 4))
        Dim sum As Integer = 0
        For Each x As Byte In ms.ToArray() : sum += x : Next
        w.Write(CUShort(sum))
        Dim img(1023) As Byte
        ms.ToArray().CopyTo(img, 0)
        Return img
    End Function

    ''' <summary>Oxygen sensor (R1), 276 bytes: 25.0 vol% full scale, alarms 19.5 / 18.0.</summary>
    Private Shared Function OxyImage() As Byte()
        Dim ms As New MemoryStream, w As New BinaryWriter(ms)
        w.Write(CUShort(1)) : w.Write(CByte(1)) : w.Write(CByte(0))   ' gas_comb, unit_type, follower
        Asc(w, "O2", 3) : Asc(w, "OXYGEN", 10) : Pad(w, 3)           ' names
        w.Write(CByte(1)) : Pad(w, 3)                                  ' o2_flag
        U32(w, 250, 0, 1, 0)                                           ' full scale, minus, digit, export control
        w.Write(CByte(1)) : w.Write(CByte(1)) : Pad(w, 2)              ' unit, dot
        U32(w, 195, 180, 0, 0) : Pad(w, 4)                             ' alarm levels, ranges
        U32(w, 0, 250) : Pad(w, 4)                                     ' thresholds, threshold ranges, type
        w.Write(CByte(1)) : Pad(w, 3) : U32(w, 0, 205, 213, 205, 213, 0)   ' suppression
        F32(w, 1.25F, 0.5F, 2.5F, 25.0F) : DateRec(w, 209, 209)       ' air calibration
        F32(w, 0.72F, 0.3F, 1.2F) : U32(w, 120, 60, 180, 5) : DateRec(w, 120, 120)   ' span calibration
        DateRec(w, 209, 209)                                           ' bump
        F32(w, 1, 1, 1, 1, 1)                                          ' temperature span
        For i As Integer = 0 To 10 : w.Write(CUShort(i * 100)) : Next  ' curve voltage
        For i As Integer = 0 To 10 : w.Write(CUShort(i * 25)) : Next   ' curve concentration
        Asc(w, "SIM-O2-001", 10) : Pad(w, 2)
        Return Finish(ms, w)
    End Function

    ''' <summary>Toxic sensor (R2, R3), 804 bytes, no second (CP) component.</summary>
    Private Shared Function ToxImage(ByVal n3 As String, ByVal name As String, ByVal fs As UInteger, ByVal dgt As UInteger, ByVal dot As Byte,
                                     ByVal al1 As UInteger, ByVal al2 As UInteger, ByVal stel As UInteger, ByVal twa As UInteger, ByVal spec As String) As Byte()
        Dim ms As New MemoryStream, w As New BinaryWriter(ms)
        w.Write(CUShort(1)) : w.Write(CByte(0)) : w.Write(CByte(1)) : w.Write(CByte(0)) : Pad(w, 3)   ' gas_comb, unit, follower, cal flag
        Asc(w, n3, 3) : Asc(w, name, 10) : Pad(w, 3)                   ' name
        Asc(w, "---", 3) : Asc(w, "", 10) : Pad(w, 3)                  ' second component name
        Pad(w, 4)                                                      ' o2_flag
        U32(w, fs, 0, dgt) : Pad(w, 5) : w.Write(dot) : Pad(w, 2)     ' range (unit 0 = ppm)
        Pad(w, 20)                                                     ' second component range
        U32(w, al1, al2, stel, twa) : Pad(w, 4) : U32(w, 0, fs) : Pad(w, 4)   ' alarms, thresholds
        w.Write(CByte(1)) : Pad(w, 3) : U32(w, 0, 2 * dgt, 2 * dgt, 0) ' suppression
        F32(w, 0.02F, -0.1F, 0.1F) : DateRec(w, 0, 0)                 ' air calibration
        Pad(w, 28)                                                     ' second component air
        F32(w, 0.8F, 0.8F, 0.4F, 0.4F, 1.6F, 1.6F) : U32(w, fs \ 5, fs \ 10, fs \ 2, 5)
        w.Write(CByte(0)) : Pad(w, 3) : DateRec(w, fs \ 5, fs \ 5)     ' span calibration
        Pad(w, 60)                                                     ' second component span
        DateRec(w, fs \ 5, fs \ 5)                                     ' bump
        F32(w, 0, 0, 0, 0, 0) : F32(w, 1, 1, 1, 1, 1)                 ' temperature zero, span
        Pad(w, 120 + 80)                                               ' second component temperature and span
        For i As Integer = 0 To 10 : w.Write(CShort(i * 100)) : Next   ' curve voltage
        For i As Integer = 0 To 10 : w.Write(CShort(i * fs \ 10)) : Next   ' curve concentration
        Pad(w, 176)                                                    ' second component curves
        Asc(w, spec, 10) : Pad(w, 2)
        Return Finish(ms, w)
    End Function
End Class
