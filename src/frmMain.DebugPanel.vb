' Drives a serial debug terminal on the main form. It opens and closes a SerialPort from the
' combo-box selections and resends the current command either on a fixed timer or after a reply
' timeout. It can also run a sequence file line by line and draws the log list with "[NAK]" lines
' in red. Replies whose command is "EF,R" are collected in the shared DumpStr and cut into
' 32-hex-character rows held in the 16-slot Dumps buffer, and each full buffer is appended to a
' dump file as a hex and ASCII table. DumpHead recreates that file and empties the buffer. The
' flag resp and the countdown kept in tmrTimer.Tag are shared by the timer handler and seqFileRead
' to pace sending against replies.
Option Strict Off
Option Explicit On

Imports System
Imports System.IO.Ports
Imports System.Text
Imports System.Management
Imports Microsoft.VisualBasic.DateAndTime


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the binary digits by repeated halving, putting each remainder in front, then pads to
    ''' at least 8 digits without cutting longer results. For example 5 gives "101" and then
    ''' "00000101", and 0 skips the loop and gives "00000000".
    ''' </summary>
    Friend Function Dec2Bin(ByVal hexNum As UInteger) As String
        Dec2Bin = ""
        Dim HexStr As UInteger
        HexStr = hexNum
        Do While HexStr > 0
            If HexStr Mod 2 = 0 Then
                Dec2Bin = "0" + Dec2Bin
            Else
                Dec2Bin = "1" + Dec2Bin
            End If
            ' HexStr / 2 is floating-point division, and Int floors it, so 5 becomes 2.
            HexStr = Int(HexStr / 2)
        Loop
        Dec2Bin = Dec2Bin.PadLeft(8, "0")
    End Function

    '２進数から１０進数
    Public Function Bin2Dec(ByVal binStr As String) As Integer
        Bin2Dec = 0
        Dim jp, kp As Integer
        jp = Len(binStr)
        For kp = 1 To jp
            Bin2Dec = Bin2Dec * 2
            If Mid(binStr, kp, 1) = "1" Then
                Bin2Dec = Bin2Dec + 1
            End If
        Next
    End Function


    Private Sub ClearToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
        lstLog.Items.Clear()
    End Sub

    ''' <summary>
    ''' tmrTimer.Tag is an Object countdown, handled by late binding under Option Strict Off. Each
    ''' tick lowers it by one until it reaches 0.
    ''' </summary>
    Private Sub tmrTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTimer.Tick

        If tmrTimer.Tag > 0 Then tmrTimer.Tag = tmrTimer.Tag - 1

        ' In repeat-on-receive mode a resend happens only once the countdown has run out while
        ' resp is still False. resp is set True first, so one expiry triggers only one resend.
        If rdoRepeatRcv.Checked And tmrTimer.Tag = 0 And resp = False Then
            resp = True
            ' A maximum of 0 means resends are unlimited. Otherwise RepeatCnt caps them at
            ' nudMaxCount, and sendType 2 chooses reSend2 over reSend.
            If nudMaxCount.Value = 0 Then
                If sendType = 2 Then
                    reSend2()
                Else
                    reSend()
                End If
            ElseIf RepeatCnt < nudMaxCount.Value Then
                RepeatCnt = RepeatCnt + 1
                If sendType = 2 Then
                    reSend2()
                Else
                    reSend()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Always returns True, and only replies whose command field is "EF,R" have any effect. The
    ''' delimiter is read from the raw last character before any cleanup, because SpclTrim would
    ''' remove it.
    ''' </summary>
    Private Function CheckToInputValue(ByVal OrgStr As String) As Boolean

        CheckToInputValue = True

        Dim Delim As String
        Delim = Microsoft.VisualBasic.Right(OrgStr, 1)

        ' A CR becomes a comma so that it still splits fields after SpclTrim drops control
        ' characters.
        OrgStr = Replace(OrgStr, vbCr, ",")

        Dim tmpstr As String
        Dim cmdstr As String
        tmpstr = SpclTrim(OrgStr)
        ' Trace with the cleaned text "abcdEF,R,0A,4142XY": dropping 4 leading and 2 trailing
        ' characters leaves "EF,R,0A,4142", cmdstr is "EF,R", dropping 5 more leaves "0A,4142",
        ' and dx becomes {"0A","4142"}.
        If Len(tmpstr) > 4 Then tmpstr = Microsoft.VisualBasic.Right(tmpstr, Len(tmpstr) - 4)
        If Len(tmpstr) > 2 Then tmpstr = Microsoft.VisualBasic.Left(tmpstr, Len(tmpstr) - 2)
        If Len(tmpstr) > 4 Then
            cmdstr = Microsoft.VisualBasic.Left(tmpstr, 4)
        Else
            cmdstr = Microsoft.VisualBasic.Left(tmpstr, 4)
        End If
        If Len(tmpstr) >= 5 Then tmpstr = Microsoft.VisualBasic.Right(tmpstr, Len(tmpstr) - 5)

        Dim dx() As String
        dx = Split(tmpstr, ",")

        If cmdstr = "EF,R" Then
            CheckToInputValue = True

            ' Hex data from successive replies builds up in DumpStr and is split into rows only
            ' when a reply ends in EOT or ETB.
            DumpStr = DumpStr & dx(1)

            ' EFCount restarts for each terminated reply, so row addresses count up from the base
            ' given in dx(0).
            If Delim = EOT Or Delim = ETB Then
                EFCount = 0
                Do While Len(DumpStr) > 0
                    If Len(DumpStr) > 31 Then
                        Dumps.HexStr(Dumps.Counts) = Microsoft.VisualBasic.Left(DumpStr, 32)

                        DumpStr = Microsoft.VisualBasic.Right(DumpStr, Len(DumpStr) - 32)
                    Else
                        ' A short tail is padded with 31 F's and then cut to 32, so any remainder
                        ' of 1 to 31 characters becomes a full row that GetLineDump can parse.
                        Dumps.HexStr(Dumps.Counts) = Microsoft.VisualBasic.Left(DumpStr & "FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF", 32)

                        DumpStr = ""
                    End If
                    ' Address = dx(0) in hex * 128 + row * 16. With "0A" the third row (EFCount 2)
                    ' gets 10*128+32 = 1312, which is &H520.
                    Dumps.Adrs(Dumps.Counts) = CLng("&H" & dx(0)) * 128 + EFCount * 16

                    Dumps.Counts = Dumps.Counts + 1
                    ' After the 16th row the buffer is written out and reused. Fewer rows stay in
                    ' Dumps until later replies fill it.
                    If Dumps.Counts > 15 Then
                        SaveDumpList(cmdstr)
                        Dumps.Counts = 0
                    End If

                    EFCount = EFCount + 1
                Loop
            End If

        End If

    End Function

    ''' <summary>
    ''' Keeps only printable ASCII (codes 32 to 126) and returns "" for empty input.
    ''' </summary>
    Private Function SpclTrim(ByVal OrgData As String) As String

        SpclTrim = ""
        Dim tmpstr As String
        For fi = 1 To Len(OrgData)
            tmpstr = Mid(OrgData, fi, 1)
            If Asc(tmpstr) >= 32 And Asc(tmpstr) < 127 Then SpclTrim = SpclTrim & tmpstr
        Next
    End Function

    ''' <summary>
    ''' Does nothing when no startup path is set. FileMode.Create truncates any earlier dump of the
    ''' same device and command, so the new file starts with just this header.
    ''' </summary>
    Private Sub DumpHead(ByVal cmdStr As String)

        If g_ApplicationStartupPath = "" Then Exit Sub

        Dim fpath As String
        ' The file name uses the first two characters of the command, so "EF,R" writes
        ' "..._EFDump.dat".
        fpath = g_ApplicationStartupPath & "\log\" & ValideName(Device.cmdIN.R) & "_" & Mid(cmdStr, 1, 2) & "Dump.dat"
        Dim fs As New IO.FileStream(fpath, IO.FileMode.Create)

        Dim w As New IO.StreamWriter(fs, System.Text.Encoding.Default)
        w.WriteLine(vbTab & "9000 Series Configuration Program")
        w.WriteLine(vbTab & "Flush Dump List" & " (" & Mid(cmdStr, 1, 2) & ") " & Format(Now(), "General Date"))
        w.WriteLine(vbTab & "Example Instruments Inc.")

        w.Close()
        w = Nothing
        fs = Nothing

        ' Clearing slots 0 to 15 relies on the Dumps arrays holding at least 16 entries.
        DumpStr = ""
        Dumps.Counts = 0
        For fi = 0 To 15
            Dumps.Adrs(fi) = 0
            Dumps.HexStr(fi) = ""
        Next
    End Sub

    ''' <summary>
    ''' Appends one block: a column header, then all 16 buffered rows. It is called from
    ''' CheckToInputValue only when the buffer is full.
    ''' </summary>
    Private Sub SaveDumpList(ByVal cmdStr As String)

        If g_ApplicationStartupPath = "" Then Exit Sub

        Dim fpath As String
        fpath = g_ApplicationStartupPath & "\log\" & ValideName(Device.cmdIN.R) & "_" & Mid(cmdStr, 1, 2) & "Dump.dat"
        Dim fs As New IO.FileStream(fpath, IO.FileMode.Append)
        Dim w As New IO.StreamWriter(fs, System.Text.Encoding.Default)

        w.WriteLine("")
        w.WriteLine("Adrs   +0 +1 +2 +3 +4 +5 +6 +7  +8 +9 +A +B +C +D +E +F   List Of ASCII   ")
        w.WriteLine("--------------------------------------------------------------------------")
        For fa = 0 To 15
            ' The address is shown as the rightmost 6 hex digits, so 1312 prints as "000520".
            w.WriteLine(Microsoft.VisualBasic.Right("00000" & Hex(Dumps.Adrs(fa)), 6) & " " & GetLineDump(Dumps.HexStr(fa)))
        Next

        w.Close()
        w = Nothing
        fs = Nothing

    End Sub

    ''' <summary>
    ''' HexOrg must hold 32 hex characters, because each of the 16 byte pairs is parsed and an empty
    ''' pair would make CInt("&amp;H") throw. For example "41" prints as "41 " and adds "A" to the
    ''' ASCII column.
    ''' </summary>
    Private Function GetLineDump(ByVal HexOrg As String) As String

        Dim retStr As String
        retStr = ""
        Dim ascStr As String
        ascStr = ""
        Dim bt As Integer

        For fa = 0 To 15
            bt = CInt("&H" & Mid(HexOrg, fa * 2 + 1, 2))
            retStr = retStr & Microsoft.VisualBasic.Right("0" & Hex(bt), 2) & " "
            ' An extra space after the eighth byte splits the row into two groups of eight.
            If fa = 7 Then
                retStr = retStr & " "
            End If
            If bt >= 32 And bt < 127 Then
                ascStr = ascStr & Chr(bt)
            Else
                ascStr = ascStr & "."
            End If
        Next

        GetLineDump = retStr & "  " & ascStr

    End Function

    ''' <summary>
    ''' Turns text into bytes, where "[hh]" stands for the byte with hex value hh, so "A[0D]" gives
    ''' 65, 13. SendBuf grows by one element per byte and is left as it was when nothing is
    ''' produced.
    ''' </summary>
    Private Sub CtrlEncode(ByVal OrgStr As String, ByRef SendBuf As Byte())

        Dim CodeStr As String
        CodeStr = OrgStr
        Dim SendBuf_w As Integer
        SendBuf_w = 0

        Dim CtrlPos As Integer

        Dim hx As String
        For fa = 1 To Len(CodeStr)
            hx = Mid(CodeStr, fa, 1)
            If hx = "]" Then
                ' A "]" only closes an escape when it sits exactly three characters after "[". Any
                ' other "]" is dropped, and if it ends an escape of the wrong length CtrlPos stays
                ' set, so later text is suppressed until the next "[".
                If CtrlPos > 0 And fa = CtrlPos + 3 Then
                    ' An escape with non-hex digits, such as "[1G]", emits nothing but still ends
                    ' the escape.
                    If IsNumeric("&H" & Mid(CodeStr, CtrlPos + 1, 2)) Then
                        ReDim Preserve SendBuf(SendBuf_w)
                        SendBuf(SendBuf_w) = CByte("&H" & Mid(CodeStr, CtrlPos + 1, 2))
                        SendBuf_w = SendBuf_w + 1
                    End If
                    CtrlPos = 0
                End If

            ElseIf hx = "[" Then
                CtrlPos = fa

            ElseIf CtrlPos = 0 Then
                ReDim Preserve SendBuf(SendBuf_w)
                SendBuf(SendBuf_w) = Asc(hx)
                SendBuf_w = SendBuf_w + 1
            End If
        Next

    End Sub

    Private Sub cmbDelim_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDelim.SelectedIndexChanged
        ' When doNot is set the second combo is not synced, so Delim keeps its current value.
        If doNot Then
        Else
            cmbDelim2.SelectedIndex = cmbDelim.SelectedIndex
        End If
    End Sub

    Private Sub cmbDelim2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDelim2.SelectedIndexChanged

        ' The indexes map to ASCII CR (13), EOT (4) and ETB (23). Any other index leaves Delim
        ' unchanged.
        Select Case cmbDelim2.SelectedIndex
            Case 0
                Delim = 13
            Case 1
                Delim = 4
            Case 2
                Delim = 23
        End Select

    End Sub

    Private Sub nudRepeat_msec_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudRepeat_msec.ValueChanged
        tmpRepeat.Interval = nudRepeat_msec.Value
    End Sub

    ''' <summary>
    ''' Fixed-interval repeat: resends on every tick whether or not a reply has arrived.
    ''' </summary>
    Private Sub tmpRepeat_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmpRepeat.Tick
        If sendType = 2 Then
            reSend2()
        Else
            reSend()
        End If
    End Sub

    ''' <summary>
    ''' Of the three repeat modes, only rdoRepeat enables the fixed timer. rdoRepeatRcv relies on
    ''' the countdown in tmrTimer_Tick instead.
    ''' </summary>
    Private Sub rdoRepeat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoRepeat.CheckedChanged
        If rdoRepeat.Checked Then
            tmpRepeat.Enabled = True
        End If
    End Sub

    Private Sub rdoNoRepeat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNoRepeat.CheckedChanged
        If rdoNoRepeat.Checked Then
            tmpRepeat.Enabled = False
        End If
    End Sub

    Private Sub rdoRepeatRcv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoRepeatRcv.CheckedChanged
        If rdoRepeatRcv.Checked Then
            tmpRepeat.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Parity, stop bits and handshake are cast straight from combo indexes, so each list's order
    ''' must match its enum values (for example Parity None=0, Odd=1, Even=2). A new port object is
    ''' built on each open, with its handlers attached before SerialOpen.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim parityIndex As Integer = cmbParity.SelectedIndex
        Dim stopBitsIndex As Integer = cmbStopBit.SelectedIndex
        Dim handshakeIndex As Integer = cmbHandshake.SelectedIndex
        m_Serial = New SerialPort(g_PortName, g_BaudRate, CType(parityIndex, System.IO.Ports.Parity), g_DataBits, CType(stopBitsIndex, System.IO.Ports.StopBits))
        m_Serial.Handshake = CType(handshakeIndex, System.IO.Ports.Handshake)
        AddHandler Me.m_Serial.DataReceived, New System.IO.Ports.SerialDataReceivedEventHandler(AddressOf SerialPort_DataReceived)
        AddHandler Me.m_Serial.ErrorReceived, New System.IO.Ports.SerialErrorReceivedEventHandler(AddressOf SerialPort_ErrorReceived)

        SerialOpen()

        btnClose.Enabled = True
        btnOpen.Enabled = False
    End Sub

    Private Sub cmbCOM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCOM.SelectedIndexChanged
        g_PortName = cmbCOM.SelectedItem
    End Sub

    Private Sub cmbBaudRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBaudRate.SelectedIndexChanged
        g_BaudRate = cmbBaudRate.SelectedItem
    End Sub

    ''' <summary>
    ''' The stored g_Parity, g_Handshake and g_StopBits values are not read when opening;
    ''' btnOpen_Click uses the combo indexes instead.
    ''' </summary>
    Private Sub cmbParity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbParity.SelectedIndexChanged
        g_Parity = cmbParity.SelectedItem
    End Sub

    Private Sub cmbHandshake_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHandshake.SelectedIndexChanged
        g_Handshake = cmbHandshake.SelectedItem
    End Sub

    Private Sub cmbCharBit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCharBit.SelectedIndexChanged
        g_DataBits = cmbCharBit.SelectedItem
    End Sub

    Private Sub cmbStopBit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStopBit.SelectedIndexChanged
        g_StopBits = cmbStopBit.SelectedItem
    End Sub

    Private Sub btnCOMClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        SerialClose()

        If Not m_Serial Is Nothing Then
            ' RemoveHandler with a fresh delegate to the same method matches the one added in
            ' btnOpen_Click.
            RemoveHandler m_Serial.DataReceived, New System.IO.Ports.SerialDataReceivedEventHandler(AddressOf Me.SerialPort_DataReceived)
            RemoveHandler m_Serial.ErrorReceived, New System.IO.Ports.SerialErrorReceivedEventHandler(AddressOf Me.SerialPort_ErrorReceived)
        End If

        btnOpen.Enabled = True
        btnClose.Enabled = False

    End Sub

    ''' <summary>
    ''' Owner-draw handler: an index outside the list, such as -1 on an empty list, draws nothing.
    ''' </summary>
    Private Sub lstLog_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lstLog.DrawItem
        Dim nrmBrush As Brush 'description을 출력할 브러쉬

        Dim tmpInt As Integer
        If e.Index >= 0 And e.Index <= lstLog.Items.Count - 1 Then
            tmpInt = 0
        Else
            tmpInt = 1
        End If

        If tmpInt <> 0 Then
        Else
            If InStr(lstLog.Items(e.Index).ToString, "[NAK]") > 0 Then
                nrmBrush = New SolidBrush(Color.Red)
            Else
                nrmBrush = New SolidBrush(Color.Black)
            End If

            e.Graphics.DrawString(lstLog.Items(e.Index).ToString, e.Font, nrmBrush, e.Bounds, StringFormat.GenericDefault)
            nrmBrush.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' With chkDec, the first 10 and last 4 characters pass through unchanged, and each hex run in
    ''' between of length 2, 4 or 8 is replaced by its decimal value. Runs of other lengths are
    ''' dropped, while non-hex characters are copied. For example "01F4" gives 1*256+244 = 500.
    ''' </summary>
    Private Function optDec(ByVal HexOrg As String) As String

        optDec = HexOrg

        If chkDec.Checked Then

            Dim readIN As Integer
            Dim readON As Integer

            readIN = 11
            optDec = Mid(HexOrg, 1, readIN - 1)
            Dim bf As String
            Dim NumORG As Single
            While True
                bf = ""

                While InStr("0123456789ABCDEF", Mid(HexOrg, readIN, 1)) <> 0
                    bf = bf & Mid(HexOrg, readIN, 1)
                    readIN = readIN + 1
                    If readIN > Len(HexOrg) - 4 Then Exit While
                End While
                If Len(bf) = 2 Or Len(bf) = 4 Or Len(bf) = 8 Then
                    readON = 1
                Else
                    readON = 0
                End If

                If readON Then
                    If Len(bf) = 2 Then
                        NumORG = CInt("&H" & bf)
                    ElseIf Len(bf) = 4 Then
                        NumORG = CLng("&H" & Mid(bf, 1, 2)) * &H100 + CInt("&H" & Mid(bf, 3, 2))

                    ElseIf Len(bf) = 8 Then
                        NumORG = Hex2Single(bf)
                    End If
                    ' With FcInx 1 each value is scaled by 3300/4096 and rounded, so 2048 becomes
                    ' 1650.
                    If FcInx = 1 Then
                        NumORG = CInt(NumORG / 4096 * 3300)
                    End If
                    optDec = optDec & NumORG
                End If

                If readIN > Len(HexOrg) - 4 Then Exit While
                optDec = optDec & Mid(HexOrg, readIN, 1)
                readIN = readIN + 1
            End While

            optDec = optDec & Mid(HexOrg, Len(HexOrg) - 3)

        End If

        ' chkData then removes the same 10-character head and 4-character tail from whatever text
        ' is shown.
        If chkData.Checked Then
            optDec = Mid(optDec, 11)
            optDec = Mid(optDec, 1, Len(optDec) - 4)
        End If

    End Function

    Private Sub cmbFc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFc.SelectedIndexChanged
        FcInx = cmbFc.SelectedIndex
    End Sub

    ''' <summary>
    ''' Logging is skipped only when chkUnnecessary is on and chkMust is off. This same check guards
    ''' every log write in the sequence code.
    ''' </summary>
    Private Sub btnSeqRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeqRead.Click

        Try
            Dim openDlg As New OpenFileDialog
            With openDlg
                .FileName = ""
                .CheckFileExists = True
                .Multiselect = False
                .Filter = "コマンドシーケンス(*.seq)|*.seq"
                If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then

                    Exit Sub
                End If
            End With

            Dim tcnt As Integer
            tcnt = 1
            ' Runs the file nudRepeatFile times, and a value of 0 runs it not at all, because tcnt
            ' starts at 1.
            Do While tcnt <= nudRepeatFile.Value
                If Not (chkUnnecessary.Checked = True And chkMust.Checked = False) Then
                    WriteLogList(" ファイル" & openDlg.FileName & " - " & tcnt & " 回め")
                    SetSerialLog(" ファイル" & openDlg.FileName & " - " & tcnt & " 回め", " - ")
                End If

                seqFileRead(openDlg.FileName)
                If Not (chkUnnecessary.Checked = True And chkMust.Checked = False) Then
                    WriteLogList(" ----------------------------- ")
                    SetSerialLog(" ----------------------------- ", " - ")
                End If

                If nudRepeatFile.Value > 0 Then
                    tcnt = tcnt + 1
                End If
            Loop

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Sequence line types: a number is a wait in milliseconds, a leading ";" or "'" marks a logged
    ''' comment, a blank line logs a blank entry, and any other line is sent as a command.
    ''' </summary>
    Private Sub seqFileRead(ByVal fpath As String)

        Dim cmdSet2() As String
        Dim ans As MsgBoxResult

        Dim timerst As DateTime = Now

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        RecvBuf_r = 0

        Dim Reader As System.IO.StreamReader

        Reader = System.IO.File.OpenText(fpath)

        Dim cmdSet_w As Integer
        cmdSet_w = 0
        Do While (True)
            ReDim Preserve cmdSet2(cmdSet_w)
            cmdSet2(cmdSet_w) = Reader.ReadLine()
            cmdSet_w = cmdSet_w + 1
            If Reader.EndOfStream Then Exit Do
        Loop

        Reader.Close()

        Dim maxcmd As Integer
        maxcmd = cmdSet_w
        ' resp starts True so the first pre-send wait passes at once.
        resp = True

        Dim cmdCnt As Integer
        cmdCnt = 0

        Try

            Do While (True)

                If chkStep.Checked = True Then
                    If cmdCnt = 0 Then
                        ans = MsgBox(FormatMessage(g_ClsAppMessage.GetMessage("String9"), cmdSet2(cmdCnt), "", ""), MsgBoxStyle.OkCancel)
                        If ans = MsgBoxResult.Cancel Then Exit Sub
                    Else
                        ' In step mode, Yes runs the line, Cancel ends the run, and No steps back
                        ' one line (never below 0) and asks again.
                        Do While (True)
                            ans = MsgBox(FormatMessage(g_ClsAppMessage.GetMessage("String10"), cmdSet2(cmdCnt), "", ""), MsgBoxStyle.YesNoCancel)
                            If ans <> MsgBoxResult.[No] Then Exit Do

                            cmdCnt = cmdCnt - 1
                            If cmdCnt < 0 Then cmdCnt = 0
                        Loop
                        If ans = MsgBoxResult.Cancel Then Exit Sub
                    End If

                End If

                ' Before each line, waits for a pending reply until 3 seconds after timerst. After
                ' a sleep line, timerst holds that sleep's end time.
                Do While resp = False
                    Application.DoEvents()
                    Dim timerst2 As DateTime = Now
                    Dim timerspn As System.TimeSpan = timerst2.Subtract(timerst)
                    If timerspn.TotalSeconds > 3 Then Exit Do
                Loop


                If IsNumeric(cmdSet2(cmdCnt)) = True Then

                    timerst = Now.AddMilliseconds(CInt(cmdSet2(cmdCnt)))

                    ' A busy wait that keeps the UI responsive through DoEvents instead of
                    ' blocking the thread.
                    Do While (True)
                        Application.DoEvents()
                        If Now > timerst Then Exit Do
                    Loop

                    If Not (chkUnnecessary.Checked = True And chkMust.Checked = False) Then
                        WriteLogList(" - " & cmdSet2(cmdCnt) & "ms sleep")
                        SetSerialLog(cmdSet2(cmdCnt) & "ms sleep", " - ")
                    End If
                ElseIf Mid(cmdSet2(cmdCnt), 1, 1) = ";" Or Mid(cmdSet2(cmdCnt), 1, 1) = "'" Then
                    If Not (chkUnnecessary.Checked = True And chkMust.Checked = False) Then
                        WriteLogList(" | " & cmdSet2(cmdCnt))
                        SetSerialLog(cmdSet2(cmdCnt), " | ")
                    End If
                ElseIf Trim(cmdSet2(cmdCnt)) = "" Then
                    If Not (chkUnnecessary.Checked = True And chkMust.Checked = False) Then
                        WriteLogList("")
                        SetSerialLog("", "")
                    End If
                Else
                    ' rdoCmd chooses which input box and send handler carry the line, just as if
                    ' the user had clicked Send.
                    If rdoCmd.Checked Then
                        Me.txtCommand.Text = cmdSet2(cmdCnt)
                        btnSend_Click(btnSeqRead, New EventArgs)
                    Else
                        Me.txtCommand2.Text = cmdSet2(cmdCnt)
                        btnSend2_Click(btnSeqRead, New EventArgs)
                    End If

                    ' Polls every 10 ms until a reply sets resp or the tmrTimer countdown reaches
                    ' 0. The latter case is logged as message String7.
                    Do While resp = False
                        Application.DoEvents()
                        System.Threading.Thread.Sleep(10)
                        If tmrTimer.Tag = 0 Then Exit Do
                    Loop

                    If (resp = False) And tmrTimer.Tag = 0 Then
                        If Not (chkUnnecessary.Checked = True And chkMust.Checked = False) Then
                            WriteLogList(" | " & g_ClsAppMessage.GetMessage("String7"))
                            SetSerialLog(g_ClsAppMessage.GetMessage("String7"), " | ")
                        End If
                    End If
                End If

                Application.DoEvents()
                cmdCnt = cmdCnt + 1

                If cmdCnt > maxcmd - 1 Then Exit Do

            Loop

        Catch ex As Exception


            MsgBox(ex.Message & vbNewLine & ex.StackTrace)

        End Try
        ' Gives the last command up to 3 seconds to be answered before the cursor is restored.
        timerst = Now
        Do While resp = False
            Application.DoEvents()
            Dim timerst2 As DateTime = Now
            Dim timerspn As System.TimeSpan = timerst2.Subtract(timerst)
            If timerspn.TotalSeconds > 3 Then Exit Do
        Loop


        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    Private Sub autoConnectMore(ByVal pt As String)
        ' BeginInvoke queues autoConnectMore_ on the form's UI thread with pt as its only
        ' argument, and returns without waiting for it.
        Me.BeginInvoke(New DelegateStr(AddressOf autoConnectMore_), New Object() {pt})

    End Sub

End Class
