' Connects the main form to an instrument over a serial port and moves the LABuf byte buffer
' between the instrument, the R1, R2 and R3 objects, and .oxy or .tox files. autoConnect and
' autoDisConnect queue their work onto the UI thread with BeginInvoke. The status label text
' "9000Series" acts as the shared connected flag, and both of them test it before acting. LAR and
' LAW exchange blocks 0-3, 256 bytes each, through "LA,R" and "LA,W" commands; they poll resp and
' treat tmrTimer.Tag = 0 as a timeout. The chosen R object decodes LABuf after a read through its
' LARset call, and encodes it before a write or save through disp2Buf followed by its LAWset call.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.IO.Ports
Imports System.Threading
Imports System.Management
Imports Config9000.General
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Self-call"

    ''' <summary>
    ''' Keeps g_EnableComCheck False while it runs, and the Finally sets it back to True even after
    ''' an exception. When the status label is not "9000Series" it only shows a warning, and pt is
    ''' not used.
    ''' </summary>
    Private Sub autoConnectMore_(ByVal pt As String)
        Try
            g_EnableComCheck = False
            If StsLbl.Text <> "9000Series" Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String53"), "autoConnectMore", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
            End If

        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "autoConnectMore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            g_EnableComCheck = True
        End Try
    End Sub

    ''' <summary>
    ''' Callable from any thread: BeginInvoke queues autoConnect_ on the form's UI thread and
    ''' returns at once, so the caller does not wait for the connection attempt.
    ''' </summary>
    Private Sub autoConnect(ByVal pt As String)
        BeginInvoke(New DelegateStr(AddressOf autoConnect_), pt)
    End Sub

    ''' <summary>
    ''' Does nothing while already connected. Otherwise it puts pt into both port combos and
    ''' g_PortName, opens the port through btnConnect_Click and compares RCR()'s reply with
    ''' "9000Series"; any other reply closes the port again through autoDisConnect_.
    ''' g_EnableComCheck stays False for the whole attempt, including the one-second pause.
    ''' </summary>
    Private Sub autoConnect_(ByVal pt As String)
        Try
            If StsLbl.Text <> "9000Series" Then
                cmbCOMM.Text = pt
                cmbCOM.Text = pt
                g_PortName = pt
                g_EnableComCheck = False
                Thread.Sleep(1000)
                btnConnect_Click(New Object, New EventArgs)

                If RCR() <> "9000Series" Then
                    autoDisConnect_()
                Else
                    enableButton(True)
                    StsLbl.Text = "9000Series"
                    lblCommStat.ForeColor = System.Drawing.Color.Lime
                    ' The PinChanged handler is attached only after the identification reply
                    ' matches, so a port that fails the check is closed without it.
                    AddHandler m_Serial.PinChanged, AddressOf SerialPort_PinChanged
                End If
            Else
            End If

        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "autoConnect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            g_EnableComCheck = True
        End Try
    End Sub

    ''' <summary>
    ''' Opens the port through btnOpen_Click and then locks the port choice; cmbCOMM stays disabled
    ''' until btnDisconnect_Click enables it again.
    ''' </summary>
    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        btnOpen_Click(sender, e)
        btnConnect.Enabled = False
        btnDisconnect.Enabled = True
        cmbCOMM.Enabled = False
    End Sub

    Private Sub autoDisConnect()
        BeginInvoke(New DelegateNone(AddressOf autoDisConnect_))
    End Sub

    ''' <summary>
    ''' Closes the port and clears both port selections. At the If, the status label still reads
    ''' "9000Series" when a connection existed, so the configuration form is reset only then. The
    ''' Finally always restores the disconnected label text and gray colour, so that test must stay
    ''' ahead of it.
    ''' </summary>
    Private Sub autoDisConnect_()
        Try
            btnDisconnect_Click(New Object, New EventArgs)
            cmbCOMM.SelectedIndex = -1
            cmbCOM.SelectedIndex = -1
            btnConnect.Enabled = True
            btnDisconnect.Enabled = False
            If StsLbl.Text = "9000Series" Then
                g_Suspend = True
                g_ReadAll = False
                g_ConfigForm.Buff2Disp(True)
                g_ConfigForm.readStationFlag = False
                g_ConfigForm.readUserFlag = False
                g_ConfigForm.visibleCmd(False)
            End If
        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "autoDisConnect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmbCOMM.Text = ""
            cmbCOM.Text = ""
            StsLbl.Text = g_ClsAppMessage.GetMessage("String24")
            lblCommStat.ForeColor = System.Drawing.Color.FromArgb(96, 96, 96)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the port through btnCOMClose_Click, frees the port choice and turns off the command
    ''' controls through enableButton(False).
    ''' </summary>
    Private Sub btnDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisconnect.Click
        btnCOMClose_Click(sender, e)
        btnConnect.Enabled = True
        btnDisconnect.Enabled = False
        cmbCOMM.Enabled = True
        enableButton(False)
    End Sub

    ''' <summary>
    ''' Stores bln in g_button and applies it to the first visible panel, tested in the order
    ''' Config, Rloader, PID; if none is visible, only g_button changes.
    ''' </summary>
    Friend Sub enableButton(ByVal bln As Boolean)
        g_button = bln
        If pnlConfig.Visible = True Then
            Me.pnlConfigCmd.Enabled = bln
            ' btnWriteAll does not follow bln. It is enabled only after a full read (g_ReadAll)
            ' with both g_Fails and g_FailsCmd empty, and this holds even when bln is False.
            If g_ReadAll = True And g_Fails = "" And g_FailsCmd = "" Then
                Me.btnWriteAll.Enabled = True
            Else
                Me.btnWriteAll.Enabled = False
            End If
            With g_ConfigForm
                .btnSetDate.Enabled = bln
                .btnRestore.Enabled = bln
                .btnAdjustThreshold.Enabled = bln
                .btnResetAlarm.Enabled = bln
                .btnReadStation.Enabled = bln
                .btnReadUser.Enabled = bln
                .btnSensorActivate.Enabled = bln
                .btnUpdatePump.Enabled = bln
                .btnRMS.Enabled = bln
                .btnRME.Enabled = bln
                .btnFlash.Enabled = bln
                .btnFRAM.Enabled = bln
                .btnClearLog.Enabled = bln
                .btnDefault.Enabled = bln
                .btnFalshCheck.Enabled = bln
                .btnClearPower.Enabled = bln
                .btnRestoreFactory.Enabled = bln
                .chkKW.Enabled = bln
                .btnAdvertising.Enabled = bln
                .btnHY.Enabled = bln
                .btnHFR0.Enabled = bln
                .btnHFR1.Enabled = bln
                .btnHFW0.Enabled = bln
                .btnHFW1.Enabled = bln
                .btnCPR0.Enabled = bln
                .btnCPR1.Enabled = bln
                .btnCPW0.Enabled = bln
                .btnCPW1.Enabled = bln
                .btnHA.Enabled = bln
                .btnH2.Enabled = bln
                .btnH6.Enabled = bln
                .btnG6R.Enabled = bln
                .btnG6W.Enabled = bln
                .chkHA.Enabled = bln
                .chkH6.Enabled = bln
                .chkH2.Enabled = bln
                .btnAir.Enabled = bln
                .btnSpan.Enabled = bln
                .btnBump.Enabled = bln
                .btnCO2Zero.Enabled = bln
                .btnH2Adjust.Enabled = bln
                .btnDH.Enabled = bln
                .chkDH.Enabled = bln
            End With
        ElseIf pnlRloader.Visible = True Then
            pnlRloaderCmd.Enabled = bln
        ElseIf pnlPID.Visible = True Then
            pnlPIDCmd.Enabled = bln
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Keeps cmbCOM in step with cmbCOMM and makes the selected item the port that the next connect
    ''' uses.
    ''' </summary>
    Private Sub cmbCOMM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCOMM.SelectedIndexChanged
        cmbCOM.SelectedItem = cmbCOMM.SelectedItem
        g_PortName = cmbCOMM.SelectedItem
        btnConnect.Enabled = True
    End Sub

    ''' <summary>
    ''' One handler closes the form from the end button of any of the three panels.
    ''' </summary>
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEndConfig.Click, btnEndPID.Click, btnEnd.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Scales to a whole count of 10^-Points units: 12.3 with Points 1 gives 12.3 / 0.1 = 123.
    ''' CUShort rounds halves to even and throws OverflowException for results below 0 or above
    ''' 65535.
    ''' </summary>
    Private Function Single2Short(ByVal GasData As Single, ByVal Points As Integer) As UShort
        Single2Short = CUShort(GasData / (0.1 ^ Points))
    End Function

    ''' <summary>
    ''' Creates the file, truncating any existing one, and fills it with FileSize bytes of &amp;HFF,
    ''' the value getFlashDump counts as blank. A FileSize of 0 writes an empty file. Errors are
    ''' logged and shown, not rethrown.
    ''' </summary>
    Public Sub InitializeBinary(ByVal FilePath As String, ByVal FileSize As Integer)

        Dim fs As FileStream
        Dim bw As BinaryWriter
        Dim buff() As Byte
        Dim i As Integer

        Try

            fs = New FileStream(FilePath, FileMode.Create)
            bw = New BinaryWriter(fs, System.Text.Encoding.ASCII)

            ReDim buff(FileSize - 1)
            For i = 0 To FileSize - 1
                buff(i) = &HFF
            Next
            ' Closing the BinaryWriter also closes fs. The ASCII encoding has no effect, because
            ' only a byte array is written.
            bw.Write(buff)
            bw.Close()

        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "InitializeBinary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reads bytes bytes from the file open as fno in Binary mode, starting at zero-based offset
    ''' address. Blank is set when every byte is &amp;HFF or every byte is 0, and an all-zero block
    ''' also adds one to m_ZZcnt.
    ''' </summary>
    Public Function getFlashDump(ByVal fno As Integer, ByVal address As Long, ByVal bytes As Integer, ByRef Blank As Boolean) As Byte()

        Dim tmpFPBuf() As Byte = New Byte() {}
        Dim i As Integer, cnt As Integer, ZZcnt As Integer

        Try
            ReDim tmpFPBuf(bytes - 1)

            cnt = 0 : ZZcnt = 0 : Blank = False
            For i = 1 To bytes
                ' FileGet positions count from 1, so the read for i lands at offset address + i -
                ' 1. For example, address &H100 with bytes 4 reads positions &H101 to &H104, which
                ' are offsets &H100 to &H103.
                FileGet(fno, tmpFPBuf(i - 1), (address + i))
                If tmpFPBuf(i - 1) = 255 Then
                    cnt = cnt + 1
                End If
                If tmpFPBuf(i - 1) = 0 Then
                    ZZcnt = ZZcnt + 1
                End If
            Next

            ' With bytes = 0 both counts equal 0, so the empty block is reported blank and m_ZZcnt
            ' still goes up by one.
            If cnt = bytes Then Blank = True
            If ZZcnt = bytes Then
                Blank = True
                m_ZZcnt = m_ZZcnt + 1
            End If

        Catch ex As Exception
            ' After any read error the partly filled buffer is still returned, marked blank.
            Blank = True
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "getFlashDump", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return tmpFPBuf

    End Function

    ''' <summary>
    ''' Fills LABuf with 2048 bytes: blocks 0-3 come from the instrument for sensor pt and blocks
    ''' 4-7 are zeros. The result is then handed to the R object chosen by pt for decoding. On a
    ''' timeout or NAK it returns False with LABuf only partly filled, and the decode is skipped.
    ''' </summary>
    Public Function LAR(ByVal sender As Object, ByVal e As EventArgs, ByVal pt As Integer) As Boolean

        Dim block As Integer, i As Integer, index As Integer

        LAR = True
        nudTimeout.Value = 3

        LABuf_p = 0
        For block = 0 To 3

            txtCommand.Text = "LA,R," & pt & "," & block
            ' Both receive indexes are reset before every command, so each block's reply is read
            ' from the start of the buffer.
            RecvBuf_r = 0 : RecvBuf_p = 0
            btnSend_Click(sender, e)

            ' Waits for resp while pumping UI messages every 10 ms so the form keeps redrawing;
            ' tmrTimer.Tag reaching 0 ends the wait as a timeout.
            Do Until resp
                Application.DoEvents()
                Thread.Sleep(10)
                If tmrTimer.Tag = 0 Then Exit Do
            Loop
            If tmrTimer.Tag = 0 Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), "LAR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                LAR = False
                Exit Function
            End If
            ' Characters 6 to 11 of the reply hold the echoed "LA,R," plus one status character,
            ' and NAK there means the block was refused. RecStr is then overwritten with the zero
            ' placeholder.
            If Mid(RecStr, 6, 6) = "LA,R," & NAK Then
                RecStr = "12345678901234".PadRight(526, "0")
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "LAR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                LAR = False
                Exit Function
            End If

            ' Data starts at character 15, two hex digits per byte, so 256 bytes take characters
            ' 15 to 526. For block 1, "0A" at characters 15-16 becomes LABuf(256) = 10.
            index = 15
            For i = 1 To 256
                LABuf(LABuf_p) = CByte("&H" & Mid(RecStr, index, 2))
                LABuf_p = LABuf_p + 1
                index = index + 2
            Next

            RecvBuf_p = 0

        Next

        For block = 4 To 7
            ' Characters 15 to 526 of the placeholder are all "0", so blocks 4-7 decode to 1024
            ' zero bytes. LABuf_p ends at 2048, so LABuf must hold at least that many bytes.
            RecStr = "12345678901234".PadRight(526, "0")
            index = 15
            For i = 1 To 256
                LABuf(LABuf_p) = CByte("&H" & Mid(RecStr, index, 2))
                LABuf_p = LABuf_p + 1
                index = index + 2
            Next
        Next

        ' pt 1 and 2 go to R2 and R3 through the tox call; any other value, 0 included, goes to R1
        ' through the oxy call. LAW uses the same mapping.
        If pt = 1 Then
            R2.LARsetTox()
        ElseIf pt = 2 Then
            R3.LARsetTox()
        Else
            R1.LARsetOxy()
        End If

    End Function

    ''' <summary>
    ''' Turns the command controls off for the transfer and brackets LAR with Buff2Disp(True) and
    ''' Buff2Disp(False) on the chosen object. rdoR1, rdoR2 and rdoR3 map to pt 0, 1 and 2, and
    ''' btnWriteFile is enabled whatever LAR returned.
    ''' </summary>
    Private Sub btnLAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLAR.Click

        enableButton(False)

        If rdoR1.Checked Then
            R1.Buff2DispR1(True)
            LAR(sender, e, 0)
            R1.Buff2DispR1(False)
        ElseIf rdoR2.Checked Then
            R2.Buff2DispR2(True)
            LAR(sender, e, 1)
            R2.Buff2DispR2(False)
        ElseIf rdoR3.Checked Then
            R3.Buff2DispR2(True)
            LAR(sender, e, 2)
            R3.Buff2DispR2(False)
        End If

        btnWriteFile.Enabled = True

        enableButton(True)

    End Sub

    ''' <summary>
    ''' Encodes the chosen R object into LABuf first, then sends blocks 0-3 and waits for each reply
    ''' the same way LAR does; blocks 4-7 are never sent. A timeout or NAK returns False before the
    ''' remaining blocks, and String46 appears only after all four are accepted.
    ''' </summary>
    Public Function LAW(ByVal sender As Object, ByVal e As System.EventArgs, ByVal pt As Integer) As Boolean

        Dim block As Integer, i As Integer
        Dim hexData As String

        LAW = True
        nudTimeout.Value = 3

        If pt = 1 Then
            R2.LAWsetTox()
        ElseIf pt = 2 Then
            R3.LAWsetTox()
        Else
            R1.LAWsetOxy()
        End If

        For block = 0 To 3

            hexData = "" : i = 0
            Do Until i = 256
                ' Each byte becomes two uppercase hex digits, padded on the left: &HA gives "0A"
                ' and 255 gives "FF". One block therefore carries 512 characters.
                hexData = hexData & Hex(LABuf(block * 256 + i)).PadLeft(2, "0")
                i = i + 1
            Loop

            txtCommand.Text = "LA,W," & pt & "," & block & "," & hexData
            RecvBuf_r = 0 : RecvBuf_p = 0
            btnSend_Click(sender, e)

            Do Until resp
                Application.DoEvents()
                Thread.Sleep(10)
                If tmrTimer.Tag = 0 Then Exit Do
            Loop

            If tmrTimer.Tag = 0 Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), "LAW", MessageBoxButtons.OK, MessageBoxIcon.Error)
                LAW = False
                Exit Function
            End If

            If Mid(RecStr, 6, 6) = "LA,W," & NAK Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "LAW", MessageBoxButtons.OK, MessageBoxIcon.Error)
                LAW = False
                Exit Function
            End If

            RecvBuf_p = 0

        Next

        MessageBox.Show(g_ClsAppMessage.GetMessage("String46"), "R loader", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Function

    ''' <summary>
    ''' Asks for confirmation naming R1, R2 or R3. Cancel returns before any control is disabled or
    ''' anything is sent.
    ''' </summary>
    Private Sub btnLAW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLAW.Click

        Dim val As String = ""

        If rdoR1.Checked Then
            val = "R1"
        ElseIf rdoR2.Checked Then
            val = "R2"
        ElseIf rdoR3.Checked Then
            val = "R3"
        End If

        If MessageBox.Show(FormatMessage(g_ClsAppMessage.GetMessage("String17"), val, "", ""), "Configuration", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then Exit Sub

        enableButton(False)

        ' A record that could not be copied from the screen is not written.
        If rdoR1.Checked Then
            ' GMRW for the same pt follows LAW whatever LAW returned.
            If R1.disp2BufR1() Then
                LAW(sender, e, 0)
                GMRW(0)
            End If
        ElseIf rdoR2.Checked Then
            If R2.disp2BufR2() Then
                LAW(sender, e, 1)
                GMRW(1)
            End If
        ElseIf rdoR3.Checked Then
            If R3.disp2BufR2() Then
                LAW(sender, e, 2)
                GMRW(2)
            End If
        End If

        enableButton(True)

    End Sub

    ''' <summary>
    ''' Takes the GM string and, for sensor pt, sets the character at position pt (counted from 0)
    ''' to "0". It writes that string and then writes the original back. Example: GM "111" with pt 1
    ''' writes "101" and then "111". If that character is already "0", nothing is written and the
    ''' result is False. If the GM read fails, nothing is written and the result is True.
    ''' </summary>
    Private Function GMRW(ByVal pt As Integer) As Boolean

        Dim GM As String = "", sendStr As String
        Dim tmpS As String = "", err As Boolean = False

        GMRW = False

        ' An empty result from ConfigSend counts as a failed read. Otherwise the GM payload is
        ' taken from character 11 up to just before the last ETX.
        sendStr = ConfigSend("GM,R,")
        If sendStr <> "" Then
            GM = Mid(sendStr, 11)
            GM = Mid(GM, 1, InStrRev(GM, ETX) - 1)
        Else
            err = True
            Return err
        End If

        ' When pt points past the end of GM, Mid returns "" rather than "0". The string is then
        ' written with "0" appended: GM "11" with pt 2 writes "110" and then "11".
        If Mid(GM, pt + 1, 1) = "0" Then Exit Function

        tmpS = ""
        tmpS = Mid(GM, 1, pt) & "0" & Mid(GM, pt + 2)

        ' Neither write's reply is checked. The zeroed string goes first and the original last, so
        ' the instrument ends on the GM it started with.
        sendStr = ConfigSend("GM,W," & tmpS)
        sendStr = ConfigSend("GM,W," & GM)
        GMRW = err

    End Function

    Private Sub btnWriteFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteFile.Click

        sfdFile.AddExtension = True
        sfdFile.OverwritePrompt = True
        sfdFile.CheckPathExists = True
        sfdFile.FileName = ""
        sfdFile.FilterIndex = 1

        ' R1 saves as .oxy; any other choice saves as .tox.
        If rdoR1.Checked Then
            sfdFile.DefaultExt = ".oxy"
            sfdFile.Filter = "Oxygen R Sensor|*.oxy"
        Else
            sfdFile.DefaultExt = ".tox"
            sfdFile.Filter = "Toxic R Sensor|*.tox"
        End If

        sfdFile.ShowDialog()

        ' FileName was cleared before the dialog, so it stays "" when the user cancels and nothing
        ' is written.
        If sfdFile.FileName <> "" Then
            Try
                Dim RloaderFile As String, Offset As Integer, fno As Integer
                RloaderFile = sfdFile.FileName
                Offset = &H1
                ' A record that could not be copied from the screen is not saved.
                If rdoR1.Checked Then
                    If Not R1.disp2BufR1() Then Exit Sub
                    R1.LAWsetOxy()
                ElseIf rdoR2.Checked Then
                    If Not R2.disp2BufR2() Then Exit Sub
                    R2.LAWsetTox()
                Else
                    If Not R3.disp2BufR2() Then Exit Sub
                    R3.LAWsetTox()
                End If

                ' FilePut with -1 writes at the current position, the start of the newly opened
                ' file. False omits the array descriptor, so only the raw LABuf bytes are stored.
                ' FileClose with no argument closes every file opened with FileOpen.
                fno = FreeFile()
                FileOpen(fno, RloaderFile, OpenMode.Binary, OpenAccess.ReadWrite)
                FilePut(fno, LABuf, -1, False)
                FileClose()

                MessageBox.Show(g_ClsAppMessage.GetMessage("String4"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
                MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "WriteFile", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Loads a saved record into LABuf and decodes it into the chosen R object, inside the same
    ''' Buff2Disp brackets that btnLAR_Click uses.
    ''' </summary>
    Private Sub btnReadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadFile.Click

        ofdFile.AddExtension = True
        ofdFile.CheckFileExists = True
        ofdFile.CheckPathExists = True
        ofdFile.FileName = ""
        ofdFile.FilterIndex = 1

        If rdoR1.Checked Then
            ofdFile.DefaultExt = ".oxy"
            ofdFile.Filter = "Oxygen R Sensor|*.oxy"
        Else
            ofdFile.DefaultExt = ".tox"
            ofdFile.Filter = "Toxic R Sensor|*.tox"
        End If

        ofdFile.ShowDialog()

        If ofdFile.FileName <> "" Then
            Dim RloaderFile As String, fno As Integer
            Try
                RloaderFile = ofdFile.FileName
                fno = FreeFile()
                FileOpen(fno, RloaderFile, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
                ' LABuf is resized to 2048 bytes (256 * 8). With ArrayIsDynamic False, FileGet
                ' reads exactly that many bytes from the start of the file, with no descriptor.
                ReDim LABuf(256 * 8 - 1)
                FileGet(fno, LABuf, -1, False)
                FileClose()
                If rdoR1.Checked Then
                    R1.Buff2DispR1(True)
                    R1.LARsetOxy()
                    R1.Buff2DispR1(False)
                ElseIf rdoR2.Checked Then
                    R2.Buff2DispR2(True)
                    R2.LARsetTox()
                    R2.Buff2DispR2(False)
                Else
                    R3.Buff2DispR2(True)
                    R3.LARsetTox()
                    R3.Buff2DispR2(False)
                End If
                btnWriteFile.Enabled = True
            Catch ex As Exception
                ' Closes any file left open when the read or the decode throws.
                FileClose()
                g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
                MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "ReadFile", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' One handler serves all three radio buttons. doNot blocks re-entry, because unchecking a
    ''' button and setting rdoR1.Checked below both raise CheckedChanged again.
    ''' </summary>
    Private Sub rdoR1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoR1.CheckedChanged, rdoR3.CheckedChanged, rdoR2.CheckedChanged

        If doNot Then Exit Sub

        doNot = True

        If rdoR3.Checked Then
            If Not R3 Is Nothing Then
                R1.WindowState = System.Windows.Forms.FormWindowState.Minimized : R2.WindowState = System.Windows.Forms.FormWindowState.Minimized
                R1.Visible = False : R2.Visible = False : R3.Visible = True
                R3.WindowState = System.Windows.Forms.FormWindowState.Maximized
            End If
        ElseIf rdoR2.Checked Then
            If Not R2 Is Nothing Then
                R1.WindowState = System.Windows.Forms.FormWindowState.Minimized : R3.WindowState = System.Windows.Forms.FormWindowState.Minimized
                R1.Visible = False : R3.Visible = False : R2.Visible = True
                R2.WindowState = System.Windows.Forms.FormWindowState.Maximized
            End If
        Else
            ' When neither R2 nor R3 is checked, R1 is forced on. The chosen object is then shown
            ' maximized, and the other two are minimized and hidden.
            rdoR1.Checked = True
            If Not R1 Is Nothing Then
                R2.WindowState = System.Windows.Forms.FormWindowState.Minimized : R3.WindowState = System.Windows.Forms.FormWindowState.Minimized
                R2.Visible = False : R3.Visible = False : R1.Visible = True
                R1.WindowState = System.Windows.Forms.FormWindowState.Maximized
            End If
        End If

        btnReadFile.Enabled = True

        doNot = False

    End Sub

End Class
