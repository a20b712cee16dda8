' Sends device commands through the form's serial send path and waits for replies by polling
' shared state. Each exchange puts text in txtCommand, resets RecvBuf_r/RecvBuf_p, calls
' btnSend_Click, then loops on resp and tmrTimer.Tag, where Tag 0 means timeout, and reads the
' reply from RecStr. XYW and XCW send a write and check its ACK echo, then run a confirm step
' through cmdConfirm. EFR and EPR send one read per block index; EPR seeks the form-level
' EPBinaryWriter to that block's file offset before each request. btnReadAll_Click polls D5R until
' it returns 0, then has g_ConfigForm display and optionally record the buffer. Every routine
' disables buttons and pauses auto mode first and restores both in Finally, so early returns also
' restore the UI.
Option Explicit On

Imports System.IO.Ports

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region

#Region "Private Variables"

#End Region

#Region "Controls"
#End Region

#Region "GCommand"
#End Region

#Region "Factory Settings"
#End Region

#Region "XYW"
    ''' <summary>
    ''' Returns True only when the "XY,W," reply carries the ACK echo and cmdConfirm("XY,C,")
    ''' succeeds. Every failure shows a message, except some confirm codes, and returns False.
    ''' </summary>
    Public Function XYW() As Boolean
        Const FUNCTION_NAME As String = "XYW"
        Dim bRet As Boolean = False
        Dim confirmCode As Integer

        Application.UseWaitCursor = True
        enableButton(False)
        PauseAuto(True)
        ' The timeout spin box is set to 3 before sending here, while EFR sets 5 and EPR sets 3.
        nudTimeout.Value = 3
        confirmCode = 0

        Try
            txtCommand.Text = "XY,W,"

            ' Both receive counters are zeroed before every send in this file, except EPR, which
            ' starts RecvBuf_r at 531.
            RecvBuf_r = 0
            RecvBuf_p = 0
            btnSend_Click(New Object, New System.EventArgs())
            ' Exits when resp turns True or tmrTimer.Tag reaches 0. DoEvents lets pending handlers
            ' run while waiting, and Sleep(10) keeps the loop from spinning.
            Do
                If resp Then Exit Do
                Application.DoEvents()
                Threading.Thread.Sleep(10)
                If tmrTimer.Tag = 0 Then Exit Do
            Loop

            ' This is tested even after the loop left because resp was set, so a reply that
            ' arrives just as Tag reaches 0 still counts as a timeout.
            If tmrTimer.Tag = 0 Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), FUNCTION_NAME, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
                Return bRet
            End If

            ' Mid is 1-based and returns at most six characters from position 6. The
            ' five-character echo must sit at positions 6 to 10, so this can match only when ACK
            ' is a single character. The first five characters of RecStr are not compared.
            If Mid(RecStr, 6, 6) <> "XY,W," & ACK Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), FUNCTION_NAME, MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
                Return bRet
            End If

            ' The branches below read confirmCode only after a failed confirm.
            confirmCode = 0
            If Not cmdConfirm("XY,C,", confirmCode) Then
                ' g_Suspend is tested before g_Cancel, so the suspend message wins when both are
                ' set. confirmCode -1 and -2 show no message here.
                If g_Suspend Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String50"), FUNCTION_NAME, MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
                ElseIf g_Cancel Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String12"), "Configuration", MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
                ElseIf confirmCode = -1 Or confirmCode = -2 Then
                ElseIf confirmCode = -3 Then
                    ' A failing code other than -1, -2 or -3, with neither flag set, returns False
                    ' silently.
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String55"), FUNCTION_NAME, MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)
                End If

                Return bRet
            End If

            ' The success message uses the title "Configuration" rather than FUNCTION_NAME, as the
            ' cancel message does.
            MessageBox.Show(g_ClsAppMessage.GetMessage("String4"), "Configuration", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
            bRet = True
            Return bRet
        Catch ex As Exception
            ' After Catch the function ends with no Return, so it yields the default False.
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & _
            ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), FUNCTION_NAME, MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
        Finally
            Application.UseWaitCursor = False
            Cursor.Current = Cursors.Default
            enableButton(True)
            PauseAuto(False)
        End Try
    End Function
#End Region

