' Writes the whole configuration to the device, loads a saved configuration file, and runs small
' device queries. Write All walks Device.WriteCmd: each entry's command is built by
' Device.setSendData and sent with ConfigSend, and the reply, stripped of framing, goes back
' through Device.setResponse. It then runs the station/user writes, a DW,W commit checked by
' cmdConfirm, and the optional FBW/AJW saves. cmdConfirm, RCR and D5R share one pattern: set
' txtCommand, reset RecvBuf_r/RecvBuf_p, call btnSend_Click, then pump messages until resp is True
' or tmrTimer.Tag is 0, and read RecStr. The g_Cancel/g_Suspend flags are checked between steps,
' and g_FailsCmd is shown at the end as the failure list.
Option Strict Off
Option Explicit On

Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declare"

#End Region

#Region "Event"

#Region "WriteAll"
    Private Sub btnWriteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteAll.Click
        Dim i, j As Integer
        Dim CurSubCmd As String = ""
        Dim cmdSend As String
        Dim strResp As String = ""
        Dim Cancelled As Boolean = False
        Dim seqFailed As Boolean

        ' WriteCheck is run before the UI is locked, so returning here needs no cleanup.
        If Not WriteCheck() Then
            Return
        End If

        If (MessageBox.Show(FormatMessage(g_ClsAppMessage.GetMessage("String17"), g_ClsAppMessage.GetMessage("String31"), "", ""), "Configuration", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel) Then
            Exit Sub
        End If

        ' Cleared so that the closing summary lists only commands that failed in this run.
        g_FailsCmd = ""

        ' These four UI changes are reversed in the Finally block, which also runs after Return or
        ' GoTo CANCEL.
        Application.UseWaitCursor = True
        tspbCancel(True)
        enableButton(False)
        PauseAuto(True)

        Try
            g_ConfigForm.Disp2Buff()
            ' Maximum is the last index, so Value = i never exceeds it; entries that are skipped
            ' do not move the bar.
            tspbMain.Maximum = Device.WriteCmd.Length - 1
            For i = 0 To Device.WriteCmd.Length - 1
                ' Entries with SensorFlag 2 are skipped before the progress bar or the cancel
                ' check is touched.
                If Device.WriteCmd(i).SensorFlag = 2 Then Continue For
                CurSubCmd = Device.WriteCmd(i).CmdSubCmd
                If CurSubCmd = "" Then Continue For
                tspbMain.Value = i
                ' Exit For only leaves the loop; the check after the loop then jumps past the
                ' remaining steps.
                If g_Cancel OrElse g_Suspend = True Then Exit For
                seqFailed = False

                ' Parameter picks the index range passed to setSendData; an empty value or
                ' "NOFILE" means a single send. A setSendData result of "" skips that send without
                ' counting it as a failure.
                If Device.WriteCmd(i).Parameter <> "" And Device.WriteCmd(i).Parameter <> "NOFILE" Then
                    Select Case Device.WriteCmd(i).Parameter
                        ' Sends indexes 0 to 5. A failed index is logged and the loop still sends
                        ' the rest.
                        Case "00~05"
                            For j = 0 To 5
                                cmdSend = Device.setSendData(CurSubCmd, j)
                                If cmdSend <> "" Then
                                    strResp = ConfigSend(cmdSend)
                                    If strResp <> "" Then
                                        ' Drops the first five reply characters, then keeps the
                                        ' text before the last ETX. For example, "#####AB,R,1" &
                                        ' ETX gives "AB,R,1". A reply with no ETX gives a length
                                        ' of -1, which Mid rejects with an exception that ends the
                                        ' whole write through the Catch below.
                                        Dim tmpstr2 As String = Mid(strResp, 6)
                                        Dim tmpstr1 As String = Mid(tmpstr2, 1, InStrRev(tmpstr2, ETX) - 1)
                                        ' Mode 0 stores a device reply; the file import uses modes
                                        ' 1 and 2.
                                        Device.setResponse(tmpstr1, 0)
                                    Else
                                        g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "WriteAll " + cmdSend)
                                        seqFailed = True
                                    End If
                                End If
                            Next
                        Case "0~2"
                            For j = 0 To 2
                                cmdSend = Device.setSendData(CurSubCmd, j)
                                If cmdSend <> "" Then
                                    strResp = ConfigSend(cmdSend)
                                    If strResp <> "" Then
                                        Dim tmpstr2 As String = Mid(strResp, 6)
                                        Dim tmpstr1 As String = Mid(tmpstr2, 1, InStrRev(tmpstr2, ETX) - 1)
                                        Device.setResponse(tmpstr1, 0)
                                    Else
                                        g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "WriteAll " + cmdSend)
                                        seqFailed = True
                                    End If
                                End If
                            Next
                        Case "0~1"
                            For j = 0 To 1
                                cmdSend = Device.setSendData(CurSubCmd, j)
                                If cmdSend <> "" Then
                                    strResp = ConfigSend(cmdSend)
                                    If strResp <> "" Then
                                        Dim tmpstr2 As String = Mid(strResp, 6)
                                        Dim tmpstr1 As String = Mid(tmpstr2, 1, InStrRev(tmpstr2, ETX) - 1)
                                        Device.setResponse(tmpstr1, 0)
                                    Else
                                        g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "WriteAll " + cmdSend)
                                        seqFailed = True
                                    End If
                                End If
                            Next
                        ' Indexes 3 to 5. A reply of exactly "LK,W," & ACK starts a confirm and
                        ' read-back cycle; any other reply is stored as is.
                        Case "03~05"
                            For j = 3 To 5
                                cmdSend = Device.setSendData(CurSubCmd, j)
                                If cmdSend <> "" Then
                                    strResp = ConfigSend(cmdSend)
                                    If strResp <> "" Then
                                        Dim tmpstr2 As String = Mid(strResp, 6)
                                        Dim tmpstr1 As String = Mid(tmpstr2, 1, InStrRev(tmpstr2, ETX) - 1)
                                        If tmpstr1 = "LK,W," & ACK Then
                                            Dim tmp As String = ""
                                            ' Builds the confirm command by switching ",W," to
                                            ' ",C," and keeping 7 characters. For example,
                                            ' "LK,W,03,9" becomes "LK,C,03".
                                            tmp = Mid(cmdSend.Replace(",W,", ",C,"), 1, 7)
                                            Dim code1 As Integer = 0

                                            ' cmdConfirm polls until the device acknowledges. On
                                            ' failure no read-back is sent for this index.
                                            If cmdConfirm(tmp, code1) = False Then
                                                g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "WriteAll " + tmp)
                                                seqFailed = True
                                            Else
                                                ' The read-back reply is stored like a normal reply;
                                                ' an empty read-back is neither stored nor counted
                                                ' as a failure.
                                                tmp = tmp.Replace(",C,", ",R,")
                                                strResp = ConfigSend(tmp)
                                                If strResp <> "" Then
                                                    tmpstr2 = Mid(strResp, 6)
                                                    tmpstr1 = Mid(tmpstr2, 1, InStrRev(tmpstr2, ETX) - 1)
                                                    Device.setResponse(tmpstr1, 0)
                                                End If
                                            End If
                                        Else
                                            Device.setResponse(tmpstr1, 0)
                                        End If
                                    Else
                                        ' An empty reply stops the remaining indexes of this entry
                                        ' without setting seqFailed, so the entry is not added
                                        ' to the fail list.
                                        Exit For
                                    End If
                                End If
                            Next
                        ' 128 sends, indexes 0 through 127.
                        Case "00~7F"
                            For j = 0 To 127
                                cmdSend = Device.setSendData(CurSubCmd, j)
                                If cmdSend <> "" Then
                                    strResp = ConfigSend(cmdSend)
                                    If strResp <> "" Then
                                        Dim tmpstr2 As String = Mid(strResp, 6)
                                        Dim tmpstr1 As String = Mid(tmpstr2, 1, InStrRev(tmpstr2, ETX) - 1)
                                        Device.setResponse(tmpstr1, 0)
                                    Else
                                        g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "WriteAll " + cmdSend)
                                        seqFailed = True
                                    End If
                                End If
                            Next
                        Case "**"
                            ' "**" sends once with index -1.
                            cmdSend = Device.setSendData(CurSubCmd, -1)
                            If cmdSend <> "" Then
                                strResp = ConfigSend(cmdSend)
                                If strResp <> "" Then
                                    Dim tmpstr2 As String = Mid(strResp, 6)
                                    Dim tmpstr1 As String = Mid(tmpstr2, 1, InStrRev(tmpstr2, ETX) - 1)
                                    Device.setResponse(tmpstr1, 0)
                                Else
                                    g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "WriteAll " + cmdSend)
                                    seqFailed = True
                                End If
                            End If
                        Case Else
                            ' An unknown Parameter leaves seqFailed False, so the entry is not
                            ' added to the fail list and the loop goes on.
                            MessageBox.Show("Unknown parameter", "WriteAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Select
                Else
                    ' j is not reset here. It is 0 if no ranged entry has run yet; otherwise it
                    ' keeps the value the last ranged loop left, e.g. 6 after a full 00~05 loop,
                    ' or the index where 03~05 stopped.
                    cmdSend = Device.setSendData(CurSubCmd, j)
                    If cmdSend <> "" Then
                        strResp = ConfigSend(cmdSend)
                        If strResp <> "" Then
                            Dim tmpstr2 As String = Mid(strResp, 6)
                            Dim tmpstr1 As String = Mid(tmpstr2, 1, InStrRev(tmpstr2, ETX) - 1)
                            Device.setResponse(tmpstr1, 0)
                        Else
                            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "WriteAll " + cmdSend)
                            seqFailed = True
                        End If
                    End If
                End If

                ' seqFailed set to True marks a failed send, and the entry's command is recorded
                ' through FailCmdStr.
                If seqFailed Then FailCmdStr(Device.WriteCmd(i).CmdSubCmd)
            Next

            ' Exit For only leaves the loop above, so this check also stops the station, user and
            ' commit steps.
            If g_Cancel OrElse g_Suspend = True Then GoTo CANCEL

            ' ReadFileAll clears both flags, so after a file import these writes are skipped.
            If g_ConfigForm.readStationFlag Then
                WriteStationUser("XS,W,")
            End If
            If g_Cancel OrElse g_Suspend = True Then GoTo CANCEL

            If g_ConfigForm.readUserFlag Then
                WriteStationUser("XZ,W,")
            End If
            If g_Cancel OrElse g_Suspend = True Then GoTo CANCEL

            ' DW,W 
            seqFailed = False

            ' DW,W is sent only after all entries. For a reply "#####DW,W," & ACK, tmpstr2 starts
            ' "DW,W," and its sixth character is the ACK tested below.
            strResp = ConfigSend("DW,W,")
            If strResp <> "" Then
                Dim tmpstr2 As String = Mid(strResp, 6)
                If Mid(tmpstr2, 6, 1) = ACK Then
                    Dim code1 As Integer = 0

                    ' cmdConfirm clears g_Cancel/g_Suspend on entry, so the flags seen here were
                    ' set during the confirm. Codes -1 and -2 already showed a message inside
                    ' cmdConfirm; -3 is the confirm timeout.
                    If cmdConfirm("DW,C,", code1) = False Then
                        If g_Suspend = True Then
                            MessageBox.Show(g_ClsAppMessage.GetMessage("String50"), "WriteAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ElseIf g_Cancel Then
                        ElseIf code1 = -1 Or code1 = -2 Then
                        ElseIf code1 = -3 Then
                            MessageBox.Show(g_ClsAppMessage.GetMessage("String55"), "WriteAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        seqFailed = True
                    Else
                        ' One second pause after a confirmed commit before the optional saves.
                        System.Threading.Thread.Sleep(1000)
                    End If
                Else
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "WriteAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    seqFailed = True
                End If
            Else
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "WriteAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
                seqFailed = True
            End If
            If seqFailed Then FailCmdStr("DW,W")
            If g_Cancel OrElse g_Suspend = True Then GoTo CANCEL

            If g_FactorySave Then
                FBW()
            End If

            If g_Cancel OrElse g_Suspend = True Then GoTo CANCEL
            If g_AlarmSave Then
                AJW()
            End If
' The label is inside the Try, so jumping here still runs Finally and the reporting after it,
' unless tspbCancel reports a cancel.
CANCEL:
        Catch ex As Exception
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message + vbCrLf + ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "WriteAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returning from Catch still runs Finally but skips the display refresh and the
            ' summary.
            Return
        Finally
            Application.UseWaitCursor = False
            Cursor.Current = Cursors.Default
            ' tspbCancel(False) returns whether the run was cancelled; only a run that was not
            ' cancelled refreshes the display and shows results.
            Cancelled = tspbCancel(False)
            enableButton(True)
            PauseAuto(False)
        End Try

        If Cancelled Then Exit Sub

        ' g_Fails is cleared between the two Buff2Disp calls, so only what the second call records
        ' is shown at the end. ReadFileAll uses the same sequence.
        g_ConfigForm.Buff2Disp(True)
        g_Fails = ""
        g_ConfigForm.Buff2Disp(False)
        ' The CSV record is written only for the factory and technical password types.
        If g_PasswordType = enumPasswordTypes.enumFactory OrElse g_PasswordType = enumPasswordTypes.enumTecnical Then
            g_ConfigForm.WriteCSV("Write")
        End If
        ' Shows a warning if any command failed, otherwise a success message; the g_Fails report
        ' follows separately.
        If g_FailsCmd <> "" Then
            MessageBox.Show(g_ClsAppMessage.GetMessage("String25") + g_FailsCmd, "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            MessageBox.Show(g_ClsAppMessage.GetMessage("String46"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If g_Fails <> "" Then MessageBox.Show(g_ClsAppMessage.GetMessage("String58") + g_Fails, "WriteAll", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

#End Region

#Region "ReadAll"
    ''' <summary>
    ''' Re-sends cmdSubcmd once a second until the reply echoes its first five characters plus ACK.
    ''' Code is 0 on success, -1 if no reply came before the timer, -2 on an unexpected reply, -3 if
    ''' the device still answers &amp;H1A after more than 30 s, and -4 if cancelled. After an
    ''' exception, code keeps its incoming value and False is returned.
    ''' </summary>
    Friend Function cmdConfirm(ByVal cmdSubcmd As String, Optional ByRef code As Integer = 0) As Boolean
        Dim bStatus As Boolean = False
        Dim startTime As Date
        Dim endTime As Date
        Dim tspTime As TimeSpan
        startTime = Now()
        ' Stale flags from earlier operations are cleared so they cannot end the confirm at once.
        g_Suspend = False
        g_Cancel = False

        Try
            Do
                Thread.Sleep(1000)
                ' The wait loop below depends on btnSend_Click and the timer to change resp and
                ' tmrTimer.Tag.
                nudTimeout.Value = 3
                txtCommand.Text = cmdSubcmd
                RecvBuf_r = 0
                RecvBuf_p = 0
                btnSend_Click(New Object, New System.EventArgs)
                Do While resp = False
                    Application.DoEvents()
                    Thread.Sleep(10)
                    If tmrTimer.Tag = 0 Then Exit Do
                Loop

                If tmrTimer.Tag = 0 Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), "cmdConfirm", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    code = -1
                    Return bStatus
                End If

                ' The compared slice is the five echoed command characters plus one status
                ' character, e.g. "DW,C," & ACK.
                If Mid(RecStr, 6, 6) = Mid(cmdSubcmd, 1, 5) & ACK Then
                    code = 0
                    Exit Do
                ElseIf Mid(RecStr, 6, 6) = Mid(cmdSubcmd, 1, 5) & Chr(&H1A) Then
                    endTime = Now()
                    tspTime = endTime.Subtract(startTime)

                    ' Seconds is the seconds component of the TimeSpan, not the total, so an
                    ' elapsed time of 65 s gives 5. Only when that component is between 31 and 59
                    ' does this branch return -3.
                    If tspTime.Seconds > 30 Then 'Confirm Timeout
                        code = -3
                        Return bStatus
                    End If

                    If g_Cancel OrElse g_Suspend = True Then
                        code = -4
                        Return bStatus
                    End If

                Else
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "cmdConfirm", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    code = -2
                    Return bStatus
                End If

            Loop
            ' Reached only through Exit Do on an ACK reply.
            bStatus = True
        Catch ex As Exception
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message + vbCrLf + ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "cmdConfirm", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return bStatus
    End Function
#End Region

#Region "ReadFileAll"
    ''' <summary>
    ''' Each line of a .seq file, minus its last character, is fed to Device (mode 1) and
    ''' DeviceMaster (mode 2) after the buffers are reset.
    ''' </summary>
    Private Sub btnReadFileAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadFileAll.Click
        ofdFile.AddExtension = True
        ofdFile.CheckFileExists = True
        ofdFile.CheckPathExists = True
        ' FileName is cleared first, so a cancelled dialog leaves it empty and nothing is loaded;
        ' the ShowDialog result itself is not checked.
        ofdFile.FileName = ""
        ofdFile.FilterIndex = 1
        ofdFile.DefaultExt = ".seq"
        ofdFile.Filter = "Config data|*.seq"
        ofdFile.ShowDialog()
        If ofdFile.FileName <> "" Then
            Application.UseWaitCursor = True
            Dim reader As IO.StreamReader = Nothing
            Try
                g_FailsCmd = ""

                ' The current display goes through Buff2Disp(True) and Device is reset with init
                ' before any line is loaded.
                g_ConfigForm.Buff2Disp(True)
                Device.init()
                Dim sSourceFile As String = ofdFile.FileName
                Dim sLine As String = ""
                reader = IO.File.OpenText(sSourceFile)
                Do While reader.EndOfStream = False
                    sLine = reader.ReadLine()
                    ' Removes the final character, e.g. "AB,R,1;" becomes "AB,R,1". An empty line
                    ' gives a length of -1, which Mid rejects; the exception is caught below.
                    Dim respstr As String = Mid(sLine, 1, Len(sLine) - 1)
                    Device.setResponse(respstr, 1)
                    DeviceMaster.setResponse(respstr, 2)
                    g_ConfigForm.btnCompare.Enabled = True
                Loop
                ' The reader is closed again in Finally, which also covers the exception path.
                reader.Close()

                btnWriteFile.Enabled = True
                ' Clearing these makes a later Write All skip the station/user writes.
                g_ConfigForm.readStationFlag = False
                g_ConfigForm.readUserFlag = False

                g_Fails = ""
                ' g_import is True only during Buff2Disp(False); Finally resets it.
                g_import = True
                g_ConfigForm.Buff2Disp(False)
                ' Write All is enabled only if g_ReadAll is set and the import recorded no
                ' failures.
                If g_ReadAll AndAlso g_Fails = "" AndAlso g_FailsCmd = "" Then
                    btnWriteAll.Enabled = True
                Else
                    btnWriteAll.Enabled = False
                End If

                If g_FailsCmd <> "" Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String25") + g_FailsCmd, "ReadFileAll", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                If g_Fails <> "" Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String58") + g_Fails, "ReadFileAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            Catch ex As Exception
                g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message + vbCrLf + ex.StackTrace)
                MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "ReadFileAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If reader IsNot Nothing Then reader.Close()
                Application.UseWaitCursor = False
                Cursor.Current = Cursors.Default
                g_import = False
            End Try
        End If
    End Sub
