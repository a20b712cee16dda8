' Watches for a particular USB serial adapter and runs request-and-confirm command exchanges with
' the device from the main form. ComCheckStart keeps ComCheck running, and ComCheck polls
' GetCommPort about once a second; GetCommPort reads WMI USB controller entries and the registry,
' and its result decides between disconnecting, connecting to one port or connecting to several.
' The write commands (UXW, FBW, AJW, XHW) place their text in txtCommand, fire btnSend_Click, wait
' on resp or tmrTimer.Tag, check the echoed command plus ACK in RecStr, and then send the matching
' ",C," confirmation through cmdConfirm. FBR and AJR use ConfigSend, then run a DW,W and DW,C
' exchange before reading data. UXW, FBR and XHW disable the buttons and pause automation while
' they run; FBW, AJW and AJR leave both alone.
Imports System.Management
Imports Microsoft.Win32
Imports Config9000.General

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Member Variables"

#End Region

#Region "Process Operation"

    ' 首页 串口检测
    Private Sub ComCheckStart()

        ' ComCheck loops forever and catches errors inside its own loop, so it comes back here
        ' only when something outside that Try throws. This loop logs the exception and starts
        ' ComCheck again after 100 ms, which repeats its 3-second start delay and forgets the last
        ' port it saw.
        While (True)
            Try
                ComCheck()

            Catch ax As Exception
                WriteLogList(ax.Message & vbCrLf & ax.StackTrace)
            End Try

            Application.DoEvents()
            System.Threading.Thread.Sleep(100)
        End While

    End Sub

    ''' <summary>
    ''' Probes for the port at most once a second, only while g_EnableComCheck is set, and checks
    ''' the flag every 100 ms.
    ''' </summary>
    Private Sub ComCheck()
        Dim pt As String = ""
        Dim dNext As Date
        Dim rs As Boolean

        ' Holds the port from the previous probe, so a changed port can be detected.
        Dim pt_last As String = ""
        Dim flag_pt As Integer = 0

        ' The first probe waits 3 seconds after start; dNext = Now then makes that probe due at
        ' once.
        System.Threading.Thread.Sleep(3000)
        dNext = Now

        While (True)
            ' dNext moves ahead only after a probe that does not throw. A probe that fails is
            ' tried again on the next 100 ms pass, not a second later.
            rs = (g_EnableComCheck) AndAlso (Date.Compare(Now, dNext) >= 0)

            If (rs) Then
                Try
                    ' GetCommPort overwrites pt, so the old value is saved first.
                    pt_last = pt
                    flag_pt = GetCommPort(pt)

                    ' GetCommPort returns how many matching ports it found; zero means the adapter
                    ' is gone.
                    If (flag_pt = 0) Then
                        autoDisConnect()
                    ElseIf (flag_pt = 1) Then
                        ' When a single port has moved, this pass only disconnects and the next
                        ' pass connects. Example: with "COM3" last time and "COM5" now, this pass
                        ' calls autoDisConnect; on the next pass pt_last and pt are both "COM5",
                        ' so autoConnect("COM5") runs. After a zero result pt is Nothing, which VB
                        ' string comparison treats as "", so the next single port found connects
                        ' straight away.
                        If pt_last <> "" And pt_last <> pt Then
                            autoDisConnect()
                        Else
                            autoConnect(pt)
                        End If
                    Else
                        ' With two or more ports, pt holds only the first one found.
                        autoConnectMore(pt)
                    End If
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(10)

                    dNext = Now.AddSeconds(1)
                Catch ax As Exception
                    WriteLogList(ax.Message & vbCrLf & ax.StackTrace)
                End Try
            End If

            System.Threading.Thread.Sleep(100)
        End While


    End Sub

    ''' <summary>
    ''' Returns the number of PortName values found under the registry entries for USB devices whose
    ''' WMI Dependent path contains the fixed id "VID_10C4&amp;PID_EA60", and sets pt to the first
    ''' of them. If none is found, pt is set to portnames(0), which was never assigned and so is
    ''' Nothing.
    ''' </summary>
    Private Function GetCommPort(ByRef pt As String) As Integer

        Dim Vid As String = ""
        Dim pos As Integer
        Dim sVal As String = ""

        Dim flag As Boolean = False
        ' Holds up to 256 names (indexes 0 to 255), in the order WMI returns the devices.
        Dim portnames(255) As String
        Dim ii As Integer = 0

        Try
            Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_USBControllerDevice")
            For Each queryObj As ManagementObject In searcher.Get
                ' The path is upper-cased so that the search for the id does not depend on case.
                Dim st As String = CStr(queryObj("Dependent")).ToUpper
                pos = InStr(st, "VID_10C4&PID_EA60")

                If pos <> 0 Then
                    ' Takes the text from one character past the end of the id, then drops its
                    ' last character. What is left is the instance part of the device path, which
                    ' goes into the registry key path below.
                    Vid = Mid(st, pos + Len("VID_10C4&PID_EA60") + 1)
                    Vid = Mid(Vid, 1, Len(Vid) - 1)
                    sVal = "SYSTEM\CurrentControlSet\Enum\USB\VID_10C4&PID_EA60\" & Vid & "\Device Parameters"

                    ' A device with no such key, or a key with no PortName value, adds nothing to
                    ' the count.
                    Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(sVal)

                    If Not key Is Nothing Then
                        Dim valuenames() As String = key.GetValueNames
                        Dim i As Integer

                        For i = 0 To valuenames.GetUpperBound(0)
                            If valuenames(i) = "PortName" Then
                                pt = key.GetValue(valuenames(i))
                                flag = True

                                portnames(ii) = pt
                                ii = ii + 1
                            End If
                        Next
                        key.Close()
                    End If

                End If
            Next
        Catch ax As Exception
            ' On an error, the ports found so far are still counted and returned.
            WriteLogList(ax.Message & vbCrLf & ax.StackTrace)
        End Try

        pt = portnames(0)
        Return ii
    End Function

    ' 命令处理函数
    ' "UX,W," UX,W命令
    Public Function UXW() As Boolean

        Dim bOK As Boolean = False

        ' The Finally block undoes the wait cursor, the button state and the automation pause on
        ' every way out, including the early Returns.
        Application.UseWaitCursor = True

        ' 设置按钮状态
        enableButton(False)
        PauseAuto(True)

        ' 设置超时参数
        nudTimeout.Value = 3

        ' 重置重试次数
        Dim Retries As Integer = 0

        Try
            ' 装入发送命令串
            txtCommand.Text = "UX,W,"

            ' 初始化接收缓冲
            RecvBuf_r = 0
            ' Both receive indexes are zeroed before sending, the same reset each write command
            ' here does before btnSend_Click.
            RecvBuf_p = 0

            ' 发送命令
            btnSend_Click(New Object(), New EventArgs())

            ' 等待命令响应
            While (True)
                ' 定时检查是否收到响应信息
                If (resp) Then
                    ' The wait ends when resp is set or when tmrTimer.Tag reaches 0.
                    Exit While
                End If

                Application.DoEvents()
                System.Threading.Thread.Sleep(10)

                ' 超时退出
                If (tmrTimer.Tag = 0) Then
                    ' After the loop the timeout is tested first, so a Tag of 0 counts as a
                    ' timeout even if resp is also set.
                    Exit While
                End If
            End While

            ' 检查是否超时
            If (tmrTimer.Tag = 0) Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), "UXW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return bOK
            End If

            ' 分析应答信息
            If (Mid(RecStr, 6, 6) <> "UX,W," & ACK) Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "UXW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return bOK
            End If

            ' cmdConfirm sets this value. Only -3 gets its own message here; -1 and -2 are left to
            ' cmdConfirm, and any other value fails with no message.
            Dim dwRet As Integer = 0

            ' 发送重发确认命令
            If (cmdConfirm("UX,C,", dwRet) = False) Then
                ' Suspend is checked before cancel, so only one message is shown even when both
                ' flags are set.
                If (g_Suspend = True) Then      ' 检查流程挂起状态
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String50"), "UXW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                ElseIf (g_Cancel = True) Then   ' 检查流程终止状态
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String12"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf ((dwRet = -1) Or (dwRet = -2)) Then ' 认可无效，继续 在CmdConfirm中已处理
                Else
                    If (dwRet = -3) Then
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String55"), "UXW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    End If
                End If
                ' Every confirmation failure returns False, whatever message was shown.
                Return bOK
            End If

            ' 显示队列完成
            MessageBox.Show(g_ClsAppMessage.GetMessage("String4"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)

            bOK = True
            Return bOK

        Catch ax As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ax.Message & vbCrLf & ax.StackTrace)
            ' An exception gives the generic message and returns False, since bOK is still False.
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "ReadFile", MessageBoxButtons.OK, MessageBoxIcon.Hand)

        Finally

            Application.UseWaitCursor = False
            Cursor.Current = Cursors.Default

            ' 设置按钮状态
            enableButton(True)
            PauseAuto(False)

        End Try

    End Function

    ' Fieldbus Read
    Public Function FBR() As Boolean

        ' The result starts True and becomes False on a missing reply, a reply without ACK, a
        ' failed DW confirmation or an exception.
        FBR = True
        Application.UseWaitCursor = True

        enableButton(False)
        PauseAuto(True)

        Try
            Dim sData As String

            sData = ConfigSend("FB,R,")

            If (sData <> "") Then
                ' Skipping the first five characters puts the ACK check on character 11 of the
                ' reply. Example: a reply with a 5-character prefix, then "FB,R,", then ACK
                ' passes.
                Dim sData1 As String = Mid(sData, 6)
                If (Mid(sData1, 6, 1) <> ACK) Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "FBR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Return False
                End If
            Else
                ' An empty reply from ConfigSend fails with the same message as a reply without
                ' ACK.
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "FBR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return False
            End If

            sData = ConfigSend("DW,W,")

            If (sData <> "") Then
                Dim sData1 As String = Mid(sData, 6)

                If (Mid(sData1, 6, 1) <> ACK) Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "FBR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Return False
                End If

                Dim dwRet As Integer = 0
                If (cmdConfirm("DW,C,", dwRet) = False) Then
                    If (g_Suspend = True) Then      ' 检查流程挂起状态
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String50"), "FBR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    ElseIf (g_Cancel = True) Then   ' 检查流程终止状态
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String12"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf ((dwRet = -1) Or (dwRet = -2)) Then ' 认可无效，继续 在CmdConfirm中已处理
                    Else
                        If (dwRet = -3) Then
                            MessageBox.Show(g_ClsAppMessage.GetMessage("String55"), "FBR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        End If
                    End If
                    Return False
                End If

                ' Waits one second after the confirmation before the read below starts.
                System.Threading.Thread.Sleep(1000)

            Else
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "FBR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return False
            End If

            ' 从9000读取数据到缓冲
            btnReadAll_Click(New Object(), New EventArgs())

        Catch ax As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ax.Message & vbCrLf & ax.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "FBR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            FBR = False

        Finally

            Application.UseWaitCursor = False
            Cursor.Current = Cursors.Default

            enableButton(True)
            PauseAuto(False)
        End Try

    End Function

    ' Fieldbus Write
    Public Function FBW() As Boolean

        Dim bOK As Boolean = False

        ' 设置超时参数
        nudTimeout.Value = 3

        ' 重置重试次数
        Dim Retries As Integer = 0

        Try

            ' 装入发送命令串
            txtCommand.Text = "FB,W,"

            ' 初始化接收缓冲
            RecvBuf_r = 0
            RecvBuf_p = 0

            ' 发送命令
            btnSend_Click(New Object(), New EventArgs())

            ' 等待命令响应
            While (True)
                ' 定时检查是否收到响应信息
                If (resp) Then
                    Exit While
                End If

                Application.DoEvents()
                System.Threading.Thread.Sleep(10)

                ' 超时退出
                If (tmrTimer.Tag = 0) Then
                    Exit While
                End If
            End While

            ' 检查是否超时
            If (tmrTimer.Tag = 0) Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), "FBW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return bOK
            End If

            ' 分析应答信息
            If (Mid(RecStr, 6, 6) <> "FB,W," & ACK) Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "FBW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return bOK
            End If

            Dim dwRet As Integer = 0                        ' 命令参数

            ' 发送重发确认命令
            If (cmdConfirm("FB,C,", dwRet) = False) Then
                If (g_Suspend = True) Then      ' 检查流程挂起状态
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String50"), "FBW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                ElseIf (g_Cancel = True) Then   ' 检查流程终止状态
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String12"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf ((dwRet = -1) Or (dwRet = -2)) Then ' 认可无效，继续 在CmdConfirm中已处理
                Else
                    If (dwRet = -3) Then
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String55"), "FBW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    End If
                End If
                Return bOK
            End If

            bOK = True
            Return bOK

        Catch ax As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ax.Message & vbCrLf & ax.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "FBW", MessageBoxButtons.OK, MessageBoxIcon.Hand)

        Finally

            ' 如果没有成功，将命令存入错误表
            If (bOK = False) Then
                ' Every failure, including a timeout, a bad reply, a failed confirmation or an
                ' exception, passes the command name without its trailing comma to FailCmdStr.
                FailCmdStr("FB,W")
            End If

        End Try
    End Function

    ' 首页AJRead 
    Public Function AJR() As Boolean

        AJR = True

        Application.UseWaitCursor = True

        Try
            Dim sData As String
            sData = ConfigSend("AJ,R,")

            If (sData <> "") Then
                Dim sData1 As String = Mid(sData, 6)
                If (Mid(sData1, 6, 1) <> ACK) Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "AJR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Return False
                End If
            Else
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "AJR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return False
            End If


            sData = ConfigSend("DW,W,")

            If (sData <> "") Then
                Dim sData1 As String = Mid(sData, 6)
                If (Mid(sData1, 6, 1) <> ACK) Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "AJR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Return False
                End If

                Dim dwRet As Integer = 0

                If (cmdConfirm("DW,C,", dwRet) = False) Then
                    If (g_Suspend = True) Then      ' 检查流程挂起状态
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String50"), "AJR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    ElseIf (g_Cancel = True) Then   ' 检查流程终止状态
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String12"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf ((dwRet = -1) Or (dwRet = -2)) Then ' 认可无效，继续 在CmdConfirm中已处理
                    Else
                        If (dwRet = -3) Then
                            MessageBox.Show(g_ClsAppMessage.GetMessage("String55"), "AJR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        End If
                    End If
                    Return False
                End If

                System.Threading.Thread.Sleep(1000)
            Else
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "AJR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return False
            End If


            Dim idx As Integer
            Dim sCmd As String
            Dim sstr As String
            ' Requests blocks 00 to 05. Example: idx 3 builds "A7,R,03".
            For idx = 0 To 5
                sCmd = "A7,R," + CStr(idx).PadLeft(2, "0"c)
                sData = ConfigSend(sCmd)

                If (sData <> "") Then
                    sstr = Mid(sData, 6)
                    ' Keeps the text between the first five characters and the last ETX (Chr(3)).
                    ' With no ETX, InStrRev returns 0 and Mid gets a length of -1, which throws.
                    ' The Catch below then skips the remaining indexes and the result is False.
                    sstr = Mid(sstr, 1, InStrRev(sstr, ETX) - 1)

                    ' Each block goes to Device.setResponse with a second argument of 0.
                    Device.setResponse(sstr, 0)
                Else
                    ' An empty reply marks the result False but does not stop the loop, so the
                    ' later blocks are still requested.
                    AJR = False
                End If
            Next

        Catch ax As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ax.Message & vbCrLf & ax.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "AJR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            AJR = False

        Finally

            Application.UseWaitCursor = False
            Cursor.Current = Cursors.Default

        End Try

    End Function

    ' 首页AJW
    Public Function AJW() As Boolean

        Dim bOK As Boolean = False

        ' 设置超时参数
        nudTimeout.Value = 3

        ' 重置重试次数
        Dim Retries As Integer = 0

        Try

            ' 装入发送命令串
            txtCommand.Text = "AJ,W,"

            ' 初始化接收缓冲
            RecvBuf_r = 0
            RecvBuf_p = 0

            ' 发送命令
            btnSend_Click(New Object(), New EventArgs())

            ' 等待命令响应
            While (True)
                ' 定时检查是否收到响应信息
                If (resp) Then
                    Exit While
                End If

                Application.DoEvents()
                System.Threading.Thread.Sleep(10)

                ' 超时退出
                If (tmrTimer.Tag = 0) Then
                    Exit While
                End If
            End While

            ' 检查是否超时
            If (tmrTimer.Tag = 0) Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), "AJW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return bOK
            End If

            ' 分析应答信息
            If (Mid(RecStr, 6, 6) <> "AJ,W," & ACK) Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "AJW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return bOK
            End If

            Dim dwRet As Integer = 0                        ' 命令参数

            ' 发送重发确认命令
            If (cmdConfirm("AJ,C,", dwRet) = False) Then
                If (g_Suspend = True) Then      ' 检查流程挂起状态
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String50"), "AJW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                ElseIf (g_Cancel = True) Then   ' 检查流程终止状态
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String12"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf ((dwRet = -1) Or (dwRet = -2)) Then ' 认可无效，继续 在CmdConfirm中已处理
                Else
                    If (dwRet = -3) Then
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String55"), "AJW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    End If
                End If
                Return bOK
            End If

            bOK = True
            Return bOK

        Catch ax As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ax.Message & vbCrLf & ax.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "AJW", MessageBoxButtons.OK, MessageBoxIcon.Hand)

        Finally

            ' 如果没有成功，将命令存入错误表
            If (bOK = False) Then
                FailCmdStr("AJ,W")
            End If

        End Try
    End Function

    ' XH Write
    Public Function XHW() As Boolean

        Dim bOK As Boolean = False

        Application.UseWaitCursor = True

        enableButton(False)
        PauseAuto(True)

        ' 设置超时参数
        nudTimeout.Value = 3

        ' 重置重试次数
        Dim Retries As Integer = 0

        Try
            ' 装入发送命令串
            txtCommand.Text = "XH,W,"

            ' 初始化接收缓冲
            RecvBuf_r = 0
            RecvBuf_p = 0

            ' 发送命令
            btnSend_Click(New Object(), New EventArgs())

            ' 等待命令响应
            While (True)
                ' 定时检查是否收到响应信息
                If (resp) Then
                    Exit While
                End If

                Application.DoEvents()
                System.Threading.Thread.Sleep(10)

                ' 超时退出
                If (tmrTimer.Tag = 0) Then
                    Exit While
                End If
            End While

            ' 检查是否超时
            If (tmrTimer.Tag = 0) Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), "XHW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return bOK
            End If

            ' 分析应答信息
            If (Mid(RecStr, 6, 6) <> "XH,W," & ACK) Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "XHW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return bOK
            End If

            Dim dwRet As Integer = 0

            ' 发送重发确认命令
            If (cmdConfirm("XH,C,", dwRet) = False) Then
                If (g_Suspend = True) Then      ' 检查流程挂起状态
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String50"), "XHW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                ElseIf (g_Cancel = True) Then   ' 检查流程终止状态
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String12"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf ((dwRet = -1) Or (dwRet = -2)) Then ' 认可无效，继续 在CmdConfirm中已处理
                Else
                    If (dwRet = -3) Then
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String55"), "XHW", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    End If
                End If
                Return bOK
            End If

            ' 显示队列完成
            MessageBox.Show(g_ClsAppMessage.GetMessage("String4"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)

            bOK = True
            Return bOK

        Catch ax As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ax.Message & vbCrLf & ax.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "XHW", MessageBoxButtons.OK, MessageBoxIcon.Hand)

        Finally

            Application.UseWaitCursor = False
            Cursor.Current = Cursors.Default

            ' 设置按钮状态
            enableButton(True)
            PauseAuto(False)

        End Try

    End Function


#End Region

End Class