#Region "XCW"
    ''' <summary>
    ''' Same sequence as XYW, using "XC,W," for the write and "XC,C," for the confirm.
    ''' </summary>
    Public Function XCW() As Boolean
        Const FUNCTION_NAME As String = "XCW"
        Dim bRet As Boolean = False
        Dim confirmCode As Integer

        Application.UseWaitCursor = True
        enableButton(False)
        PauseAuto(True)
        nudTimeout.Value = 3
        confirmCode = 0

        Try
            txtCommand.Text = "XC,W,"

            RecvBuf_r = 0
            RecvBuf_p = 0
            btnSend_Click(New Object, New System.EventArgs())
            Do
                If resp Then Exit Do
                Application.DoEvents()
                Threading.Thread.Sleep(10)
                If tmrTimer.Tag = 0 Then Exit Do
            Loop

            If tmrTimer.Tag = 0 Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), FUNCTION_NAME, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
                Return bRet
            End If

            If Mid(RecStr, 6, 6) <> "XC,W," & ACK Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), FUNCTION_NAME, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
                Return bRet
            End If

            confirmCode = 0
            If Not cmdConfirm("XC,C,", confirmCode) Then
                If g_Suspend Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String50"), FUNCTION_NAME, MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
                ElseIf g_Cancel Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String12"), "Configuration", MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
                ElseIf confirmCode = -1 Or confirmCode = -2 Then
                ElseIf confirmCode = -3 Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String55"), FUNCTION_NAME, MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
                End If

                Return bRet
            End If

            MessageBox.Show(g_ClsAppMessage.GetMessage("String4"), "Configuration", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
            bRet = True
            Return bRet
        Catch ex As Exception
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & _
                ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), FUNCTION_NAME, MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
        Finally

            Application.UseWaitCursor = False
            Cursor.Current = Cursors.Default
            enableButton(True)
            PauseAuto(False)
        End Try
    End Function
#End Region

#Region "EFR -- Read flash"
    ''' <summary>
    ''' Sends "EF,R," plus a four-digit hex index for x from 0 to 511, which is 512 requests,
    ''' advancing the progress bar per block. A timeout or a NAK reply stops it with False. The loop
    ''' itself checks no reply content beyond that.
    ''' </summary>
    Public Function EFR() As Boolean
        Const FUNCTION_NAME As String = "EFR"
        Dim bRet As Boolean = False
        Dim bCancel As Boolean = False
        '*****************Declarations*******************
        Dim x As Integer
        '************End of Declarations*****************

        Application.UseWaitCursor = True
        enableButton(False)
        PauseAuto(True)
        ' tspbCancel(True) at the start is paired with tspbCancel(False) in Finally. The value it
        ' returns is kept in bCancel but not used in this function.
        tspbCancel(True)
        nudTimeout.Value = 5
        x = 0
        '********\\Flash ROM\\***********

        tspbMain.Maximum = 511
        Try
            'Header Configuration
            DumpHead("EF,R,")

            ' With tspbMain.Maximum at 511, each x assigned to Value stays in range.
            Do Until x > 511
                ''''''''''check mcancel'''''''''''''

                tspbMain.Value = x

                ' Cancel and suspend are checked once per block before sending, so a request
                ' already sent is waited out.
                If g_Cancel Or g_Suspend Then Exit Do

                ''''''''''end of check'''''''''''''

                txtCommand.Text = "EF,R," & Hex(x).PadLeft(4, "0"c)
                RecvBuf_r = 0
                RecvBuf_p = 0
                btnSend_Click(New Object, New System.EventArgs())
                Do While (True)
                    If resp Then Exit Do
                    Application.DoEvents()
                    Threading.Thread.Sleep(10)
                    If tmrTimer.Tag = 0 Then Exit Do
                Loop

                If tmrTimer.Tag = 0 Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), FUNCTION_NAME, MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
                    Return bRet
                End If

                ' Unlike XYW, this tests equality with the NAK echo. Any other text at positions 6
                ' to 11, including an empty or short RecStr, lets the loop continue.
                If Mid(RecStr, 6, 6) = "EF,R," & NAK Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), FUNCTION_NAME, MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
                    Return bRet
                End If

                x = x + 1

            Loop

            ' bRet becomes True also when the loop exited through cancel or suspend; only the
            ' success message depends on those flags.
            bRet = True

            ''''''''''check mcancel'''''''''''''
            If Not g_Cancel And Not g_Suspend Then
                bCancel = tspbCancel(False)
                MessageBox.Show(g_ClsAppMessage.GetMessage("String4"), "Configuration", MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
            End If
            ''''''''''end of check'''''''''''''

        Catch ex As Exception
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & _
            ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), FUNCTION_NAME, MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
        Finally
            Application.UseWaitCursor = False
            Cursor.Current = Cursors.Default
            enableButton(True)
            PauseAuto(False)
            bCancel = tspbCancel(False)
        End Try
        ' Reached after Finally. A caught exception leaves bRet False.
        Return bRet
    End Function