#End Region

#Region "RCR"
    ''' <summary>
    ''' Sends "RC,R," once and returns 10 characters from RecStr position 11. Returns "" on timeout,
    ''' NAK or exception. Automatic activity is paused while the call runs.
    ''' </summary>
    Public Function RCR() As String
        Dim rtnStr As String = ""
        nudTimeout.Value = 3
        txtCommand.Text = ("RC,R,")
        RecvBuf_r = 0
        RecvBuf_p = 0

        PauseAuto(True)

        Try
            Do
                ' resp is set True before sending, and Loop While False runs the body exactly
                ' once.
                resp = True
                btnSend_Click(New Object, New System.EventArgs)
                Do While resp = False
                    Application.DoEvents()
                    Thread.Sleep(10)
                    If tmrTimer.Tag = 0 Then Exit Do
                Loop

                If tmrTimer.Tag = 0 Then Return rtnStr

                If Mid(RecStr, 6, 6) = "RC,R," & NAK Then
                    Return rtnStr
                End If

                ' For a reply "#####RC,R,0123456789...", positions 11 to 20 give "0123456789".
                rtnStr = Mid(RecStr, 11, 10)

                ' RecStr is cleared after its value is taken.
                RecStr = ""
            Loop While False
        Catch ex As Exception
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message + vbCrLf + ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "RCR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            PauseAuto(False)
        End Try
        Return rtnStr
    End Function
