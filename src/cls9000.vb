' Builds the command tables for the 9000 class and keeps cached response records for it. Each
' entry is a two-letter code followed by ",R," for reads or ",W," for writes, plus optional
' Parameter text and a SensorFlag. Fixed-size arrays hold the response records; many have one slot
' per value of the matching command's parameter range. The constructor sizes the arrays nested
' inside those records, fills both tables, then trims each table to indices 0 to 106. A separate
' init sets the EN response to 255.
Option Strict On
Option Explicit On 

Imports System
Imports System.Management

Partial Public Class cls9000
    ''' <summary>
    ''' Read command table. It is declared with 201 slots, but New trims it to 107 (0 to 106).
    ''' Unassigned indices such as 0, 1, 82 to 85, 92 and 99 to 105 carry no command string.
    ''' </summary>
    Public Cmd(200) As CmdData
    ''' <summary>
    ''' Write command table, also trimmed to 107 slots by New. Most write entries reuse the index of
    ''' the matching read entry (AB is 14 in both), but LK is 86 for reading and 10 for writing.
    ''' </summary>
    Public WriteCmd(200) As CmdData

    ''' <summary>
    ''' Fixed value 8388608, which is 8 × 1024 × 1024, returned as Long with no backing field.
    ''' </summary>
    Public ReadOnly Property FLASH_SIZE() As Long
        Get
            Return 8388608
        End Get
    End Property

    '----------------- 2007/02/26 -- Add Start----------------
    ''' <summary> データのサイズ </summary>
    Public ReadOnly Property GET_SIZE() As Integer
        Get
            ' Fixed value of 512 with no setter.
            Return 512
        End Get
    End Property

    ''' <summary> T1だった場合 True </summary>
    Public Property flag() As Boolean
        Get
            Return m_flag
        End Get
        Set(ByVal Value As Boolean)
            m_flag = Value
        End Set
    End Property
    ''' <summary>
    ''' Backing field for flag. It starts False and the setter stores any value unchecked.
    ''' </summary>
    Private m_flag As Boolean
    ''' <summary> T1、T4どちらの測定器か </summary>
    Public Property eV_idx() As Integer
        Get
            Return m_eV
        End Get
        Set(ByVal value As Integer)
            m_eV = value
        End Set
    End Property
    ''' <summary>
    ''' Backing field for eV_idx. It starts at 0 and the setter accepts any Integer without a range
    ''' check.
    ''' </summary>
    Private m_eV As Integer
    '----------------- 2007/02/26 -- Add End------------------

    ''' <summary> Open時に使用</summary>
    '----------------- 2007/05/11 -- Add Start----------------
    Public CmdPID(10) As CmdDataPID
    '----------------- 2007/05/11 -- Add End------------------


    '----------------------------------------------------------------
    '　9000型メインクラス
    '　Create:2006/10/06
    '----------------------------------------------------------------
    '----------------- 2007/02/05 -- Add Start----------------
    Private m_RC As ResponseString
    Private m_DH As ResponseDH
    Private m_HA As ResponseSingleAry
    Private m_H2 As ResponseSingleAry
    ''' <summary>
    ''' Three records, the same count as the H6 parameter "0~2". New sizes each record's Ext and Int
    ''' arrays in a loop.
    ''' </summary>
    Private m_H6(2) As ResponseH6
    Private m_VP As ResponseString
    Private m_VS As ResponseString
    Private m_VT As ResponseString
    Private m_VQ As ResponsePSV
    ''' <summary>
    ''' Three slots, the same count as the VL parameter "00~02"; m_FQ below matches FQ's "00~02" the
    ''' same way.
    ''' </summary>
    Private m_VL(2) As ResponseString
    Private m_FQ(2) As ResponsePSV
    Private m_DN As ResponseDN
    Private m_DP As ResponseDP
    Private m_AB As ResponseByte
    Private m_JZ As ResponseByte
    Private m_XT As ResponseByte
    Private m_WQ As ResponseWQ
    Private m_BP As ResponseBP
    Private m_U5 As ResponseByte
    Private m_UL As ResponseByte
    Private m_UW As ResponseByte
    Private m_HC As ResponseDate
    Private m_LA As String
    Private m_GJ As ResponseGJ
    Private m_GM As ResponseByteChCmd
    Private m_MO As ResponsePass
    Private m_UG As ResponseByteChCmd
    Private m_MP As ResponsePass
    Private m_PG As ResponseByte
    Private m_SJ As ResponseByte
    Private m_SG As ResponseByte
    Private m_XB As ResponseXB
    Private m_MY As ResponseByte
    Private m_MZ As ResponseChLoHi
    Private m_U8 As ResponseByteAry
    Private m_EJ As ResponseByte
    Private m_EK As ResponseByte
    Private m_US As ResponseByteChCmd
    Private m_UZ As ResponseByteChCmd
    Private m_PN As ResponseByte
    Private m_LJ As ResponseByte
    Private m_OI As ResponseOI
    Private m_BK As ResponseShort
    Private m_BJ As ResponseByte
    Private m_BL As ResponseByte
    Private m_BW As ResponseByteChCmd
    Private m_BU As ResponseBump
    Private m_SC As ResponseShort
    Private m_SD As ResponseByte
    Private m_SM As ResponseByte
    Private m_SW As ResponseByteChCmd
    Private m_MR As ResponseMR
    ''' <summary>
    ''' Six slots each for A7, B9, S4 and SA, matching their "00~05" parameters. New does not size
    ''' any arrays inside these records.
    ''' </summary>
    Private m_A7(5) As ResponseA7
    Private m_B9(5) As ResponseB9
    Private m_IN As ResponseString
    Private m_HN As ResponseString
    Private m_BS As ResponseString
    Private m_XZ As ResponseStringArySel
    Private m_XS As ResponseStringArySel
    Private m_UJ As ResponseByte
    Private m_W9 As ResponseStringAry
    Private m_S4(5) As ResponseS4
    Private m_SA(5) As ResponseSA
    Private m_LQ As ResponseLQ
    Private m_LY As ResponseLY
    ''' <summary>
    ''' Three slots, the same count as the values 03 to 05 in the LK parameter.
    ''' </summary>
    Private m_LK(2) As ResponseByte
    Private m_LP As ResponseByte
    Private m_XP As ResponseShort
    Private m_G4 As ResponseByte
    Private m_BO As ResponseSBO
    Private m_AP As ResponseByte
    Private m_AF As ResponseByte
    Private m_SO As ResponseSBO
    Private m_L0 As ResponseByte
    Private m_G1(2) As ResponseG1
    Private m_LS(2) As ResponseLS
    Private m_LI(2) As ResponseStringAry
    Private m_LN(2) As ResponseLN
    Private m_PS As ResponseStringAry
    ''' <summary>
    ''' L9's parameter "3~5" has three values, and three separate fields hold them instead of an
    ''' array.
    ''' </summary>
    Private m_L9F1 As ResponseL9
    Private m_L9F2 As ResponseL9
    Private m_L9F3 As ResponseL9
    Private m_U0 As ResponseByte
    Private m_O4 As ResponseByte
    Private m_O5 As ResponseByte
    Private m_O7 As ResponseByte
    Private m_O8 As ResponseByte
    Private m_VN As ResponseString
    Private m_S7 As ResponseByte
    ''' <summary>
    ''' Three bytes for G6.
    ''' </summary>
    Private m_G6(2) As Byte
    ''' <summary>
    ''' Two slots each for HF and CP, matching their "0~1" parameters.
    ''' </summary>
    Private m_HF(1) As UInt16
    Private m_CP(1) As UInt16
    ''' <summary>
    ''' Holds 3 × 6 = 18 strings; the first dimension matches IG's "0~2".
    ''' </summary>
    Private m_IG(2, 5) As String
    ''' <summary>
    ''' Six entries each for the three I2 subcommands C, R and D, which appear as separate table
    ''' entries 74 to 76.
    ''' </summary>
    Private m_I2C(5) As Byte
    Private m_I2(5) As Byte
    Private m_I2D(5) As String
    Private m_HY As Single

    ''' <summary>
    ''' OJ has both an R entry (89) and a G entry (90), and each has its own field.
    ''' </summary>
    Private m_OJ As Range_DispData
    Private m_OJG As ResponseOJG

    Private m_EN As ResponseByte
    '----------------- 2007/02/05 -- Add End------------------

    Public Sub New()
        ' Arrays inside these records start as Nothing, so indexing them before this point throws
        ' a NullReferenceException. ReDim x(5) gives six elements, 0 to 5.
        ReDim m_DH.R.AlarmSts.Ch(5)
        ReDim m_DH.R.Ch(5)
        ReDim m_HA.R.Ary(8)
        ReDim m_H2.R.Ary(9)
        ' m_H6 has three elements, so this loop runs for i = 0, 1 and 2.
        For i As Integer = 0 To m_H6.Length - 1
            ReDim m_H6(i).R.Ext(2)
            ReDim m_H6(i).R.Int(7)
        Next
        ReDim m_DN.R.Ch(5)
        ReDim m_DP.R.ChMin(5)
        ReDim m_DP.R.ChMax(5)
        ReDim m_GM.R.Ch(5)
        ReDim m_GJ.R.Ch(5)
        ReDim m_UG.R.Ch(5)
        ReDim m_MZ.R.Lo.Ch(5)
        ReDim m_MZ.R.Hi.Ch(5)
        ReDim m_U8.R.Ary(10)
        ReDim m_US.R.Ch(5)
        ReDim m_UZ.R.Ch(5)
        ReDim m_MR.R.OnOff.Ch(5)
        ReDim m_BW.R.Ch(5)
        ReDim m_SW.R.Ch(5)
        ' 128 entries each for XZ and XS (0 to 127).
        ReDim m_XZ.R.Ary(127)
        ReDim m_XS.R.Ary(127)
        ReDim m_W9.R.Ary(8)
        ReDim m_LQ.R.Hi.Ch(5)
        ReDim m_LQ.R.Lo.Ch(5)
        ReDim m_LY.R.Lower.Ch(5)
        ReDim m_LY.R.Upper.Ch(5)
        ReDim m_BO.R.Ch(5)
        ReDim m_SO.R.Ch(5)
        ReDim m_PS.R.Ary(11)
        ' List(0) creates one element, not an empty array, so each L9 list starts with length 1.
        ReDim m_L9F1.R.List(0)
        ReDim m_L9F2.R.List(0)
        ReDim m_L9F3.R.List(0)

        ' Only commands that take an argument get Parameter text. It is stored exactly as written,
        ' so "0~2" and "00~02" stay different strings.
        Cmd(2).CmdSubCmd = "RC,R,"
        Cmd(3).CmdSubCmd = "CP,R,"
        Cmd(3).Parameter = "0~1"
        Cmd(4).CmdSubCmd = "DH,R,"
        Cmd(5).CmdSubCmd = "HA,R,"
        Cmd(6).CmdSubCmd = "H2,R,"
        Cmd(7).CmdSubCmd = "H6,R,"
        Cmd(7).Parameter = "0~2"
        Cmd(8).CmdSubCmd = "G6,R,"
        Cmd(9).CmdSubCmd = "HF,R,"
        Cmd(9).Parameter = "0~1"
        Cmd(10).CmdSubCmd = "VP,R,"
        Cmd(11).CmdSubCmd = "VS,R,"
        Cmd(12).CmdSubCmd = "DN,R,"
        Cmd(13).CmdSubCmd = "DP,R,"
        Cmd(14).CmdSubCmd = "AB,R,"
        Cmd(15).CmdSubCmd = "JZ,R,"
        Cmd(16).CmdSubCmd = "XT,R,"
        Cmd(17).CmdSubCmd = "VT,R,"
        Cmd(18).CmdSubCmd = "VQ,R,"
        Cmd(19).CmdSubCmd = "WQ,R,"
        Cmd(20).CmdSubCmd = "BP,R,"
        Cmd(21).CmdSubCmd = "U5,R,"
        Cmd(22).CmdSubCmd = "UL,R,"
        Cmd(23).CmdSubCmd = "UW,R,"
        Cmd(24).CmdSubCmd = "HC,R,"
        Cmd(25).CmdSubCmd = "GM,R,"
        ' SensorFlag is set to 1 only on the read entries GM, GJ, UG, US, UZ, A7, B9, L9, S4, SA,
        ' LQ, LY and LK; every other read entry keeps its default.
        Cmd(25).SensorFlag = 1
        Cmd(26).CmdSubCmd = "GJ,R,"
        Cmd(26).SensorFlag = 1
        Cmd(27).CmdSubCmd = "MO,R,"
        Cmd(28).CmdSubCmd = "UG,R,"
        Cmd(28).SensorFlag = 1
        Cmd(29).CmdSubCmd = "MP,R,"
        Cmd(30).CmdSubCmd = "PG,R,"
        Cmd(31).CmdSubCmd = "SJ,R,"
        Cmd(32).CmdSubCmd = "SG,R,"
        Cmd(33).CmdSubCmd = "XB,R,"
        Cmd(34).CmdSubCmd = "FQ,R,"
        Cmd(34).Parameter = "00~02"
        Cmd(35).CmdSubCmd = "MY,R,"
        Cmd(36).CmdSubCmd = "MZ,R,"
        Cmd(37).CmdSubCmd = "U8,R,"
        Cmd(38).CmdSubCmd = "EJ,R,"
        Cmd(39).CmdSubCmd = "EK,R,"
        Cmd(40).CmdSubCmd = "US,R,"
        Cmd(40).SensorFlag = 1
        Cmd(41).CmdSubCmd = "UZ,R,"
        Cmd(41).SensorFlag = 1
        Cmd(42).CmdSubCmd = "PN,R,"
        Cmd(43).CmdSubCmd = "LJ,R,"
        Cmd(44).CmdSubCmd = "OI,R,"
        Cmd(45).CmdSubCmd = "BK,R,"
        Cmd(46).CmdSubCmd = "BJ,R,"
        Cmd(47).CmdSubCmd = "BL,R,"
        Cmd(48).CmdSubCmd = "BW,R,"
        Cmd(49).CmdSubCmd = "BU,R,"
        Cmd(50).CmdSubCmd = "SC,R,"
        Cmd(51).CmdSubCmd = "SD,R,"
        Cmd(52).CmdSubCmd = "SM,R,"
        Cmd(53).CmdSubCmd = "SW,R,"
        Cmd(54).CmdSubCmd = "MR,R,"
        Cmd(55).CmdSubCmd = "A7,R,"
        Cmd(55).Parameter = "00~05"
        Cmd(55).SensorFlag = 1
        Cmd(56).CmdSubCmd = "B9,R,"
        Cmd(56).Parameter = "00~05"
        Cmd(56).SensorFlag = 1
        Cmd(57).CmdSubCmd = "IN,R,"
        Cmd(58).CmdSubCmd = "HN,R,"
        Cmd(59).CmdSubCmd = "BS,R,"
        Cmd(60).CmdSubCmd = "XZ,R,"
        ' "**" is stored as plain text, like any other Parameter value.
        Cmd(60).Parameter = "**"
        Cmd(61).CmdSubCmd = "XS,R,"
        Cmd(61).Parameter = "**"
        Cmd(62).CmdSubCmd = "VL,R,"
        Cmd(62).Parameter = "00~02"
        Cmd(63).CmdSubCmd = "UJ,R,"
        Cmd(64).CmdSubCmd = "W9,R,"
        Cmd(65).CmdSubCmd = "S7,R,"
        Cmd(66).CmdSubCmd = "L9,R,"
        Cmd(66).Parameter = "3~5"
        Cmd(66).SensorFlag = 1
        Cmd(67).CmdSubCmd = "U0,R,"
        Cmd(68).CmdSubCmd = "O4,R,"
        Cmd(69).CmdSubCmd = "O5,R,"
        Cmd(70).CmdSubCmd = "O7,R,"
        Cmd(71).CmdSubCmd = "VN,R,"
        Cmd(72).CmdSubCmd = "O8,R,"
        Cmd(73).CmdSubCmd = "IG,R,"
        Cmd(73).Parameter = "0~2"
        Cmd(74).CmdSubCmd = "I2,C,"
        Cmd(75).CmdSubCmd = "I2,R,"
        Cmd(76).CmdSubCmd = "I2,D,"
        Cmd(77).CmdSubCmd = "HY,R,"
        Cmd(78).CmdSubCmd = "S4,R,"
        Cmd(78).Parameter = "00~05"
        Cmd(78).SensorFlag = 1
        Cmd(79).CmdSubCmd = "SA,R,"
        Cmd(79).Parameter = "00~05"
        Cmd(79).SensorFlag = 1
        Cmd(80).CmdSubCmd = "LQ,R,"
        Cmd(80).SensorFlag = 1
        Cmd(81).CmdSubCmd = "LY,R,"
        Cmd(81).SensorFlag = 1
        ' Indices 82 to 85 are skipped, so LK lands at 86.
        Cmd(86).CmdSubCmd = "LK,R,"
        Cmd(86).Parameter = "03~05"
        Cmd(86).SensorFlag = 1
        Cmd(87).CmdSubCmd = "LP,R,"
        Cmd(88).CmdSubCmd = "XP,R,"
        Cmd(89).CmdSubCmd = "OJ,R,"
        Cmd(90).CmdSubCmd = "OJ,G,"
        Cmd(91).CmdSubCmd = "EN,R,"
        Cmd(93).CmdSubCmd = "G4,R,"
        Cmd(94).CmdSubCmd = "BO,R,"
        Cmd(95).CmdSubCmd = "AP,R,"
        Cmd(96).CmdSubCmd = "AF,R,"
        Cmd(97).CmdSubCmd = "SO,R,"
        Cmd(98).CmdSubCmd = "L0,R,"
        Cmd(106).CmdSubCmd = "PS,R,"
        ' ReDim Preserve copies indices 0 to 106 into a new array and drops everything above.
        ' Every assignment must come before this line, and any entry placed above 106 would be
        ' lost. PS at 106 is the highest index kept.
        ReDim Preserve Cmd(106)

        ' LK and GM are the only write entries with SensorFlag 2.
        WriteCmd(10).CmdSubCmd = "LK,W,"
        WriteCmd(10).Parameter = "03~05"
        WriteCmd(10).SensorFlag = 2
        WriteCmd(14).CmdSubCmd = "AB,W,"
        WriteCmd(15).CmdSubCmd = "JZ,W,"
        WriteCmd(16).CmdSubCmd = "XT,W,"
        WriteCmd(19).CmdSubCmd = "WQ,W,"
        WriteCmd(21).CmdSubCmd = "U5,W,"
        WriteCmd(22).CmdSubCmd = "UL,W,"
        WriteCmd(23).CmdSubCmd = "UW,W,"
        WriteCmd(25).CmdSubCmd = "GM,W,"
        WriteCmd(25).SensorFlag = 2
        WriteCmd(27).CmdSubCmd = "MO,W,"
        WriteCmd(28).CmdSubCmd = "UG,W,"
        WriteCmd(29).CmdSubCmd = "MP,W,"
        WriteCmd(30).CmdSubCmd = "PG,W,"
        WriteCmd(31).CmdSubCmd = "SJ,W,"
        WriteCmd(32).CmdSubCmd = "SG,W,"
        WriteCmd(33).CmdSubCmd = "XB,W,"
        WriteCmd(35).CmdSubCmd = "MY,W,"
        WriteCmd(37).CmdSubCmd = "U8,W,"
        WriteCmd(38).CmdSubCmd = "EJ,W,"
        WriteCmd(39).CmdSubCmd = "EK,W,"
        WriteCmd(40).CmdSubCmd = "US,W,"
        WriteCmd(41).CmdSubCmd = "UZ,W,"
        WriteCmd(42).CmdSubCmd = "PN,W,"
        WriteCmd(43).CmdSubCmd = "LJ,W,"
        WriteCmd(44).CmdSubCmd = "OI,W,"
        WriteCmd(45).CmdSubCmd = "BK,W,"
        WriteCmd(46).CmdSubCmd = "BJ,W,"
        WriteCmd(47).CmdSubCmd = "BL,W,"
        WriteCmd(48).CmdSubCmd = "BW,W,"
        WriteCmd(49).CmdSubCmd = "BU,W,"
        WriteCmd(50).CmdSubCmd = "SC,W,"
        WriteCmd(51).CmdSubCmd = "SD,W,"
        WriteCmd(52).CmdSubCmd = "SM,W,"
        WriteCmd(53).CmdSubCmd = "SW,W,"
        WriteCmd(54).CmdSubCmd = "MR,W,"
        WriteCmd(55).CmdSubCmd = "A7,W,"
        WriteCmd(55).Parameter = "00~05"
        WriteCmd(57).CmdSubCmd = "IN,W,"
        ' IN and HN writes carry the Parameter text "NOFILE" instead of a range.
        WriteCmd(57).Parameter = "NOFILE"
        WriteCmd(58).CmdSubCmd = "HN,W,"
        WriteCmd(58).Parameter = "NOFILE"
        WriteCmd(59).CmdSubCmd = "BS,W,"
        WriteCmd(60).CmdSubCmd = "XZ,W,"
        WriteCmd(60).Parameter = "**"
        WriteCmd(61).CmdSubCmd = "XS,W,"
        WriteCmd(61).Parameter = "**"
        WriteCmd(63).CmdSubCmd = "UJ,W,"
        WriteCmd(64).CmdSubCmd = "W9,W,"
        WriteCmd(65).CmdSubCmd = "S7,W,"
        WriteCmd(67).CmdSubCmd = "U0,W,"
        WriteCmd(68).CmdSubCmd = "O4,W,"
        WriteCmd(69).CmdSubCmd = "O5,W,"
        WriteCmd(70).CmdSubCmd = "O7,W,"
        WriteCmd(75).CmdSubCmd = "I2,W,"
        WriteCmd(79).CmdSubCmd = "SA,W,"
        WriteCmd(79).Parameter = "00~05"
        WriteCmd(80).CmdSubCmd = "LQ,W,"
        WriteCmd(87).CmdSubCmd = "LP,W,"
        WriteCmd(88).CmdSubCmd = "XP,W,"
        WriteCmd(91).CmdSubCmd = "EN,W,"
        WriteCmd(93).CmdSubCmd = "G4,W,"
        WriteCmd(95).CmdSubCmd = "AP,W,"
        WriteCmd(96).CmdSubCmd = "AF,W,"
        WriteCmd(98).CmdSubCmd = "L0,W,"
        WriteCmd(106).CmdSubCmd = "PS,W,"
        ' Same trim as the read table: indices 0 to 106 survive, with PS at 106.
        ReDim Preserve WriteCmd(106)
    End Sub

    '-------- ［ファンクション］ -------------------------
    Public Sub init()
        ' 255 is the largest Byte value. New does not call init, so until init runs, m_EN.R keeps
        ' its default.
        m_EN.R = 255
    End Sub
End Class
