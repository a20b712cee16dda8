' Sends short write commands to the connected device and waits for its replies, and handles a few
' form events. Each command method pauses the configuration form's auto-update with PauseAuto,
' puts the command in txtCommand, resets RecvBuf_r and RecvBuf_p, and calls btnSend_Click. It then
' pumps messages until resp turns True or tmrTimer.Tag drops to 0, which counts as a timeout. Most
' methods then check characters 6 to 11 of RecStr for their prefix followed by ACK. CmdConfirm2
' resends until it gets ACK or NAK, and it stops early when the flags g_Cancel or g_Suspend are
' set.
Imports System.Threading
Imports System.Net.Sockets

Imports Config9000.General
Imports Config9000.cls9000
Imports System.ComponentModel

Partial Public Class frmMain
  Inherits System.Windows.Forms.Form

  Public Delegate Sub DelegateInteger(ByVal s As Integer)
  Public Delegate Sub DelegateNone()
  Public Delegate Sub DelegateStr(ByVal s As String)

  Private Structure DumpBuf
    Dim Adrs() As Int64         ' mod2取り出しアドレス(先頭)
    Dim Counts As Integer       ' データ数
    Dim HexStr() As String      ' string
    Dim Remain As String
  End Structure
  ''' <summary>
  ''' Members take the values 0, 1, 2 and so on in the order declared, so inserting a member shifts
  ''' the value of every later one.
  ''' </summary>
  Enum DTC1_parameter
    uc_serial_no
    uc_serial_temp
    uc_fault_flow
    uc_alm_method
    uc_test_type
    uc_pump_ratio
    uc_pass_type
    uc_trb_relay_flg
    uc_pairo_flg
    us_pairo_temp
    us_flow_ratio
    flow_correct
    ondo_correct
    uc_at_flow
    uc_alm_limit
    uc_test_out
    uc_fault_type
    uc_bkl_flg
    uc_pcheck_flg
    uc_sc_relay
    uc_tag_no
    uc_product_name
    uc_meas_place
    uc_custom_code
    uc_set_ch
    uc_supply_set
    uc_contrast
    uc_option_set
    uc_flow_relay
    uc_trb_output
    uc_caution_disp
    uc_caution_out
    uc_range_set
    uc_over_lock
    uc_sen_protect
  End Enum
  ''' <summary>
  ''' Numbered from 0 in declared order like DTC1_parameter, so the member order is the index.
  ''' </summary>
  Enum DTC1_sensor
    uc_gas_no
    uc_gas_name
    us_scale_data
    us_digit_data
    uc_dot_data
    uc_unit_data
    us_alarm1_buf
    us_alarm2_buf
    us_zs_buf
    us_delay_buf
    uc_inhi_bit
    uc_zs_flg
    uc_alarm_type
    uc_nt_address
    uc_mnt_type
    uc_alm1_relay_flg
    uc_alm2_relay_flg
    uc_st_flg
    uc_zt_flg
    uc_chg_zero_flg
    da_zero
    da_span
    uc_unit_flg
    uc_fsensor_serial
    uc_fsensor_code
    uc_sensor_history
    uc_gas_disp
  End Enum

  ''' <summary>
  ''' Returns True only on ACK and reports why through code: -1 when the timer runs out, -2 on NAK,
  ''' -3 after 30 seconds without ACK or NAK, and -4 on cancel or suspend. Only -2 and -1 set ret
  ''' explicitly, but ret is False on every failing path.
  ''' </summary>
  Private Function CmdConfirm2(ByVal Cmdsubcmd As String, Optional ByRef code As Integer = 0) As Boolean
    g_Suspend = False
    g_Cancel = False

    txtCommand.Text = Cmdsubcmd
    Dim obj As New Object
    Dim EA As New System.EventArgs
    Dim ret As Boolean
    Dim dattim As DateTime
    dattim = Now
    ' The receive indices are reset once, before the loop, not before each resend.
    RecvBuf_r = 0
    RecvBuf_p = 0
    ' Any reply that is neither ACK nor NAK for this command sends the same command again after a
    ' 50 ms pause.
    Do
      Thread.Sleep(50)
      nudTimeout.Value = 3
      btnSend_Click(obj, EA)

      Do While resp = False               ' Wait process for filling receive buffer
        Application.DoEvents()
        Thread.Sleep(10)
        If tmrTimer.Tag = 0 Then Exit Do
      Loop

      If tmrTimer.Tag = 0 Then         ' TIME OVER
        code = -1
        ret = False
        Return ret
      End If

      ' Response confirm
      If Mid(RecStr, 6, 6) = Cmdsubcmd & NAK Then ' Receive negative response
        code = -2
        ret = False
        Return ret
      End If

      If Mid(RecStr, 6, 6) = Cmdsubcmd & ACK Then ' Receive positive response
        code = 0
        ret = True
        Return ret
      End If

      Dim datdif As TimeSpan

      ' Compares only the Seconds component of the elapsed span with 30.
      datdif = Now.Subtract(dattim)
      If datdif.Seconds > 30 Then
        code = -3
        Return ret
      End If
      ' Cancel or suspend is only seen here, after a full send and reply cycle, not while waiting
      ' inside the inner loop.
      If g_Cancel = True Or g_Suspend = True Then
        code = -4
        Return ret
      End If
    Loop
  End Function


  ''' <summary>
  ''' Sets g_Cancel only after the user answers Yes. Loops that poll the flag, such as CmdConfirm2,
  ''' stop on their next check.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    If (MessageBox.Show(g_ClsAppMessage.GetMessage("String11"), "Configuration", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
      Exit Sub
    End If

    g_Cancel = True
  End Sub

  Private Sub btnChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePassword.Click
    Dim frm As New frmPassword(True)
    frm.PasswordType = g_PasswordType
    Dim result As DialogResult
    result = frm.ShowDialog()
    ' The INI file is rewritten only when the dialog returns OK. The form is disposed either way
    ' because ShowDialog does not dispose it.
    If result = Windows.Forms.DialogResult.OK Then
      WriteIniFile()
    End If
    frm.Dispose()
  End Sub

  '----------------------------------------------------------------------
  '   Function Name   : SHW
  '   Parameter       : dat : set data
  '                     4bit BCD
  '   Return value    : -
  '   Outline         : 
  '----------------------------------------------------------------------
  ' 2010/09/09 cyclone time date set
  Friend Function SHW(ByVal dat As String) As Boolean
    ' All four write helpers follow the same pattern. A Return inside Try still runs Finally, so
    ' auto-update is turned back on after a timeout, a missing ACK or an exception.
    Dim ret As Boolean = False
    PauseAuto(True)
    nudTimeout.Value = 3
    Dim retry As Integer = 0
    Try
      txtCommand.Text = "SH,W," & dat
      '
      RecvBuf_r = 0
      RecvBuf_p = 0

      btnSend_Click(New Object, New System.EventArgs)

      Do While resp = False               ' Wait process for filling receive buffer
        Application.DoEvents()
        Thread.Sleep(10)
        If tmrTimer.Tag = 0 Then Exit Do
      Loop

      If tmrTimer.Tag = 0 Then         ' TIME OVER
        Return ret
      End If

      ' Response confirm
      If Mid(RecStr, 6, 6) <> "SH,W," & ACK Then
        Return ret
      End If
      ret = True
    Catch ex As Exception
      g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbNewLine & ex.StackTrace)
      MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "SHW", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
      PauseAuto(False)
    End Try
    Return ret
  End Function

  Friend Function SNW(ByVal dat As String) As Boolean
    Dim ret As Boolean = False
    PauseAuto(True)

    nudTimeout.Value = 3
    Dim retry As Integer = 0
    Try
      txtCommand.Text = "SN,W," & dat

      RecvBuf_r = 0
      RecvBuf_p = 0

      btnSend_Click(New Object, New System.EventArgs)

      Do While resp = False               ' Wait process for filling receive buffer
        Application.DoEvents()
        Thread.Sleep(10)
        If tmrTimer.Tag = 0 Then Exit Do
      Loop

      If tmrTimer.Tag = 0 Then         ' TIME OVER
        Return ret
      End If

      ' Response confirm
      If Mid(RecStr, 6, 6) <> "SN,W," & ACK Then
        Return ret
      End If
      ret = True
    Catch ex As Exception
      g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbNewLine & ex.StackTrace)
      MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "SNW", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
      PauseAuto(False)
    End Try
    Return ret
  End Function

  ''' <summary>
  ''' With True, waits for any running auto-update to finish, pumping messages so it can complete,
  ''' and then blocks new ones. With False, re-enables auto-update unconditionally. Calls are not
  ''' counted, so a nested PauseAuto(False) resumes auto-update even if an outer caller still
  ''' expects it paused.
  ''' </summary>
  Public Sub PauseAuto(ByVal flag As Boolean)
    If flag Then
      While g_ConfigForm.isAutoUpdate
        Application.DoEvents()
        Thread.Sleep(100)
      End While
      g_ConfigForm.enableAutoUpdate = False
    Else
      g_ConfigForm.enableAutoUpdate = True
    End If
  End Sub

  Friend Function SZW() As Boolean
    Dim ret As Boolean = False
    PauseAuto(True)

    nudTimeout.Value = 3
    Dim retry As Integer = 0
    Try
      Dim s As String = ""
      ' Joins entries 0 to 5 of Device.cmdGM.R.Ch with no separator. For example, 1,0,0,1,0,0
      ' gives "SZ,W,100100".
      For i As Integer = 0 To 5
        s &= Device.cmdGM.R.Ch(i)
      Next
      txtCommand.Text = "SZ,W," & s

      RecvBuf_r = 0
      RecvBuf_p = 0

      btnSend_Click(New Object, New System.EventArgs)

      Do While resp = False               ' Wait process for filling receive buffer
        Application.DoEvents()
        Thread.Sleep(10)
        If tmrTimer.Tag = 0 Then Exit Do
      Loop

      If tmrTimer.Tag = 0 Then         ' TIME OVER
        Return ret
      End If

      ' Response confirm
      If Mid(RecStr, 6, 6) <> "SZ,W," & ACK Then
        Return ret
      End If
      ret = True
    Catch ex As Exception
      g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbNewLine & ex.StackTrace)
      MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "SZW", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
      PauseAuto(False)
    End Try
    Return ret
  End Function

  Public Function S2W(ByVal SpanData As String) As Boolean
    Dim ret As Boolean = False
    PauseAuto(True)

    nudTimeout.Value = 3
    Dim retry As Integer = 0
    Try
      txtCommand.Text = "S2,W," & SpanData

      RecvBuf_r = 0
      RecvBuf_p = 0

      btnSend_Click(New Object, New System.EventArgs)

      Do While resp = False               ' Wait process for filling receive buffer
        Application.DoEvents()
        Thread.Sleep(10)
        If tmrTimer.Tag = 0 Then Exit Do
      Loop

      If tmrTimer.Tag = 0 Then         ' TIME OVER
        Return ret
      End If

      ' Response confirm
      If Mid(RecStr, 6, 6) <> "S2,W," & ACK Then
        Return ret
      End If
      ret = True
    Catch ex As Exception
      g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbNewLine & ex.StackTrace)
      MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "S2W", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
      PauseAuto(False)
    End Try
    Return ret
  End Function


  ''' <summary>
  ''' Unlike the other write helpers, this does not check for ACK. It returns the raw RecStr, so the
  ''' caller must parse it. It returns an empty string on timeout or exception.
  ''' </summary>
  Public Function D2W(ByVal bumpData As String) As String
    Dim ret As String = ""
    PauseAuto(True)
    nudTimeout.Value = 3
    Try
      txtCommand.Text = "D2,W," & bumpData

      RecvBuf_r = 0
      RecvBuf_p = 0

      btnSend_Click(New Object, New System.EventArgs)

      Do While resp = False               ' Wait process for filling receive buffer
        Application.DoEvents()
        Thread.Sleep(10)
        If tmrTimer.Tag = 0 Then Exit Do
      Loop

      If tmrTimer.Tag = 0 Then         ' TIME OVER
        ret = ""
      Else
        ret = RecStr
      End If
    Catch ex As Exception
      g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbNewLine & ex.StackTrace)
      MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "D2W", MessageBoxButtons.OK, MessageBoxIcon.Error)
      ret = ""
    Finally
      PauseAuto(False)
    End Try
    Return ret
  End Function

  '*******************************************************************************
  '*　関数名：txtSuffix_Validating
  '*　機能　：禁止記号のチェック
  '*******************************************************************************
  Private Sub txtSuffix_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSuffix.Validating
    '入力チェック
    Dim forbiddenChars As String = "\/:|<>*?"""
    ' Checks the nine characters \ / : | < > * ? and the double quote. It shows the message once
    ' at the first hit. Setting e.Cancel keeps focus in the box until the text is valid.
    Dim i As Integer
    For i = 1 To Len(forbiddenChars)
      If InStr(sender.text, Mid(forbiddenChars, i, 1)) <> 0 Then
        MessageBox.Show(g_ClsAppMessage.GetMessage("String43"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
        e.Cancel = True
        Exit For
      End If
    Next i
  End Sub

  Public Function ReReadSensors() As Boolean

    ' The function result is set to False here and is not changed afterwards.
    ReReadSensors = False
    Dim Cancel As Boolean = False

    Application.UseWaitCursor = True
    tspbCancel(True)
    enableButton(False)
    PauseAuto(True)
    Try
      ' g_FailsCmd is cleared before readConfig, so the later warning lists only the commands that
      ' failed during this re-read.
      g_FailsCmd = ""
      readConfig(True)

    Catch ex As Exception
      g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbNewLine & ex.StackTrace)
      MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "ReReadSensors", MessageBoxButtons.OK, MessageBoxIcon.Error)
      ' Finally still runs before this exit, so the cursor, buttons and auto-update are restored
      ' after an error.
      Exit Function
    Finally
      Application.UseWaitCursor = False
      Cursor.Current = Cursors.Default
      ' The value returned by tspbCancel(False) decides whether the read data is skipped rather
      ' than displayed.
      Cancel = tspbCancel(False)
      enableButton(True)
      PauseAuto(False)
    End Try

    If Cancel Then
      Exit Function
    End If


    ' g_Fails is cleared just before Buff2Disp, so the error box reports only failures recorded
    ' while filling the display. doNot is True only during that call.
    g_Fails = ""
    doNot = True
    g_ConfigForm.Buff2Disp(False)
    doNot = False
    If g_FailsCmd <> "" Then
      MessageBox.Show(g_ClsAppMessage.GetMessage("String25") & g_FailsCmd, "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End If

    'ハードエラーが発生した
    If g_Fails <> "" Then
      MessageBox.Show(g_ClsAppMessage.GetMessage("String58") & g_Fails, "ReReadSensors", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End If
  End Function
  ''' <summary>
  ''' TextChanged runs on every edit, before Validating, so g_Suffix also picks up text that
  ''' txtSuffix_Validating later rejects.
  ''' </summary>
  Private Sub txtSuffix_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSuffix.TextChanged
    g_Suffix = txtSuffix.Text
  End Sub

End Class