#End Region

#Region "D5,R"
    ''' <summary>
    ''' Returns -1 on timeout, -2 on NAK, -3 if position 11 of the reply is neither "0" nor "1", and
    ''' otherwise 0 or 1. Unlike RCR it does not pause automatic activity.
    ''' </summary>
    Public Function D5R() As Integer
        Dim rtn As Integer = -1
        nudTimeout.Value = 3
        txtCommand.Text = "D5,R,"
        RecvBuf_r = 0
        RecvBuf_p = 0

        btnSend_Click(New Object, New System.EventArgs)
        Do While resp = False
            Application.DoEvents()
            Thread.Sleep(10)
            If tmrTimer.Tag = 0 Then Exit Do
        Loop

        If tmrTimer.Tag = 0 Then Return -1

        If Mid(RecStr, 6, 6) = "D5,R," & NAK Then Return -2

        If Mid(RecStr, 11, 1) <> "0" AndAlso Mid(RecStr, 11, 1) <> "1" Then Return -3

        ' The one-character string is converted to Integer implicitly, which Option Strict Off
        ' allows.
        rtn = Mid(RecStr, 11, 1)

        Return rtn
    End Function
#End Region

#Region "2PID"
    ''' <summary>
    ''' Polls D5R once a second until it returns 0, then calls PIDMode. A result of 1 keeps polling
    ''' with no limit; any negative result or exception shows an error and returns without
    ''' switching.
    ''' </summary>
    Private Sub btn2PID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2PID.Click, btn2PID4Config.Click
        Dim rtn As Integer
        Try

            Do
                rtn = D5R()
                If rtn = 0 Then Exit Do
                If rtn = -1 Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), "btn2PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                ElseIf rtn < 0 Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "btn2PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                Application.DoEvents()
                Threading.Thread.Sleep(1000)
            Loop
        Catch ex As Exception
            MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "btn2PID", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        PIDMode()

    End Sub

    ''' <summary>
    ''' Both buttons switch to the Rloader mode through RsensorMode.
    ''' </summary>
    Private Sub btn2Rloader_Click(sender As System.Object, e As System.EventArgs) Handles btn2Rloader.Click, btn2Rloader4PID.Click
        RsensorMode()
    End Sub

    ''' <summary>
    ''' Both buttons return to the configuration mode through ConfigMode.
    ''' </summary>
    Private Sub btn2Config_Click(sender As System.Object, e As System.EventArgs) Handles btn2Config.Click, btn2Config4PID.Click
        ConfigMode()
    End Sub
#End Region

#End Region

End Class
