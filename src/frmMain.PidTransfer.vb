' Writes the PID gas list from the PID form to the connected device, then reads it back to check
' it. uploadPID drives the sequence: it erases the device list and copies the grid into the Device
' buffers. It then calls LIW, LNW, LRW and LSW in that order, commits with DW, and reads back
' through G1R, LNR and LIR before comparing two CSV snapshots. The write routines share the form's
' txtCommand, btnSend_Click, resp, RecStr and tmrTimer.Tag state, so each must get its reply
' before the next command goes out. The write routines return True on success, while G1R, LNR and
' LIR return True on failure.
Imports System.Management
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only if every write, the DW commit, all read-backs and the CSV comparison
    ''' succeed; on success the uploaded list is also encrypted into the PIDlist file for the
    ''' current eV and re-imported.
    ''' </summary>
    Public Function uploadPID() As Boolean
        Dim bRet As Boolean = False
        ' These placeholders exist only to be passed through the write routines to btnSend_Click.
        Dim sender As New Object
        Dim e As New EventArgs
        ' When the PID form reports errors, the user must confirm with OK; every grid row carrying
        ' the warning icon then has its Upload cell cleared, and DispItemCnt refreshes the count.
        If g_PIDForm.errCnt > 0 Then
            If MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_017"), "PID", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                Return bRet
            End If
            For Each gridRow As Object In g_PIDForm.gridGasTable.Rows
                ' Is compares object references, so only cells holding the frmPID.WarningIcon
                ' instance itself match.
                If gridRow.Cells(ColNumber.Icon).Value Is frmPID.WarningIcon Then
                    gridRow.Cells(ColNumber.Upload).Value = False
                End If
            Next
            g_PIDForm.DispItemCnt()
        End If
        If nUserLevel = UserLevel.Seizo Then SetSerialLog("PID Write start", " b ")
        ' The erase runs before the wait cursor is set, so a failure here returns without touching
        ' the cursor.
        bRet = erasePID()
        If bRet = False Then
            Return bRet
        End If
        Application.UseWaitCursor = True
        ' The Finally block resets the cursor on every exit from this Try, including the early
        ' Returns inside it.
        Try
            g_PIDForm.Disp2Buf()
            bRet = LIW(sender, e)
            If bRet = False Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "uploadPID", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return bRet
            End If
            ' A cancel or suspend skips the remaining steps and goes to Finally; the function then
            ' returns whatever bRet holds, which here is the True from the step just completed.
            If g_Cancel Or g_Suspend Then Exit Try
            bRet = LNW(sender, e)
            If bRet = False Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "uploadPID", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return bRet
            End If
            If g_Cancel Or g_Suspend Then Exit Try
            bRet = LRW()
            If bRet = False Then
                Return bRet
            End If
            bRet = LSW(sender, e)
            If bRet = False Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "uploadPID", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return bRet
            End If
            If g_Cancel Or g_Suspend Then Exit Try

            Dim Buf As String
            Dim Res As String
            Dim uploadPath As String
            ' Mid(Buf, 6) drops the first five characters of the reply, so the ACK tested next is
            ' the eleventh character of Buf; an empty reply, a missing ACK or a failed DW,C,
            ' confirm each fail the upload.
            Buf = ConfigSend("DW,W,")
            If Buf <> "" Then
                Res = Mid(Buf, 6)
                If Mid(Res, 6, 1) <> ACK Then
                    bRet = False
                    Return bRet
                End If
                If cmdConfirm("DW,C,", 0) = False Then
                    bRet = False
                    Return bRet
                End If
                System.Threading.Thread.Sleep(1000)
            Else
                bRet = False
                Return bRet
            End If

            If nUserLevel = UserLevel.Seizo Then SetSerialLog("verify", " b ")
            uploadPath = g_ApplicationStartupPath & "\log\upl.csv"
            ' The upload snapshot is written before the read-back replaces the buffers; the last
            ' argument is False here and True for the download snapshot, and the two files are
            ' compared afterwards.
            g_PIDForm.SaveCsvFile(uploadPath, g_PIDForm.g_SelectedPID, g_PIDForm.g_ListVersion, False)

            ' G1R, LNR and LIR return True on failure, so downFailed stays False only while every
            ' read has succeeded. Each read runs only if the earlier ones succeeded, and the
            ' compare below runs only when all three succeeded; a failed read fails the upload.
            Dim downFailed As Boolean
            downFailed = False
            If downFailed = False Then downFailed = G1R()
            If g_Cancel Or g_Suspend Then Exit Try
            If downFailed = False Then downFailed = LNR()
            If g_Cancel Or g_Suspend Then Exit Try
            If downFailed = False Then downFailed = LIR()
            If g_Cancel Or g_Suspend Then Exit Try

            If downFailed = False Then
                doNot = True
                g_PIDForm.Buff2Disp()
                doNot = False

                '照合
                Dim downPath As String
                downPath = g_ApplicationStartupPath & "\log\dnl.csv"
                g_PIDForm.SaveCsvFile(downPath, g_PIDForm.g_SelectedPID, g_PIDForm.g_ListVersion, True)
                ' A mismatch only marks the result as failed; the list is still saved and
                ' re-imported below.
                If (CompareData(uploadPath, downPath) = False) Then
                    bRet = False
                End If
                Dim y As Integer
                ' SelectF is copied to SelectB before ImportPID and restored afterwards, so the
                ' three port selections made before the import survive it and also refresh
                ' g_PortSelectedPID.
                For y = 0 To 2
                    g_PIDForm.SelectB(y) = g_PIDForm.SelectF(y)
                Next

                'データをPIDLIST.xxLに退避
                Dim listPath As String
                listPath = ""
                ' The eV string picks the file extension; any other value leaves listPath empty.
                Select Case g_PIDForm.g_eV
                    Case "10.6 eV"
                        listPath = g_ApplicationStartupPath & "\PIDlist.pgl"
                    Case "10.0 eV"
                        listPath = g_ApplicationStartupPath & "\PIDlist.pxl"
                    Case "11.7 eV"
                        listPath = g_ApplicationStartupPath & "\PIDlist.pul"
                End Select
                Dim bEnc As Boolean
                bEnc = g_PIDForm.EncryptFile(uploadPath, listPath, cryptPassword)
                ' ImportPID runs only when EncryptFile reports success.
                If bEnc = True Then g_PIDForm.ImportPID(listPath, Windows.Forms.DialogResult.No)
                ' Unless g_dev is set, both temporary CSV files are deleted whether or not
                ' encryption succeeded.
                If g_dev = False Then
                    Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(uploadPath)
                    Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(downPath)
                End If

                For y = 0 To 2
                    g_PIDForm.SelectF(y) = g_PIDForm.SelectB(y)
                    g_PIDForm.g_PortSelectedPID(y) = g_PIDForm.SelectB(y).rno
                Next
            Else
                bRet = False
            End If
            If nUserLevel = UserLevel.Seizo Then SetSerialLog("PID Write end", " b ")

        Catch ex As Exception
            ' Any exception in the sequence is logged with its stack trace and turns the result
            ' into False.
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message + vbCrLf + ex.StackTrace)
            bRet = False
        Finally
            Application.UseWaitCursor = False
            Cursor.Current = Cursors.Default
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' For each of the three ports, sends LS,W, with the list number and entry number, then repeats
    ''' LS,C, until the device ACKs it; returns False on a timeout or NAK.
    ''' </summary>
    Function LSW(ByVal sender As System.Object, ByVal e As System.EventArgs) As Boolean
        Dim Command As String
        Dim bRet As Boolean = True
        Dim j As Integer
        For j = 0 To 2
            Dim res As cls9000.ResponseLS
            res = Device.cmdLS(j)
            ' A ListNo of &HFF marks a port with no data, so nothing is sent for it.
            If res.R.ListNo = &HFF Then
                'データなし
                Continue For
            End If
            ' Port 1 with ListNo 5 and ListInNo 300 gives "LS,W,01,05,012C".
            Command = "LS,W," & j.ToString("X2") & "," & Device.cmdLS(j).R.ListNo.ToString("X2") & "," & Device.cmdLS(j).R.ListInNo.ToString("X4")
            Me.txtCommand.Text = Command

            ' The receive buffer read and write indexes are reset so RecStr holds only this
            ' command's reply.
            RecvBuf_r = 0
            RecvBuf_p = 0
            Me.nudTimeout.Value = 3
            Me.btnSend_Click(sender, e)
            ' The loop waits until resp is set or tmrTimer.Tag drops to 0 (the 3-second timeout);
            ' DoEvents keeps the form's events, including reception, running during the 10 ms
            ' polls.
            While True
                If resp Then
                    Exit While
                End If
                System.Windows.Forms.Application.DoEvents()
                System.Threading.Thread.Sleep(10)
                If Me.tmrTimer.Tag = 0 Then
                    Exit While
                End If
            End While

            If Me.tmrTimer.Tag = 0 Then
                bRet = False
                Return bRet
            End If

            ' Characters 6 to 11 of RecStr hold the echoed command and the status byte; any reply
            ' other than NAK counts as accepted.
            If Mid(RecStr, 6, 6) = "LS,W," + NAK Then
                bRet = False
                Return bRet

            Else
                System.Threading.Thread.Sleep(1000)

                Me.txtCommand.Text = "LS,C,"
                RecvBuf_r = 0
                RecvBuf_p = 0

                ' LS,C, is resent until the device answers ACK; replies that are neither ACK nor
                ' NAK just trigger another send, so only NAK or a timer timeout end the loop with
                ' failure.
                Do
                    Me.nudTimeout.Value = 3
                    Me.btnSend_Click(sender, e)
                    While True
                        If resp Then
                            Exit While
                        End If
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(10)
                        If Me.tmrTimer.Tag = 0 Then
                            Exit While
                        End If
                    End While
                    If Me.tmrTimer.Tag = 0 Then
                        bRet = False
                        Return bRet
                    End If
                    If Mid(RecStr, 6, 6) = "LS,C," + NAK Then
                        bRet = False
                        Return bRet
                    End If
                    If Mid(RecStr, 6, 6) = "LS,C," + ACK Then Exit Do
                Loop
            End If
        Next

        Return bRet
    End Function

    ''' <summary>
    ''' Sends the list header for Device.eV_idx as one LN,W, command, then polls LN,C, until ACK;
    ''' timeouts and NAKs show a message and return False.
    ''' </summary>
    Function LNW(ByVal sender As System.Object, ByVal e As System.EventArgs) As Boolean
        Dim Command As String
        Dim bRet As Boolean = True

        ' Version, GroupData and UserListData are inserted as stored, while the counts are
        ' hex-formatted; for example, a GroupCnt of 10 becomes "0A" and a ListCnt of 300 becomes
        ' "012C".
        Command = "LN,W," & Device.eV_idx.ToString("X2") & "," & Device.cmdLN(Device.eV_idx).R.Version & "," & Device.cmdLN(Device.eV_idx).R.GroupCnt.ToString("X2") & "," & Device.cmdLN(Device.eV_idx).R.GroupData & "," & Device.cmdLN(Device.eV_idx).R.UserListData & "," & Device.cmdLN(Device.eV_idx).R.UserListCnt.ToString("X2") & "," & Device.cmdLN(Device.eV_idx).R.DefaultGasNo.ToString("X4") & "," & Device.cmdLN(Device.eV_idx).R.ListCnt.ToString("X4")
        Me.txtCommand.Text = Command

        RecvBuf_r = 0
        RecvBuf_p = 0
        Me.nudTimeout.Value = 3
        Me.btnSend_Click(sender, e)
        While True
            If resp Then
                Exit While
            End If
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(10)
            If Me.tmrTimer.Tag = 0 Then
                Exit While
            End If
        End While

        If Me.tmrTimer.Tag = 0 Then
            MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), "LNW", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bRet = False
            Return bRet
        End If

        If Mid(RecStr, 6, 6) = "LN,W," + NAK Then
            MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "LNW", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bRet = False
            Return bRet
        End If

        ' As in LSW, there is a one-second pause between the write and the first confirm.
        System.Threading.Thread.Sleep(1000)

        Me.txtCommand.Text = "LN,C,"
        RecvBuf_r = 0
        RecvBuf_p = 0
        Do
            Me.nudTimeout.Value = 3
            Me.btnSend_Click(sender, e)
            While True
                If resp Then
                    Exit While
                End If
                System.Windows.Forms.Application.DoEvents()
                System.Threading.Thread.Sleep(10)
                If Me.tmrTimer.Tag = 0 Then
                    Exit While
                End If
            End While

            If Me.tmrTimer.Tag = 0 Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), "LNW", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bRet = False
                Return bRet
            End If

            If Mid(RecStr, 6, 6) = "LN,C," + NAK Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "LNW", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bRet = False
                Return bRet
            End If

            If Mid(RecStr, 6, 6) = "LN,C," + ACK Then Exit Do
        Loop

        Return bRet
    End Function

    ''' <summary>
    ''' Reads G1 data for each port whose channel 3 + j is nonzero and whose sensor type is PIF,
    ''' storing each reply through Device.setResponse; returns True and reports G1 after the first
    ''' empty reply.
    ''' </summary>
    Public Function G1R() As Boolean
        Dim bRet As Boolean = False
        Dim j As Integer
        For j = 0 To 2
            ' Ports 0 to 2 map to channel indexes 3 to 5 in both cmdGM and cmdGJ.
            If Device.cmdGM.R.Ch(3 + j) = 0 Then Continue For
            If Device.cmdGJ.R.Ch(3 + j).SensorType <> cls9000.SensorType.PIF Then Continue For

            Dim Rcv As String
            Rcv = ConfigSend("G1,R," & j.ToString("X2"))
            Dim Res As String
            If Rcv <> "" Then
                Res = Mid(Rcv, 6)
                ' The text between the five-character prefix and the last ETX is kept; if there is
                ' no ETX, InStrRev gives 0 and Mid raises ArgumentException, which G1R does not
                ' catch, so it reaches uploadPID's Catch.
                Res = Mid(Res, 1, InStrRev(Res, ETX) - 1)
                Device.setResponse(Res, 0)
            Else
                bRet = True
                Exit For
            End If
        Next
        If bRet = True Then FailCmdStr("G1")
        Return bRet
    End Function

    ''' <summary>
    ''' Reads the list header with LN,R, for Device.eV_idx, confirms with LN,C,, fetches it with
    ''' LN,G, and passes both replies to Device.setResponse; any empty reply, failed confirm or
    ''' exception returns True.
    ''' </summary>
    Public Function LNR() As Boolean
        Dim bRet As Boolean = False

        Try
            Dim Rcv As String
            Dim Res As String
            Dim ResAry As Array
            Rcv = ConfigSend("LN,R," & Device.eV_idx.ToString("X2") & ",")
            If Rcv <> "" Then
                Res = Mid(Rcv, 6)
                Res = Mid(Res, 1, InStrRev(Res, ETX) - 1)
                Device.setResponse(Res, 0)
            Else
                bRet = True
                Return bRet
            End If
            ' CmdConfirm2 returning False counts as a read failure.
            If CmdConfirm2("LN,C,", 0) = False Then
                bRet = True
                Return bRet
            End If

            Rcv = ConfigSend("LN,G,")
            If Rcv <> "" Then
                Res = Mid(Rcv, 6)
                Res = Mid(Res, 1, InStrRev(Res, ETX) - 1)
                ResAry = Split(Res, ",")
                Device.setResponse(Res, 0)
            Else
                bRet = True
                Return bRet
            End If

        Catch ex As Exception
            bRet = True
        Finally
            ' FailCmdStr("LN") runs for every failure path, including exceptions.
            If bRet = True Then FailCmdStr("LN")
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Reads each list entry 0 to ListCnt - 1 with LI,R,, LI,C, and LI,G,, updating the progress
    ''' bar; returns True on the first failure and reports LI.
    ''' </summary>
    Public Function LIR() As Boolean
        Dim bRet As Boolean = False

        ' For a ListCnt of 0, the range collapses to Minimum and the loop body never runs, so
        ' nothing is read and the result is success.
        If (Device.cmdLN(Device.eV_idx).R.ListCnt - 1) >= 0 Then
            tspbMain.Maximum = Device.cmdLN(Device.eV_idx).R.ListCnt - 1
        Else
            tspbMain.Maximum = tspbMain.Minimum
        End If

        Try
            Dim i As Integer
            For i = 0 To Device.cmdLN(Device.eV_idx).R.ListCnt - 1
                tspbMain.Value = i
                ' A cancel leaves the loop with bRet still False; uploadPID notices the flags
                ' right after LIR returns.
                If g_Cancel Or g_Suspend Then Exit For
                Dim Rcv As String
                Dim Res As String
                Rcv = ConfigSend("LI,R," & Device.eV_idx.ToString("X2") & "," & i.ToString("X4"))
                If Rcv <> "" Then
                    Res = Mid(Rcv, 6)
                    Res = Mid(Res, 1, InStrRev(Res, ETX) - 1)
                    Device.setResponse(Res, 0)
                Else
                    ' When a single-entry list gives no reply, the header for this eV is replaced
                    ' by an empty one with ListCnt 0.
                    If Device.cmdLN(Device.eV_idx).R.ListCnt = 1 Then
                        Dim emptyHeader As New cls9000.ResponseLN
                        emptyHeader.R.ListCnt = 0
                        Device.cmdLN(Device.eV_idx) = emptyHeader
                    End If
                    bRet = True
                    Exit For
                End If
                If CmdConfirm2("LI,C,", 0) = False Then
                    bRet = True
                    Exit For
                End If

                Rcv = ConfigSend("LI,G,")
                If Rcv <> "" Then
                    Res = Mid(Rcv, 6)
                    Res = Mid(Res, 1, InStrRev(Res, ETX) - 1)
                    ' Characters 6 to 9 of the reply are read as hex; "03E7" (999) is accepted,
                    ' while "03E8" (1000) fails the read before setResponse.
                    If CInt("&H" & Mid(Res, 6, 4)) > (999) Then
                        bRet = True
                        Exit For
                    End If
                    Device.setResponse(Res, 0)
                Else
                    bRet = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            bRet = True
        Finally
            If bRet = True Then FailCmdStr("LI")
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Writes every entry of Device.cmdLI(eV_idx).R.Ary with LI,W,, polling LI,C, after each until
    ''' ACK; returns False on a timeout, NAK, cancel during confirmation or confirm time limit.
    ''' </summary>
    Function LIW(ByVal sender As System.Object, ByVal e As System.EventArgs) As Boolean
        Dim bRet As Boolean = True

        ' The progress bar range matches the entry indexes 0 to Ary.Length - 1.
        tspbMain.Maximum = Device.cmdLI(Device.eV_idx).R.Ary.Length - 1
        Dim j As Integer
        For j = 0 To Device.cmdLI(Device.eV_idx).R.Ary.Length - 1
            tspbMain.Value = j
            If g_Cancel Or g_Suspend Then Exit For
            ' For example, eV_idx 1 and entry 10 give "LI,W,01,000A," followed by the stored entry
            ' text.
            txtCommand.Text = "LI,W," & Device.eV_idx.ToString("X2") & "," & j.ToString("X4") & "," & Device.cmdLI(Device.eV_idx).R.Ary(j)

            Me.nudTimeout.Value = 3
            Me.btnSend_Click(sender, e)
            While True
                If resp Then
                    Exit While
                End If
                System.Windows.Forms.Application.DoEvents()
                System.Threading.Thread.Sleep(10)
                If Me.tmrTimer.Tag = 0 Then
                    Exit While
                End If
            End While

            If Me.tmrTimer.Tag = 0 Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), "LIW", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bRet = False
                Return bRet
            End If

            If Mid(RecStr, 6, 6) = "LI,W," + NAK Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "LNW", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bRet = False
                Return bRet
            Else
                Me.txtCommand.Text = "LI,C,"
                RecvBuf_r = 0
                RecvBuf_p = 0
                ' The confirm time limit restarts for each entry.
                Dim StartTime As DateTime
                StartTime = Now
                Do
                    Me.nudTimeout.Value = 3
                    Me.btnSend_Click(sender, e)
                    While True
                        If resp Then
                            Exit While
                        End If
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(10)
                        If Me.tmrTimer.Tag = 0 Then
                            Exit While
                        End If
                    End While

                    If Me.tmrTimer.Tag = 0 Then
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), "LIW", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        bRet = False
                        Return bRet
                    End If

                    If Mid(RecStr, 6, 6) = "LI,C," + NAK Then
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), "LNW", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        bRet = False
                        Return bRet
                    End If

                    If Mid(RecStr, 6, 6) = "LI,C," + ACK Then Exit Do
                    If g_Cancel Or g_Suspend Then
                        bRet = False
                        Return bRet
                    End If
                    Dim SpanTime As TimeSpan
                    SpanTime = Now.Subtract(StartTime)
                    ' Only the Seconds part of the elapsed time is compared, so the loop gives up
                    ' at, for example, 16 seconds after the first LI,C, send.
                    If SpanTime.Seconds > 15 Then
                        bRet = False
                        Return bRet
                    End If
                Loop
            End If
        Next

        Return bRet
    End Function

End Class