#End Region

#Region "EPR -- Query user data"
    ''' <summary>
    ''' Requests blocks sb through eb with "EP,R,", seeking EPBinaryWriter to block x's offset
    ''' before each send. FileMode.Open requires the file to exist; otherwise the constructor throws
    ''' and Catch reports it. If sb is greater than eb, no request is sent and the function still
    ''' returns True with the success message.
    ''' </summary>
    Public Function EPR(ByVal FilePath As String, ByVal sb As Integer, ByVal eb As Integer) As Boolean
        Const FUNCTION_NAME As String = "EPR"
        Dim bRet As Boolean = False
        Dim bCancel As Boolean = False
        '*****************Declarations*******************
        Dim offset As Long
        Dim x As Integer
        Dim EPFileStream As System.IO.FileStream
        '************End of Declarations*****************

        Application.UseWaitCursor = True
        ' chkUnnecessary stays checked for the whole read.
        chkUnnecessary.Checked = True
        enableButton(False)
        PauseAuto(True)
        tspbCancel(True)
        nudTimeout.Value = 3
        x = sb
        Try
            EPFileStream = New System.IO.FileStream(FilePath, System.IO.FileMode.Open)
            ' EPBinaryWriter is a form-level field, not a local. ASCII is the encoding it uses for
            ' any strings written through it.
            EPBinaryWriter = New System.IO.BinaryWriter(EPFileStream, System.Text.Encoding.ASCII)

            SetSerialLog("EP start", " | ")

            ' Value later receives x, which starts at sb, so the bar's Minimum must not exceed sb.
            tspbMain.Maximum = eb
            Do Until x > eb

                ''''''''''check mcancel'''''''''''''
                tspbMain.Value = x
                If g_Cancel Or g_Suspend Then Exit Do
                ''''''''''end of check'''''''''''''
                'Set the file seek position before starting this so that 
                'whatever request short of a record does not corrupt the writes
                offset = Device.GET_SIZE() * x
                ' For example, if Device.GET_SIZE() returned 512 and x were 3, the writer would
                ' seek to byte 1536. CInt throws OverflowException if the offset exceeds the
                ' Integer range, and Catch handles it.
                EPBinaryWriter.Seek(CInt(offset), IO.SeekOrigin.Begin)

                txtCommand.Text = "EP,R," & Hex(x).PadLeft(4, "0"c)
                RecvBuf_r = 531
                RecvBuf_p = 0
                btnSend_Click(New Object, New System.EventArgs())

                Do While (True)
                    If resp Then Exit Do
                    Application.DoEvents()
                    Threading.Thread.Sleep(10)
                    If tmrTimer.Tag = 0 Then Exit Do
                Loop

                If tmrTimer.Tag = 0 Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), FUNCTION_NAME, MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
                    Return bRet
                End If

                ' As in EFR, only an exact NAK echo stops the loop.
                If Mid(RecStr, 6, 6) = "EP,R," & NAK Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), FUNCTION_NAME, MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
                    Return bRet
                End If

                x = x + 1

            Loop

            ' The "EP end" log line is written only when the loop completes or is cancelled. A
            ' timeout, NAK or exception skips it.
            SetSerialLog("EP end", " | ")

            bRet = True

            ''''''''''check mcancel'''''''''''''
            If Not g_Cancel And Not g_Suspend Then
                bCancel = tspbCancel(False)
                MessageBox.Show(g_ClsAppMessage.GetMessage("String4"), "Configuration", MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
            End If
            ''''''''''end of check'''''''''''''

        Catch ex As Exception
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & _
                       ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), FUNCTION_NAME, MessageBoxButtons.OK, _
                       MessageBoxIcon.Error)
        Finally
            ' Closing the BinaryWriter also closes the FileStream it wraps, so the file is
            ' released on every path, including early Returns.
            If EPBinaryWriter IsNot Nothing Then EPBinaryWriter.Close()
            chkUnnecessary.Checked = False ' change back to standard view after reading
            Application.UseWaitCursor = False
            Cursor.Current = Cursors.Default
            enableButton(True)
            PauseAuto(False)
            bCancel = tspbCancel(False)
        End Try
        Return bRet
    End Function
