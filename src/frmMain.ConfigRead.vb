' Reads the device configuration over the link, writes station and user entries back, checks the
' configuration form before export, and saves the whole configuration to a .seq text file. Every
' exchange goes through ConfigSend, which pumps UI events until the reply flag is set. Each reply
' is trimmed of its five-character header and its trailing ETX, then handed to Device.setResponse.
' Failed commands are gathered in g_FailsCmd by FailCmdStr so the caller can report them. For
' export, WriteCheck must pass and Disp2Buff copies the form into Device before Device builds each
' file line.
Imports System.Threading 'Sleepメソッドを使うにあたり必要
Imports System.Text
Imports System.IO
Imports Config9000.General

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ':(Device.Config)読み込み関連, 


    Private Sub readConfig(ByVal sensorFlag As Boolean)
        ' Walks every entry of Device.Cmd and sends its CmdSubCmd once, or once per index when
        ' Parameter names a range. Each successful reply goes to Device.setResponse. If any send
        ' for an entry fails, that entry is added to g_FailsCmd once. g_FailsCmd is not cleared
        ' here, so callers must reset it before reading.
        Dim Command As String = ""
        Dim errorFlag As Boolean = False
        Dim i As Integer
        Dim cnt As Integer
        Dim txDat As String
        Dim resDat As String
        Dim resDatS As String
        Dim resDatM As String
        Dim cnt1 As Integer
        Dim resDatGM As String
        Dim resDat10 As String
        Dim resDatT1 As String
        Dim cnt2 As Integer
        Dim resDatString As String
        Dim Param As String
        Dim resDatT2 As String
        Dim resDatSM As String
        Dim resDatT3 As String


        Try

            ' doNot stays True for the whole read and is cleared in Finally, so an exception still
            ' resets it.
            doNot = True

            tspbMain.Maximum = Device.Cmd.Length - 1
            For i = 0 To Device.Cmd.Length - 1

                ' Progress bar value follows the index into Device.Cmd, whose maximum was set to
                ' the last index just above.
                tspbMain.Value = i

                'Cancel
                If g_Cancel = True Or g_Suspend = True Then Exit For

                'Monitorを送信する
                Command = Device.Cmd(i).CmdSubCmd
                If Command <> "" Then 'No Null Command then            
                    ' When reading sensors only (sensorFlag True), entries whose SensorFlag is 0
                    ' are skipped.
                    If sensorFlag = True And Device.Cmd(i).SensorFlag = 0 Then
                        Continue For
                    End If
                    ' Reset for each entry, so one failing entry does not mark the ones after it.
                    errorFlag = False
                    If Device.Cmd(i).Parameter <> "" Then
                        Param = Device.Cmd(i).Parameter
                        Select Case Param

                            'case 00-05
                            Case "00~05"
                                ' Appends a two-digit decimal index, e.g. cnt 3 gives CmdSubCmd &
                                ' "03".
                                For cnt = 0 To 5

                                    Command = Device.Cmd(i).CmdSubCmd + cnt.ToString.PadLeft(2, "0")
                                    txDat = ConfigSend(Command)

                                    If txDat <> "" Then
                                        ' Mid from position 6 drops the first five characters of
                                        ' the reply; the next line keeps only the text before the
                                        ' last ETX.
                                        resDat = Mid(txDat, 6)
                                        resDatS = Mid(resDat, 1, InStrRev(resDat, ETX) - 1)
                                        Device.setResponse(resDatS, 0)
                                    Else
                                        errorFlag = True
                                    End If
                                Next
                                'case 00-02
                            Case "00~02"
                                ' Same as "00~05" but only indexes "00", "01" and "02".
                                For cnt = 0 To 2

                                    Command = Device.Cmd(i).CmdSubCmd + cnt.ToString.PadLeft(2, "0")
                                    txDat = ConfigSend(Command)

                                    If txDat <> "" Then
                                        resDat = Mid(txDat, 6)
                                        resDatM = Mid(resDat, 1, InStrRev(resDat, ETX) - 1)
                                        Device.setResponse(resDatM, 0)
                                    Else
                                        errorFlag = True
                                    End If
                                Next
                                'case 0-2
                            Case "0~2"
                                ' Appends a single-digit index with no padding, e.g. cnt 2 gives
                                ' CmdSubCmd & "2".
                                For cnt = 0 To 2
                                    Command = Device.Cmd(i).CmdSubCmd + cnt.ToString
                                    txDat = ConfigSend(Command)

                                    If txDat <> "" Then

                                        resDat = Mid(txDat, 6)
                                        resDatGM = Mid(resDat, 1, InStrRev(resDat, ETX) - 1)
                                        Device.setResponse(resDatGM, 0)

                                    Else
                                        errorFlag = True
                                    End If
                                Next

                                'case 0-1
                            Case "0~1"
                                ' Single-digit index 0 or 1, no padding.
                                For cnt = 0 To 1
                                    Command = Device.Cmd(i).CmdSubCmd + cnt.ToString
                                    txDat = ConfigSend(Command)
                                    If txDat <> "" Then
                                        resDat = Mid(txDat, 6)
                                        resDat10 = Mid(resDat, 1, InStrRev(resDat, ETX) - 1)
                                        Device.setResponse(resDat10, 0)
                                    Else
                                        errorFlag = True
                                    End If
                                Next
                                'case 03-05
                            Case "03~05"

                                ' Index is two-digit hex followed by a comma, e.g. cnt 4 gives
                                ' CmdSubCmd & "04,".
                                For cnt = 3 To 5

                                    Command = Device.Cmd(i).CmdSubCmd + cnt.ToString("X2") + ","

                                    txDat = ConfigSend(Command)

                                    If txDat <> "" Then

                                        resDat = Mid(txDat, 6)
                                        resDatT1 = Mid(resDat, 1, InStrRev(resDat, ETX) - 1)
                                        Device.setResponse(resDatT1, 0)

                                    Else
                                        ' A failed reply ends the loop without setting errorFlag,
                                        ' so it is not reported through FailCmdStr.
                                        Exit For
                                    End If

                                Next

                                'case 3-5 (L9だけ)
                            Case "3~5"

                                ' For each sensor index 3 to 5, the entry number counts up as
                                ' four-digit hex until the device stops answering; 65535 is only
                                ' the upper bound.
                                For cnt1 = 3 To 5

                                    For cnt2 = 0 To 65535

                                        ' Example: cnt1 4 and cnt2 26 give CmdSubCmd & "4,001A".
                                        Command = Device.Cmd(i).CmdSubCmd + cnt1.ToString + "," + cnt2.ToString("X4")

                                        txDat = ConfigSend(Command)

                                        If txDat <> "" Then

                                            resDat = Mid(txDat, 6)
                                            resDatT2 = Mid(resDat, 1, InStrRev(resDat, ETX) - 1)
                                            Device.setResponse(resDatT2, 0)

                                        Else
                                            ' Exit For leaves only the inner loop, so reading
                                            ' moves on to the next sensor index; no error is
                                            ' recorded.
                                            Exit For
                                        End If

                                    Next

                                Next

                                'case 00-7F
                            Case "00~7F"
                                For cnt = 0 To 127
                                    ' Hex gives no leading zero, so PadLeft makes two digits, e.g.
                                    ' 10 becomes "0A" and 127 becomes "7F".
                                    Command = Device.Cmd(i).CmdSubCmd + Hex(cnt).PadLeft(2, "0")
                                    txDat = ConfigSend(Command)

                                    If txDat <> "" Then

                                        resDat = Mid(txDat, 6)
                                        resDatSM = Mid(resDat, 1, InStrRev(resDat, ETX) - 1)
                                        Device.setResponse(resDatSM, 0)

                                    Else
                                        errorFlag = True
                                    End If
                                Next
                                'case ** 変数(String, Integer)
                            Case "**"
                                ' Command still holds CmdSubCmd here, and Parameter is the literal
                                ' "**", so the text sent is CmdSubCmd & "**".
                                Command += Device.Cmd(i).Parameter
                                txDat = ConfigSend(Command)

                                If txDat <> "" Then

                                    resDat = Mid(txDat, 6)
                                    resDatT3 = Mid(resDat, 1, InStrRev(resDat, ETX) - 1)
                                    Device.setResponse(resDatT3, 0)

                                Else
                                    errorFlag = True
                                End If
                            ' An unknown Parameter value sends nothing for that entry and does not
                            ' set errorFlag.
                            Case Else
                                'ｴﾗｰ
                                MessageBox.Show("Unknown parameter", "readConfig", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Select
                    Else
                        ' With no Parameter, the bare CmdSubCmd is sent once.
                        txDat = ConfigSend(Command)

                        If txDat <> "" Then

                            resDat = Mid(txDat, 6)
                            resDatString = Mid(resDat, 1, InStrRev(resDat, ETX) - 1)
                            Device.setResponse(resDatString, 0)

                        Else
                            errorFlag = True
                        End If
                    End If
                    ' The failure is recorded under the base CmdSubCmd, not under the indexed
                    ' command that failed.
                    If errorFlag = True Then FailCmdStr(Device.Cmd(i).CmdSubCmd)

                End If
            Next i
        Finally
            doNot = False
        End Try


    End Sub

    ''' <summary>
    ''' Takes the first two characters of the command and looks up message "COMMAND_" plus those
    ''' characters; e.g. "B9,R," gives "COMMAND_B9". Adds the message text to g_FailsCmd, or the two
    ''' raw characters when the lookup returns an empty string. Each entry begins with a CRLF, so
    ''' the list can follow a heading message directly.
    ''' </summary>
    Friend Sub FailCmdStr(ByVal cmdstr As String)

        Dim strCmdHead As String
        Dim strMsgID As String
        Dim strMsg As String

        strCmdHead = Mid(cmdstr, 1, 2)

        strMsgID = "COMMAND_" & strCmdHead
        strMsg = g_ClsAppMessage.GetMessage(strMsgID)

        If strMsg <> "" Then
            g_FailsCmd += vbCrLf & strMsg
        Else
            g_FailsCmd += vbCrLf & strCmdHead
        End If

    End Sub


    Friend Sub ReadStationUser(ByVal cmdSubcmd As String)

        Dim command As String
        Dim errorFlag As Boolean = False


        ' 128 requests, indexes 0 to 127, matching the progress bar range.
        tspbMain.Maximum = 127
        ' Unlike readConfig, this clears the failure list itself, because it shows the list at the
        ' end.
        g_FailsCmd = ""
        For sCount As Integer = 0 To 127
            tspbMain.Value = sCount
            'Cancel
            If g_Cancel = True Or g_Suspend = True Then Exit For

            'コマンド要求
            command = cmdSubcmd + Hex(sCount).PadLeft(2, "0")

            'データ送信
            Dim sDat As String = ConfigSend(command)
            Dim rDat As String
            'リード成功時
            If sDat <> "" Then
                ' Drops the five-character header, then keeps the text before the last ETX, as in
                ' readConfig.
                rDat = Mid(sDat, 6)
                rDat = Mid(rDat, 1, InStrRev(rDat, ETX) - 1)
                Device.setResponse(rDat, 0)
            Else
                ' Any failed index marks the whole run; the remaining indexes are still tried.
                errorFlag = True
            End If
        Next

        'アクセス失敗
        If errorFlag = True Then

            ' cmdSubcmd is added to g_FailsCmd once, however many indexes failed.
            FailCmdStr(cmdSubcmd)

            ' Message String25 is shown followed by the CRLF-separated failure list built by
            ' FailCmdStr.
            MessageBox.Show(g_ClsAppMessage.GetMessage("String25") + g_FailsCmd, "ReadStationUser", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End If

    End Sub

    ''' <summary>
    ''' Sends one write per index 0 to 127, using text built by Device.setSendData. The reply is
    ''' passed back to Device.setResponse. Failures go to g_FailsCmd, which is neither cleared nor
    ''' shown here; the caller handles both.
    ''' </summary>
    Friend Sub WriteStationUser(ByVal cmdSubcmd As String)

        Dim SendData As String
        Dim reply As String
        Dim errorFlag As Boolean = False

        tspbMain.Maximum = 127

        For sCount As Integer = 0 To 127
            tspbMain.Value = sCount
            'Cancel
            If g_Cancel = True Or g_Suspend = True Then Exit For

            'Write　ステーション
            SendData = Device.setSendData(cmdSubcmd, sCount)
            ' An empty string from setSendData means nothing is sent for that index, and it does
            ' not count as a failure.
            If SendData <> "" Then
                reply = ConfigSend(SendData)
                If reply <> "" Then
                    Dim rDat As String
                    rDat = Mid(reply, 6)
                    rDat = Mid(rDat, 1, InStrRev(rDat, ETX) - 1)
                    Device.setResponse(rDat, 0)
                Else
                    errorFlag = True
                End If
            End If
        Next

        If errorFlag = True Then
            FailCmdStr(cmdSubcmd)
        End If
    End Sub

    ''' <summary>
    ''' Sends one command through reSend and blocks until the reply flag resp is set or tmrTimer.Tag
    ''' becomes 0. Returns the full raw reply text, or an empty string on timeout, NAK or resFail.
    ''' Callers treat an empty string as failure and strip the header and ETX themselves.
    ''' </summary>
    Friend Function ConfigSend(ByVal SendCmd As String) As String
        nudTimeout.Value = 3
        'コマンド要求
        txtCommand.Text = SendCmd
        ' Clears the receive position and sets a single send of type 1, so reSend does not repeat
        ' the command.
        RecvBuf_r = 0
        sendType = 1
        RepeatCnt = 1
        reSend()

        ''レスポンス待ち
        Do Until resp = True
            ' Lets the form handle its events while waiting; without this, resp is never set.
            Application.DoEvents()  'これを入れないと、Resp=True とならない

            Thread.Sleep(10)
            ' Tag 0 is treated as the end of the wait; the check after the loop turns that into a
            ' failure.
            If tmrTimer.Tag = 0 Then Exit Do
        Loop
        ' Checked again after the loop, so Tag 0 returns failure even if resp became True at the
        ' same moment.
        If tmrTimer.Tag = 0 Then
            Return ""
        End If

        'コマンド一致判断　応答もあるが
        'This process is for Station and Sensor, not for CF command
        If Mid(RecStr, 6, 6) = Mid(SendCmd, 1, 5) & NAK Then
            Return ""
        End If
        If resFail = True Then Return ""
        Return RecStr

    End Function

    ''' <summary>
    ''' Returns True only when every check passes. Each failed check shows one message and returns
    ''' False. The checks run in order: the HN response is not blank, the serial number box is not
    ''' blank, channels 0 to 5 sum to more than zero, every channel control reports valid1st2nd, and
    ''' no cell in column 1 of dgvStation or dgvUser is red.
    ''' </summary>
    Private Function WriteCheck() As Boolean

        Dim cnt As Integer
        Dim chCnt As Integer
        Dim rRet As Boolean = False

        chCnt = 0
        Dim HN As cls9000.ResponseString = Device.cmdHN
        If Trim(HN.R) = "" Then
            MessageBox.Show(g_ClsAppMessage.GetMessage("String56"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)

        ElseIf Trim(g_ConfigForm.txtSerialNo.Text) = "" Then
            MessageBox.Show(g_ClsAppMessage.GetMessage("String45"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else

            ' Sums the six channel values of the GM response; a sum of 0 is treated as no channel
            ' set.
            For cnt = 0 To 5
                chCnt += Device.cmdGM.R.Ch(cnt)
            Next
            If chCnt = 0 Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String47"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf g_ConfigForm.ChControl1.valid1st2nd = False OrElse _
                g_ConfigForm.ChControl2.valid1st2nd = False OrElse _
                g_ConfigForm.ChControl3.valid1st2nd = False OrElse _
                g_ConfigForm.ChControl4.valid1st2nd = False OrElse _
                g_ConfigForm.ChControl5.valid1st2nd = False OrElse _
                g_ConfigForm.ChControl6.valid1st2nd = False Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String49"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                For cnt = 0 To g_ConfigForm.dgvStation.Rows.Count - 1
                    If g_ConfigForm.dgvStation(1, cnt).Style.BackColor = Drawing.Color.Red Then
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String34"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Exit Function returns False, because WriteCheck has not been assigned
                        ' yet.
                        Exit Function
                    End If
                Next
                For cnt = 0 To g_ConfigForm.dgvUser.Rows.Count - 1
                    If g_ConfigForm.dgvUser(1, cnt).Style.BackColor = Drawing.Color.Red Then
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String34"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Function
                    End If
                Next
                ' Only reached after both grids have been scanned without finding a red cell.
                WriteCheck = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Validates the form, asks for a .seq file name, copies the form into Device, and writes one
    ''' command per line, each ending in "," and CRLF. The order is GJ, IG 0 to 2, B9 0 to 5, S4 0
    ''' to 5, the L9 lists of sensors 3 to 5, and then the Device.WriteCmd entries.
    ''' </summary>
    Private Sub btnWriteFileAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteFileAll.Click

        Dim FileCmd As String
        Dim cnt As Integer
        Dim cnt1 As Integer
        Dim cnt0 As Integer

        'Check Required item
        If WriteCheck() = False Then Exit Sub

        'ファイル保存処理
        sfdFile.AddExtension = True
        sfdFile.OverwritePrompt = True
        sfdFile.CheckPathExists = True
        ' The file name is cleared before the dialog opens, so an empty name afterwards means the
        ' user cancelled; the dialog result itself is not checked.
        sfdFile.FileName = ""
        sfdFile.FilterIndex = 1
        sfdFile.DefaultExt = ".seq"
        sfdFile.Filter = "Config data|*.seq"

        sfdFile.ShowDialog()

        'キャンセル
        If sfdFile.FileName = "" Then Exit Sub

        Dim wR As System.IO.StreamWriter = Nothing
        Try

            Dim writeFile As String
            Dim ret As String
            Dim sens As cls9000.ResponseL9

            writeFile = sfdFile.FileName
            Dim rowSt As Integer = 1
            'コンフィグフォームのデータを機器クラスに書き込む
            g_ConfigForm.Disp2Buff()

            wR = Nothing

            'ファイルオープン
            wR = New System.IO.StreamWriter(writeFile, False, Encoding.ASCII)

            FileCmd = ""
            ret = ""

            ''カーソルをビジー状態に変更する
            Application.UseWaitCursor = True
            'GJ
            ret = Device.setDummyData("GJ,R,", -1, -1)
            If ret <> "" Then
                wR.Write(ret & "," & vbCrLf)
            End If

            'IG
            'IG,R,1 (TF)
            'IG,R,0 (TR)
            'IG,R,2 (TAC)
            For cnt = 0 To 2
                ret = Device.setDummyData("IG,R,", cnt, -1)
                If ret <> "" Then
                    wR.Write(ret & "," & vbCrLf)
                End If
            Next

            '変数　B9,R,0～5, S4,R,0～5
            For cnt = 0 To 5
                ret = Device.setDummyData("B9,R,", cnt, -1)
                If ret <> "" Then
                    wR.Write(ret & "," & vbCrLf)
                End If
            Next
            For cnt = 0 To 5
                ret = Device.setDummyData("S4,R,", cnt, -1)
                If ret <> "" Then
                    wR.Write(ret & "," & vbCrLf)
                End If
            Next

            'L9,R,MN+00,0～5
            For cnt0 = 3 To 5
                ' The number of L9 lines per sensor follows the length of that sensor's R.List,
                ' which was filled by readConfig.
                sens = Device.cmdL9(cnt0)

                For cnt = 0 To sens.R.List.Length - 1
                    ret = Device.setDummyData("L9,R,", cnt0, cnt)
                    If ret <> "" Then
                        wR.Write(ret & "," & vbCrLf)
                    End If
                Next
            Next

            For cnt = 0 To Device.WriteCmd.Length - 1

                FileCmd = Device.WriteCmd(cnt).CmdSubCmd
                ' Entries with no command, or with Parameter "NOFILE", are left out of the file.
                If FileCmd = "" OrElse Device.WriteCmd(cnt).Parameter = "NOFILE" Then Continue For

                If Device.WriteCmd(cnt).Parameter <> "" Then
                    ' Index ranges mirror readConfig, but the index goes into setSendData instead
                    ' of being appended to the command; "3~5" is not listed here, so it falls to
                    ' Case Else.
                    Select Case Device.WriteCmd(cnt).Parameter
                        Case "00~05"
                            For cnt1 = 0 To 5
                                ret = Device.setSendData(FileCmd, cnt1)
                                If ret <> "" Then
                                    wR.Write(ret & "," & vbCrLf)
                                End If
                            Next
                        Case "03~05"

                            For cnt1 = 3 To 5

                                ret = Device.setSendData(FileCmd, cnt1)
                                If ret <> "" Then
                                    wR.Write(ret & "," & vbCrLf)
                                End If

                            Next
                        Case "0~1"
                            For cnt1 = 0 To 1

                                ret = Device.setSendData(FileCmd, cnt1)
                                If ret <> "" Then
                                    wR.Write(ret & "," & vbCrLf)
                                End If

                            Next
                        Case "0~2"
                            For cnt1 = 0 To 2
                                ret = Device.setSendData(FileCmd, cnt1)
                                If ret <> "" Then
                                    wR.Write(ret & "," & vbCrLf)
                                End If
                            Next
                        Case "00~7F"
                            For cnt1 = 0 To 127
                                ret = Device.setSendData(FileCmd, cnt1)
                                If ret <> "" Then
                                    wR.Write(ret & "," & vbCrLf)
                                End If
                            Next
                        Case "**"

                            ret = Device.setSendData(FileCmd, -1)
                            If ret <> "" Then
                                wR.Write(ret & "," & vbCrLf)
                            End If

                        ' The unknown parameter is reported, and the loop then carries on with the
                        ' next entry.
                        Case Else
                            'ｴﾗｰ
                            MessageBox.Show("Unknown parameter", "WriteFileAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Select
                Else

                    ret = Device.setSendData(FileCmd, -1)
                    If ret <> "" Then
                        wR.Write(ret & "," & vbCrLf)
                    End If

                End If
            Next

            'ファイルクローズ
            wR.Close()
            ' Success message String4 is only reached after every line has been written without an
            ' exception.
            MessageBox.Show(g_ClsAppMessage.GetMessage("String4"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)


        Catch ex As Exception
            ' The exception is logged with its stack trace before the generic save-failed message
            ' is shown.
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            'failed to save file
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "WriteFileAll", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' Closes the writer here too, so the file is released even when an exception skipped
            ' the Close above.
            If wR IsNot Nothing Then wR.Close()
            'カーソルを元に戻す
            Application.UseWaitCursor = False
            ' Resets the cursor as well as clearing UseWaitCursor, so the busy cursor goes away
            ' without the mouse having to move.
            Cursor.Current = Cursors.Default
        End Try


    End Sub


End Class
