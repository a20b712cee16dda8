' Builds the outgoing write-command text for each supported command prefix, turning the values
' cached in this class's fields into the payload that follows the prefix. The caller passes a
' prefix such as "CP,W," and, for per-item commands, an index. The method picks the matching case,
' reads that field and returns prefix plus payload, or an empty string when no case matches or a
' guard decides nothing should be sent. Depending on the command, numbers go out as default text
' or as fixed-width uppercase hex, and lists are either run together or comma-separated.
' Exceptions are logged and shown in a message box instead of being rethrown.
Imports System.Timers
Imports Config9000.General
Imports System.Management


Partial Public Class cls9000
    ''' <summary>
    ''' The result is accumulated in the function-name variable, so on an exception the caller gets
    ''' whatever text was built before the failure. Idx defaults to -1, which only the XZ and XS
    ''' cases treat as a meaningful value.
    ''' </summary>
    Public Function setSendData(ByVal cmd As String, Optional ByVal Idx As Integer = -1) As String
        ' Starting from an empty string means a prefix with no matching case, and the guarded
        ' cases below that skip assignment, all return "".
        setSendData = ""
        Try
            Dim i As Integer
            Select Case cmd
                ' Idx is appended as plain decimal here, unlike the per-item cases further down
                ' that send it as two-digit hex. With Idx 10 and a value of 255, the result is
                ' "CP,W,10,00FF".
                Case "CP,W," : setSendData = cmd & Idx & "," & m_CP(Idx).ToString("X4")
                Case "HF,W," : setSendData = cmd & Idx & "," & m_HF(Idx).ToString("X4")
                ' The three elements are joined with commas in fixed order 0, 1, 2.
                Case "G6,W," : setSendData = cmd & m_G6(0) & "," & m_G6(1) & "," & m_G6(2)
                Case "AB,W," : setSendData = cmd & m_AB.R
                Case "JZ,W," : setSendData = cmd & m_JZ.R
                ' X2 gives at least two uppercase hex digits, so 10 is sent as "0A".
                Case "XT,W," : setSendData = cmd & m_XT.R.ToString("X2")
                Case "WQ,W," : setSendData = cmd & m_WQ.R.DoublePump & "," & m_WQ.R.PipingType
                Case "BP,W," : setSendData = cmd & m_BP.R.Range & "," & m_BP.R.OnOff
                Case "U5,W," : setSendData = cmd & m_U5.R
                Case "UL,W," : setSendData = cmd & m_UL.R.ToString("X2")
                Case "UW,W," : setSendData = cmd & m_UW.R
                ' Takes the local clock at call time as a 12-character stamp, two-digit year
                ' first, e.g. "HC,W,240105093015".
                Case "HC,W," : setSendData = cmd & Format(Now, "yyMMddHHmmss")
                Case "GM,W,"
                    setSendData = cmd
                    ' Elements are concatenated with no separator, so elements 1, 0, 1 produce
                    ' "GM,W,101".
                    For i = 0 To m_GM.R.Ch.Length - 1
                        setSendData = setSendData & m_GM.R.Ch(i)
                    Next
                Case "MO,W,"
                    setSendData = cmd
                    setSendData = setSendData & m_MO.R.OnOff
                    setSendData = setSendData & ","
                    setSendData = setSendData & m_MO.R.PassNo
                Case "UG,W,"
                    ' The delimiter is empty for the first element and a comma afterwards, so the
                    ' list gets separators between elements but no leading or trailing comma, e.g.
                    ' "UG,W,3,7,1".
                    Dim dlm As String = ""
                    setSendData = cmd
                    For i = 0 To m_UG.R.Ch.Length - 1
                        setSendData = setSendData & dlm
                        dlm = ","
                        setSendData = setSendData & m_UG.R.Ch(i)
                    Next
                Case "MP,W,"
                    setSendData = cmd
                    setSendData = setSendData & m_MP.R.OnOff
                    setSendData = setSendData & ","
                    setSendData = setSendData & m_MP.R.PassNo
                Case "PG,W," : setSendData = cmd & m_PG.R
                Case "SJ,W," : setSendData = cmd & m_SJ.R
                Case "SG,W," : setSendData = cmd & m_SG.R
                Case "XB,W,"
                    setSendData = cmd
                    setSendData = setSendData & m_XB.R.Type
                    setSendData = setSendData & ","
                    ' The time is sent as four hex digits, so 300 becomes "012C".
                    setSendData = setSendData & m_XB.R.TimeSec.ToString("X4")
                Case "MY,W," : setSendData = cmd & m_MY.R
                Case "MZ,W,"
                    setSendData = cmd
                    ' Hi and Lo are each written as one unseparated run, and a single comma
                    ' between them marks where Hi ends.
                    For i = 0 To m_MZ.R.Hi.Ch.Length - 1
                        setSendData = setSendData & m_MZ.R.Hi.Ch(i).ToString
                    Next
                    setSendData = setSendData & ","
                    For i = 0 To m_MZ.R.Lo.Ch.Length - 1
                        setSendData = setSendData & m_MZ.R.Lo.Ch(i).ToString
                    Next
                Case "U8,W,"
                    setSendData = cmd
                    For i = 0 To m_U8.R.Ary.Length - 1
                        setSendData = setSendData & m_U8.R.Ary(i)
                    Next
                Case "EJ,W," : setSendData = cmd & m_EJ.R.ToString("X2")
                Case "EK,W," : setSendData = cmd & m_EK.R
                Case "US,W,"
                    setSendData = cmd
                    For i = 0 To m_US.R.Ch.Length - 1
                        setSendData = setSendData & m_US.R.Ch(i)
                    Next
                Case "UZ,W,"
                    setSendData = cmd
                    For i = 0 To m_UZ.R.Ch.Length - 1
                        setSendData = setSendData & m_UZ.R.Ch(i)
                    Next
                Case "PN,W," : setSendData = cmd & m_PN.R
                Case "LJ,W," : setSendData = cmd & m_LJ.R
                Case "OI,W,"
                    setSendData = cmd
                    setSendData = setSendData & m_OI.R.Bump
                    setSendData = setSendData & ","
                    setSendData = setSendData & m_OI.R.Span
                Case "BK,W," : setSendData = cmd & m_BK.R.ToString("X4")
                Case "BJ,W," : setSendData = cmd & m_BJ.R
                Case "BL,W," : setSendData = cmd & m_BL.R
                Case "BW,W,"
                    setSendData = cmd
                    For i = 0 To m_BW.R.Ch.Length - 1
                        setSendData = setSendData & m_BW.R.Ch(i)
                    Next
                Case "BU,W,"
                    setSendData = cmd
                    ' Each of the four values is two-digit hex, separated by commas, e.g. 5, 10,
                    ' 30, 1 gives "05,0A,1E,01".
                    setSendData = setSendData & m_BU.R.BumpTime.ToString("X2") & ","
                    setSendData = setSendData & m_BU.R.Allowance.ToString("X2") & ","
                    setSendData = setSendData & m_BU.R.CalTime.ToString("X2") & ","
                    setSendData = setSendData & m_BU.R.CalOnFail.ToString("X2")
                Case "SC,W," : setSendData = cmd & m_SC.R.ToString("X4")
                Case "SD,W," : setSendData = cmd & m_SD.R
                Case "SM,W," : setSendData = cmd & m_SM.R
                Case "SW,W,"
                    setSendData = cmd
                    For i = 0 To m_SW.R.Ch.Length - 1
                        setSendData = setSendData & m_SW.R.Ch(i)
                    Next
                Case "MR,W,"
                    setSendData = cmd
                    ' Days goes out as four hex digits, Disp and PastDueAct as default text, and
                    ' the OnOff elements are appended as one unseparated run after the last comma.
                    setSendData = setSendData & m_MR.R.Days.ToString("X4") & ","
                    setSendData = setSendData & m_MR.R.Disp & ","
                    setSendData = setSendData & m_MR.R.PastDueAct & ","
                    For i = 0 To m_MR.R.OnOff.Ch.Length - 1
                        setSendData = setSendData & m_MR.R.OnOff.Ch(i)
                    Next
                Case "A7,W,"
                    With m_GM.R
                        ' Nothing is sent for this index when its element in m_GM.R.Ch is 0.
                        ' Return exits at once, so the result is "" rather than a bare prefix.
                        If .Ch(Idx) = 0 Then Return ""
                    End With
                    setSendData = cmd
                    With m_A7(Idx)
                        ' The index is written as two-digit hex, so Idx 12 becomes "0C".
                        setSendData = setSendData & Idx.ToString("X2") & ","
                        setSendData = setSendData & .R.AlarmType.ToString("X2") & ","
                        ' RangeStr is placed directly before the data with no separator. The data
                        ' is right-aligned in at least eight characters, so "12.5" becomes "
                        ' 12.5".
                        setSendData = setSendData & .R.Warning.RangeStr
                        setSendData = setSendData & .R.Warning.Data.PadLeft(8) & ","
                        setSendData = setSendData & .R.Alarm.RangeStr
                        setSendData = setSendData & .R.Alarm.Data.PadLeft(8) & ","
                        setSendData = setSendData & .R.Stel.RangeStr
                        setSendData = setSendData & .R.Stel.Data.PadLeft(8) & ","
                        setSendData = setSendData & .R.Twa.RangeStr
                        setSendData = setSendData & .R.Twa.Data.PadLeft(8)
                    End With
                Case "B9,W,"
                    setSendData = cmd
                    With m_B9(Idx)
                        setSendData = setSendData & Idx.ToString("X2") & ","
                        setSendData = setSendData & .R.Lower.RangeStr
                        setSendData = setSendData & .R.Lower.Data.PadLeft(8) & ","
                        setSendData = setSendData & .R.Upper.RangeStr
                        setSendData = setSendData & .R.Upper.Data.PadLeft(8)
                    End With
                Case "IN,W,"
                    ' PadRight left-aligns the text and fills with trailing spaces to 20
                    ' characters. Longer text is not cut, so the field can exceed 20.
                    setSendData = cmd & m_IN.R.PadRight(20)
                Case "HN,W,"
                    setSendData = cmd & m_HN.R.PadRight(20)
                Case "BS,W,"
                    setSendData = cmd & m_BS.R.PadRight(10)
                Case "XZ,W,"
                    ' With the default index, the "**" marker is sent with the Selection text.
                    ' Otherwise the hex index is sent with the matching Ary entry, each padded to
                    ' 16 characters.
                    If Idx = -1 Then
                        setSendData = cmd & "**," & m_XZ.R.Selection.PadRight(16)
                    Else
                        setSendData = cmd & Idx.ToString("X2") & "," & m_XZ.R.Ary(Idx).PadRight(16)
                    End If
                Case "XS,W,"
                    If Idx = -1 Then
                        setSendData = cmd & "**," & m_XS.R.Selection.PadRight(16)
                    Else
                        setSendData = cmd & Idx.ToString("X2") & "," & m_XS.R.Ary(Idx).PadRight(16)
                    End If
                Case "UJ,W,"
                    setSendData = cmd & m_UJ.R
                Case "W9,W,"
                    Dim dlm As String = ""
                    setSendData = cmd
                    For i = 0 To m_W9.R.Ary.Length - 1
                        setSendData = setSendData & dlm
                        dlm = ","
                        setSendData = setSendData & m_W9.R.Ary(i)
                    Next
                Case "S4,W,"
                    setSendData = cmd
                    With m_S4(Idx)
                        setSendData = setSendData & Idx.ToString("X2") & ","
                        setSendData = setSendData & .R.DoubleCal & ","
                        setSendData = setSendData & .R.HiLower.RangeStr
                        setSendData = setSendData & .R.HiLower.Data.PadLeft(8) & ","
                        setSendData = setSendData & .R.HiUpper.RangeStr
                        setSendData = setSendData & .R.HiUpper.Data.PadLeft(8) & ","
                        setSendData = setSendData & .R.LoLower.RangeStr
                        setSendData = setSendData & .R.LoLower.Data.PadLeft(8) & ","
                        setSendData = setSendData & .R.LoUpper.RangeStr
                        setSendData = setSendData & .R.LoUpper.Data.PadLeft(8)
                    End With
                Case "SA,W,"
                    With m_GM.R
                        If .Ch(Idx) = 0 Then Return ""
                    End With
                    setSendData = cmd
                    With m_SA(Idx)
                        setSendData = setSendData & Idx.ToString("X2") & ","
                        setSendData = setSendData & .R.Hi.RangeStr
                        setSendData = setSendData & .R.Hi.Data.PadLeft(8) & ","
                        setSendData = setSendData & .R.Lo.RangeStr
                        setSendData = setSendData & .R.Lo.Data.PadLeft(8)
                    End With
                Case "LQ,W,"
                    setSendData = cmd
                    For i = 0 To m_LQ.R.Hi.Ch.Length - 1
                        setSendData = setSendData & m_LQ.R.Hi.Ch(i)
                    Next
                    setSendData = setSendData & ","
                    For i = 0 To m_LQ.R.Lo.Ch.Length - 1
                        setSendData = setSendData & m_LQ.R.Lo.Ch(i)
                    Next
                Case "LY,W,"
                    setSendData = cmd
                    For i = 0 To m_LY.R.Lower.Ch.Length - 1
                        setSendData = setSendData & m_LY.R.Lower.Ch(i)
                    Next
                    setSendData = setSendData & ","
                    For i = 0 To m_LY.R.Upper.Ch.Length - 1
                        setSendData = setSendData & m_LY.R.Upper.Ch(i)
                    Next
                Case "LK,W,"
                    ' Sent only when the channel's m_GM.R.Ch element is 1 and its sensor type is
                    ' NCF or TEF; otherwise the result stays "". m_LK is offset by 3 from the
                    ' channel index, so channel 3 reads m_LK(0).
                    If m_GM.R.Ch(Idx) = 1 AndAlso (m_GJ.R.Ch(Idx).SensorType = SensorType.NCF Or m_GJ.R.Ch(Idx).SensorType = SensorType.TEF) Then
                        setSendData = cmd & Idx.ToString("X2") & "," & m_LK(Idx - 3).R.ToString("X2")
                    End If
                Case "LP,W,"
                    ' Channel 5 is fixed here, and by the same offset its m_LK entry is m_LK(2).
                    ' Both the outer conditions and m_LK(2).R below 2 must hold, or the result
                    ' stays "".
                    If m_GM.R.Ch(5) = 1 AndAlso m_GJ.R.Ch(5).SensorType = SensorType.NCF AndAlso m_G4.R = 0 AndAlso m_GJ.R.Ch(5).DoubleRange = 0 Then
                        If m_LK(2).R < 2 Then setSendData = cmd & m_LP.R.ToString("X2")
                    End If
                Case "XP,W," : setSendData = cmd & m_XP.R.ToString("X4")
                Case "EN,W,"
                    ' A value of 255 suppresses the command and yields "".
                    If Not m_EN.R = 255 Then
                        setSendData = cmd & m_EN.R
                    Else
                        setSendData = ""
                    End If
                Case "G4,W," : setSendData = cmd & m_G4.R
                Case "AP,W," : setSendData = cmd & m_AP.R
                Case "AF,W," : setSendData = cmd & m_AF.R
                Case "L0,W," : setSendData = cmd & m_L0.R
                Case "PS,W,"
                    Dim dlm As String = ""
                    setSendData = cmd
                    For i = 0 To m_PS.R.Ary.Length - 1
                        setSendData = setSendData & dlm
                        dlm = ","
                        setSendData = setSendData & m_PS.R.Ary(i)
                    Next
                ' These three cases return the prefix alone, with no payload.
                Case "DW,W,"
                    setSendData = cmd
                Case "FB,W,"
                    setSendData = cmd
                Case "AJ,W,"
                    setSendData = cmd
                Case "U0,W," : setSendData = cmd & m_U0.R
                Case "O4,W," : setSendData = cmd & m_O4.R
                Case "O5,W," : setSendData = cmd & m_O5.R
                Case "O7,W," : setSendData = cmd & m_O7.R
                Case "O8,W," : setSendData = cmd & m_O8.R
                Case "I2,W,"
                    setSendData = cmd
                    ' Unlike the other list cases, this indexes m_I2 directly, with no .R, and
                    ' concatenates the elements without separators.
                    For i = 0 To m_I2.Length - 1
                        setSendData = setSendData & m_I2(i)
                    Next
                Case "S7,W," : setSendData = cmd & m_S7.R
            End Select
        Catch ex As Exception
            ' The exception's message and stack trace are written to the application log before
            ' the user is told, so the detail survives even though the message box shows only a
            ' generic text.
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            ' The box text comes from a message table by key, and the caption names this method.
            ' After it closes, the function returns the partially built string instead of
            ' throwing.
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "setSendData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