#End Region

#Region "btnReadAll"
    ''' <summary>
    ''' Polls D5R once per second until it returns 0. A return of -1 shows the timeout message, any
    ''' other negative value shows the error message, and a positive value repeats the poll. On
    ''' success it loads the buffer into the config form. After Finally, unless tspbCancel(False)
    ''' reports a cancel, it displays the results, optionally writes a CSV, and enables Write All
    ''' only when no failures were recorded.
    ''' </summary>
    Friend Sub btnReadAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReadAll.Click
        Const FUNCTION_NAME As String = "ReadAll"
        Dim iRet As Integer
        Dim bRet As Boolean = False
        Dim bCancel As Boolean = False

        Application.UseWaitCursor = True
        tspbCancel(True)
        enableButton(False)
        PauseAuto(True)
        Try
            Try
                ' The loop has no retry limit. It ends only when D5R returns 0 or a negative
                ' value, or throws.
                Do
                    iRet = D5R()
                    If iRet = 0 Then
                        Exit Do

                    ElseIf iRet = -1 Then
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), FUNCTION_NAME, MessageBoxButtons.OK, _
                                        MessageBoxIcon.Error)
                        Return
                    ElseIf iRet < 0 Then
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), FUNCTION_NAME, MessageBoxButtons.OK, _
                                        MessageBoxIcon.Error)
                        Return
                    End If

                    Application.DoEvents()
                    Global.System.Threading.Thread.Sleep(1000)
                Loop
            Catch ex1 As Exception
                MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), FUNCTION_NAME, MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
                Return
            End Try

            g_ConfigForm.Buff2Disp(True)
            g_ConfigForm.readStationFlag = False
            g_ConfigForm.readUserFlag = False

            ' Cleared just before readConfig(False), so the check after Finally sees only failures
            ' recorded from this point on.
            g_FailsCmd = ""
            readConfig(False)

        Catch ex As Exception
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & _
            ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), FUNCTION_NAME, MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
            ' Only this outer exception path clears g_ReadAll. The early Returns inside the
            ' polling block leave it as it was.
            g_ReadAll = False
            Return
        Finally
            Application.UseWaitCursor = False
            Cursor.Current = Cursors.Default
            bCancel = tspbCancel(False)
            enableButton(True)
            PauseAuto(False)
        End Try

        ' tspbCancel(False) is called in Finally, and its result decides whether the results are shown
        ' at all.
        If bCancel Then Return

        ' g_Fails is cleared, and doNot is held True, around the display call. Both failure
        ' strings are read afterwards to set Write All and the warnings.
        g_Fails = ""
        doNot = True
        g_ConfigForm.Buff2Disp(False) ' This code display the output on screen.
        doNot = False
        If chkReadRecord.Checked Then
            g_ConfigForm.WriteCSV("Read")
        End If

        ' Because g_ReadAll is set True just before the test, Write All is enabled exactly when
        ' both g_Fails and g_FailsCmd are empty.
        g_ReadAll = True
        If g_ReadAll AndAlso g_Fails = "" AndAlso g_FailsCmd = "" Then
            btnWriteAll.Enabled = True
        Else
            btnWriteAll.Enabled = False
        End If

        ' Both messages can appear in one run: the g_FailsCmd warning first, then the g_Fails
        ' error.
        If g_FailsCmd <> "" Then
            MessageBox.Show(g_ClsAppMessage.GetMessage("String25") & g_FailsCmd, "ReadAll", MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
        End If

        If g_Fails <> "" Then
            MessageBox.Show(g_ClsAppMessage.GetMessage("String58") & g_Fails, "ReadAll", MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
        End If
    End Sub
#End Region

End Class
