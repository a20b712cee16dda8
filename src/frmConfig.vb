Imports Config9000.General

''' <summary>
''' Configuration form: shows and edits the instrument settings held in dev (the same cls9000 as
''' frmMain.Device). The button actions call the send/confirm routines of frmMain.
''' </summary>
Public Class frmConfig

    Public dev As cls9000
    Public devMaster As cls9000
    Public readStationFlag As Boolean
    Public readUserFlag As Boolean
    ''' <summary> Cleared by frmMain.PauseAuto while a command runs. </summary>
    Public enableAutoUpdate As Boolean = True
    ''' <summary> True while Timer1 polls the live values. </summary>
    Public isAutoUpdate As Boolean

    ''' <summary> ch(i) shows channel i; loaded(i) is True once showMe has loaded it. </summary>
    Private ch() As ChControl
    Private loaded(5) As Boolean
    Private autoChk() As CheckBox
    Private autoSave(3) As Boolean

    Public Sub New()
        InitializeComponent()
        ch = New ChControl() {ChControl1, ChControl2, ChControl3, ChControl4, ChControl5, ChControl6}
        autoChk = New CheckBox() {chkDH, chkHA, chkH2, chkH6}
        ' Station and user tables have 128 entries, 00 to 7F.
        dgvStation.Rows.Add(128)
        dgvUser.Rows.Add(128)
        For i As Integer = 0 To 127
            dgvStation(0, i).Value = Hex(i).PadLeft(2, "0")
            dgvUser(0, i).Value = Hex(i).PadLeft(2, "0")
        Next
    End Sub

#Region "Buffer and display"
    ''' <summary>
    ''' clear=True blanks the form and disables the channels; clear=False shows dev.
    ''' </summary>
    Public Sub Buff2Disp(ByVal clear As Boolean)
        For i As Integer = 0 To 5
            ch(i).showMe(dev, i, clear, False)
            loaded(i) = Not clear
            ch(i).Enabled = Not clear
        Next
        If clear Then
            txtSerialNo.Text = ""
            For Each t As TextBox In {txtHF0, txtHF1, txtCP0, txtCP1, txtG6_0, txtG6_1, txtG6_2, txtDH, txtHA, txtH2, txtH6, txtHY}
                t.Text = ""
            Next
        Else
            txtSerialNo.Text = Trim(dev.cmdIN.R)
            ' The HF / CP / G6 and Live values tabs show what Read All read, as their Read buttons do.
            For n As Integer = 0 To 1
                ShowHF(True, n) : ShowHF(False, n)
            Next
            ShowG6()
            For Each code As String In {"DH", "HA", "H2", "H6", "HY"}
                ReadLive(code, False)
            Next
        End If
        For i As Integer = 0 To 127
            If clear Then
                dgvStation(1, i).Value = ""
                dgvUser(1, i).Value = ""
            Else
                dgvStation(1, i).Value = Trim(dev.cmdXS(i))
                dgvUser(1, i).Value = Trim(dev.cmdXZ(i))
            End If
            CheckEntry(dgvStation, i)
            CheckEntry(dgvUser, i)
        Next
    End Sub

    Public Sub Disp2Buff()
        Dim s As cls9000.ResponseString
        s.R = txtSerialNo.Text
        dev.cmdIN = s
        For i As Integer = 0 To 5
            ' toBuff writes the channel of the last showMe, so only loaded channels are taken back.
            If loaded(i) Then ch(i).toBuff(dev)
        Next
        For i As Integer = 0 To 127
            dev.cmdXS(i) = CStr(dgvStation(1, i).Value)
            dev.cmdXZ(i) = CStr(dgvUser(1, i).Value)
        Next
    End Sub

    ''' <summary>
    ''' An entry is sent as 16 characters of printable ASCII; anything else marks column 1 red,
    ''' which makes frmMain.WriteCheck refuse Write All.
    ''' </summary>
    Private Sub CheckEntry(ByVal dgv As DataGridView, ByVal row As Integer)
        Dim s As String = CStr(dgv(1, row).Value)
        Dim ok As Boolean = Len(s) <= 16
        For Each c As Char In s & ""
            If AscW(c) < 32 OrElse AscW(c) > 126 Then ok = False
        Next
        dgv(1, row).Style.BackColor = IIf(ok, Color.Empty, Color.Red)
    End Sub

    Private Sub dgv_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvStation.CellValueChanged, dgvUser.CellValueChanged
        If e.ColumnIndex = 1 AndAlso e.RowIndex >= 0 Then CheckEntry(sender, e.RowIndex)
    End Sub

    ''' <summary>
    ''' Called by ChControl when its position changes: the channel that held newPos takes oldPos,
    ''' so positions 1 to 6 stay a permutation.
    ''' </summary>
    Friend Sub ReorderPos(ByVal ctl As ChControl, ByVal newPos As Integer, ByVal oldPos As Object)
        If oldPos Is Nothing OrElse newPos = oldPos Then Exit Sub
        For Each c As ChControl In ch
            If c IsNot ctl AndAlso c.nudPos.Value = newPos Then
                c.nudPos.Value = oldPos
                c.nudPos.Tag = c.nudPos.Value
                Exit For
            End If
        Next
    End Sub

    Public Sub visibleCmd(ByVal visible As Boolean)
        ' Without a link nothing can be polled.
        If Not visible Then
            For Each c As CheckBox In autoChk
                c.Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' restore=False switches the auto-update boxes off and remembers them; True puts them back.
    ''' </summary>
    Public Sub AutoCheckOffAll(ByVal restore As Boolean)
        For i As Integer = 0 To autoChk.Length - 1
            If restore Then
                autoChk(i).Checked = autoSave(i)
            Else
                autoSave(i) = autoChk(i).Checked
                autoChk(i).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Every write command and index the settings file holds, as (command, index) pairs.
    ''' </summary>
    Private Function SettingCmds() As List(Of KeyValuePair(Of String, Integer))
        Dim lst As New List(Of KeyValuePair(Of String, Integer))
        For Each c As cls9000.CmdData In dev.WriteCmd
            If c.CmdSubCmd = "" OrElse c.Parameter = "NOFILE" OrElse c.CmdSubCmd = "HC,W," Then Continue For
            Dim f As Integer = -1, t As Integer = -1
            Select Case c.Parameter
                Case "00~05" : f = 0 : t = 5
                Case "03~05" : f = 3 : t = 5
                Case "0~1" : f = 0 : t = 1
                Case "0~2" : f = 0 : t = 2
            End Select
            For i As Integer = f To t
                lst.Add(New KeyValuePair(Of String, Integer)(c.CmdSubCmd, i))
            Next
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Writes log\&lt;IN&gt;_&lt;suffix&gt;_&lt;kind&gt;yyyyMMdd-HHmmss.csv: a header line, then one line per setting.
    ''' </summary>
    Public Sub WriteCSV(ByVal kind As String)
        If g_ApplicationStartupPath = "" Then Exit Sub
        Try
            Dim fpath As String = g_ApplicationStartupPath & "\log\" & ValideName(Trim(dev.cmdIN.R)) & "_" & g_Suffix & "_" & kind & Format(Now, "yyyyMMdd-HHmmss") & ".csv"
            Using w As New IO.StreamWriter(fpath, False, System.Text.Encoding.Default)
                w.WriteLine(kind & "," & Format(Now, "yyyy/MM/dd HH:mm:ss") & "," & Trim(dev.cmdIN.R) & "," & Trim(dev.cmdHN.R))
                For Each kv In SettingCmds()
                    Dim s As String = dev.setSendData(kv.Key, kv.Value)
                    If s <> "" Then w.WriteLine(s)
                Next
            End Using
        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "WriteCSV", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary> Lists the settings in which the form (dev) and the loaded file (devMaster) differ. </summary>
    Private Sub btnCompare_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCompare.Click
        Disp2Buff()
        Dim diff As String = ""
        For Each kv In SettingCmds()
            Dim a As String = dev.setSendData(kv.Key, kv.Value)
            Dim b As String = devMaster.setSendData(kv.Key, kv.Value)
            If a <> b Then diff &= vbNewLine & b & "  ->  " & a
        Next
        MessageBox.Show(IIf(diff = "", "=", diff), "Compare", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Commands"
    ''' <summary> Sends a read and stores its reply in dev; False when there is no reply. </summary>
    Private Function ReadCmd(ByVal cmd As String) As Boolean
        Dim sDat As String = g_MainForm.ConfigSend(cmd)
        If sDat = "" Then Return False
        sDat = Mid(sDat, 6)
        dev.setResponse(Mid(sDat, 1, InStrRev(sDat, ETX) - 1), 0)
        Return True
    End Function

    ''' <summary> Sends a write; True when it is acknowledged. </summary>
    Private Function WriteCmd(ByVal cmd As String) As Boolean
        Return Mid(g_MainForm.ConfigSend(cmd), 6, 6) = Mid(cmd, 1, 5) & ACK
    End Function

    Private Sub BeginCmd()
        Application.UseWaitCursor = True
        g_MainForm.tspbCancel(True)
        g_MainForm.enableButton(False)
        g_MainForm.PauseAuto(True)
    End Sub

    ''' <summary> Puts the UI back after BeginCmd; True when the command was cancelled. </summary>
    Private Function EndCmd() As Boolean
        Application.UseWaitCursor = False
        Cursor.Current = Cursors.Default
        EndCmd = g_MainForm.tspbCancel(False)
        g_MainForm.enableButton(True)
        g_MainForm.PauseAuto(False)
    End Function

    Private Sub EndCmd(ByVal ok As Boolean)
        If EndCmd() Then Exit Sub
        If ok Then
            MessageBox.Show(g_ClsAppMessage.GetMessage("String4"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary> The enabled channels from GM, one digit each (the SZ,W data). </summary>
    Private Function GMDigits() As String
        Dim s As String = ""
        For i As Integer = 0 To 5
            s &= dev.cmdGM.R.Ch(i)
        Next
        Return s
    End Function

    Private Sub btnReadStation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReadStation.Click, btnReadUser.Click
        Dim station As Boolean = sender Is btnReadStation
        BeginCmd()
        g_MainForm.ReadStationUser(IIf(station, "XS,R,", "XZ,R,"))
        ' ReadStationUser reports its own failures; Write All sends a table only once it was read.
        Dim ok As Boolean = g_FailsCmd = "" AndAlso Not g_Cancel AndAlso Not g_Suspend
        For i As Integer = 0 To 127
            If station Then dgvStation(1, i).Value = Trim(dev.cmdXS(i)) Else dgvUser(1, i).Value = Trim(dev.cmdXZ(i))
        Next
        EndCmd()
        If ok AndAlso station Then readStationFlag = True
        If ok AndAlso Not station Then readUserFlag = True
    End Sub

    Private Sub btnSetDate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSetDate.Click
        BeginCmd()
        EndCmd(g_MainForm.SHW(Format(Now, "yyMMddHHmmss")))
    End Sub

    Private Sub btnAir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAir.Click
        BeginCmd()
        EndCmd(g_MainForm.SZW())
    End Sub

    Private Sub btnSpan_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSpan.Click
        BeginCmd()
        EndCmd(g_MainForm.S2W(GMDigits()))
    End Sub

    Private Sub btnBump_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBump.Click
        BeginCmd()
        EndCmd(Mid(g_MainForm.D2W(GMDigits()), 6, 6) = "D2,W," & ACK)
    End Sub

    Private Sub btnSensorActivate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSensorActivate.Click
        BeginCmd()
        Dim ok As Boolean = g_MainForm.SNW(GMDigits())
        If ok Then
            g_MainForm.tspbCancel(False)
            g_MainForm.ReReadSensors()
        Else
            EndCmd(ok)
        End If
    End Sub

    Private Sub btnRestoreFactory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRestoreFactory.Click
        g_MainForm.FBR()
    End Sub

    Private Sub btnResetAlarm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnResetAlarm.Click
        BeginCmd()
        Dim ok As Boolean = g_MainForm.AJR()
        ' Reload the alarms of the loaded channels, keeping position, follower and suppress.
        For i As Integer = 0 To 5
            If loaded(i) Then ch(i).showMe(dev, i, False, True)
        Next
        EndCmd(ok)
    End Sub

    Private Sub btnUpdatePump_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdatePump.Click
        g_MainForm.UXW()
    End Sub

    Private Sub btnClearPower_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearPower.Click
        g_MainForm.XHW()
    End Sub

    Private Sub btnDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDefault.Click
        g_MainForm.XYW()
    End Sub

    Private Sub btnClearLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearLog.Click
        g_MainForm.XCW()
    End Sub

    Private Sub btnFRAM_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFRAM.Click
        g_MainForm.EFR()
    End Sub

    ''' <summary> The flash image written by btnFlash and checked by btnFalshCheck. </summary>
    Private Function FlashPath() As String
        Return g_ApplicationStartupPath & "\log\" & ValideName(dev.cmdIN.R) & "_EPDump.bin"
    End Function

    Private Sub btnFlash_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFlash.Click
        g_MainForm.InitializeBinary(FlashPath(), dev.FLASH_SIZE)
        g_MainForm.EPR(FlashPath(), 0, dev.FLASH_SIZE \ dev.GET_SIZE - 1)
    End Sub

    ''' <summary> Counts the used (not blank) records of the flash image. </summary>
    Private Sub btnFalshCheck_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFalshCheck.Click
        If Not IO.File.Exists(FlashPath()) Then
            MessageBox.Show(FormatMessage(g_ClsAppMessage.GetMessage("STRING_CFG_001"), FlashPath(), "", ""), "Flash Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim fno As Integer = FreeFile()
        Dim used As Integer = 0
        Dim blank As Boolean
        FileOpen(fno, FlashPath(), OpenMode.Binary, OpenAccess.Read)
        Dim blocks As Integer = LOF(fno) \ dev.GET_SIZE
        For b As Integer = 0 To blocks - 1
            g_MainForm.getFlashDump(fno, CLng(b) * dev.GET_SIZE, dev.GET_SIZE, blank)
            If Not blank Then used += 1
        Next
        FileClose(fno)
        MessageBox.Show("EP " & used & " / " & blocks, "Flash Check", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnHFR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHFR0.Click, btnHFR1.Click, btnCPR0.Click, btnCPR1.Click
        Dim n As Integer = IIf(sender Is btnHFR0 OrElse sender Is btnCPR0, 0, 1)
        Dim hf As Boolean = sender Is btnHFR0 OrElse sender Is btnHFR1
        BeginCmd()
        Dim ok As Boolean = ReadCmd(IIf(hf, "HF,R,", "CP,R,") & n)
        If ok Then ShowHF(hf, n)
        If Not ok Then EndCmd(ok) Else EndCmd()
    End Sub

    ''' <summary> Shows HF(n) or CP(n) as dev holds it. </summary>
    Private Sub ShowHF(ByVal hf As Boolean, ByVal n As Integer)
        TextOf(hf, n).Text = IIf(hf, dev.cmdHF(n), dev.cmdCP(n))
    End Sub

    Private Function TextOf(ByVal hf As Boolean, ByVal n As Integer) As TextBox
        If hf Then Return IIf(n = 0, txtHF0, txtHF1)
        Return IIf(n = 0, txtCP0, txtCP1)
    End Function

    Private Sub btnHFW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHFW0.Click, btnHFW1.Click, btnCPW0.Click, btnCPW1.Click
        Dim n As Integer = IIf(sender Is btnHFW0 OrElse sender Is btnCPW0, 0, 1)
        Dim hf As Boolean = sender Is btnHFW0 OrElse sender Is btnHFW1
        Try
            If hf Then dev.cmdHF(n) = CUShort(TextOf(hf, n).Text) Else dev.cmdCP(n) = CUShort(TextOf(hf, n).Text)
        Catch ex As Exception
            MessageBox.Show(TextOf(hf, n).Text & " " & g_ClsAppMessage.GetMessage("STRING_PID_018"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        BeginCmd()
        EndCmd(WriteCmd(dev.setSendData(IIf(hf, "HF,W,", "CP,W,"), n)))
    End Sub

    Private Sub btnG6R_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnG6R.Click
        BeginCmd()
        Dim ok As Boolean = ReadCmd("G6,R,")
        If ok Then
            ShowG6()
        End If
        If Not ok Then EndCmd(ok) Else EndCmd()
    End Sub

    ''' <summary> Shows G6 as dev holds it. </summary>
    Private Sub ShowG6()
        txtG6_0.Text = dev.cmdG6(0) : txtG6_1.Text = dev.cmdG6(1) : txtG6_2.Text = dev.cmdG6(2)
    End Sub

    Private Sub btnG6W_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnG6W.Click
        Dim t As TextBox = txtG6_0
        Try
            dev.cmdG6(0) = CByte(t.Text) : t = txtG6_1 : dev.cmdG6(1) = CByte(t.Text) : t = txtG6_2 : dev.cmdG6(2) = CByte(t.Text)
        Catch ex As Exception
            MessageBox.Show(t.Text & " " & g_ClsAppMessage.GetMessage("STRING_PID_018"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        BeginCmd()
        EndCmd(WriteCmd(dev.setSendData("G6,W,")))
    End Sub
#End Region

#Region "Live values"
    Private Shared Function JoinValues(ByVal ary As IEnumerable) As String
        Dim s As String = ""
        For Each v In ary
            s &= IIf(s = "", "", ", ") & v
        Next
        Return s
    End Function

    ''' <summary> Reads one live value (DH, HA, H2, H6 or HY) and shows it; read=False only shows what dev holds. </summary>
    Private Function ReadLive(ByVal code As String, Optional ByVal read As Boolean = True) As Boolean
        Select Case code
            Case "DH"
                If read AndAlso Not ReadCmd("DH,R,") Then Return False
                With dev.cmdDH.R
                    Dim s As String = .Status.ToString("X4") & ", " & .Mode & ", " & .Battery
                    For Each c As cls9000.Range_DispData In .Ch
                        s &= ", " & c.RangeStr & Trim(c.Data)
                    Next
                    txtDH.Text = s
                End With
            Case "HA"
                If read AndAlso Not ReadCmd("HA,R,") Then Return False
                txtHA.Text = JoinValues(dev.cmdHA.R.Ary)
            Case "H2"
                If read AndAlso Not ReadCmd("H2,R,") Then Return False
                txtH2.Text = JoinValues(dev.cmdH2.R.Ary)
            Case "H6"
                Dim s As String = ""
                For n As Integer = 0 To 2
                    If read AndAlso Not ReadCmd("H6,R," & n) Then Return False
                    s &= n & ": " & JoinValues(dev(n).R.Ext) & " / " & JoinValues(dev(n).R.Int) & vbCrLf
                Next
                txtH6.Text = s
            Case "HY"
                If read AndAlso Not ReadCmd("HY,R,") Then Return False
                txtHY.Text = dev.cmdHY
        End Select
        Return True
    End Function

    Private Sub btnLive_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDH.Click, btnHA.Click, btnH2.Click, btnH6.Click, btnHY.Click
        BeginCmd()
        Dim ok As Boolean = ReadLive(Mid(sender.Name, 4))
        If Not ok Then EndCmd(ok) Else EndCmd()
    End Sub

    ''' <summary> Polls the checked live values while no other command runs. </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        If Not enableAutoUpdate OrElse isAutoUpdate OrElse Not g_button Then Exit Sub
        isAutoUpdate = True
        Try
            For Each c As CheckBox In autoChk
                If c.Checked Then ReadLive(Mid(c.Name, 4))
            Next
        Finally
            isAutoUpdate = False
        End Try
    End Sub
#End Region

End Class
