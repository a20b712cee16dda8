' Sends command frames over a serial port, collects the replies and logs both directions. btnSend
' builds a frame of STX, address, command, ETX, a two-digit checksum and a terminator through
' reSend, and btnSend2 sends raw bytes through reSend2; sendType records which path was used.
' SerialPort_DataReceived runs on the port's event thread and appends bytes to RecvBuf and text to
' RecStr. A reply is complete at a fixed byte count when RecvBuf_r is nonzero, at a trailing Delim
' byte for sendType 2, and otherwise at the first ETB, EOT or CR. Completion sets resp, which
' reSend waits on before the next send, and repeat mode queues the next send back on the UI
' thread.
Option Strict Off
Option Explicit On 

Imports System.IO
Imports System.IO.Ports
Imports System.Text.StringBuilder
Imports System.ComponentModel
Imports Microsoft.VisualBasic.Conversion
Imports System.Diagnostics
Imports System.Text
Imports Config9000.General


Partial Public Class frmMain
  Inherits System.Windows.Forms.Form


  '=========================================================
  ' 受信時のイベント
  '---------------------------------------------------------
  Private Sub SerialPort_DataReceived(ByVal sender As Object, _
      ByVal e As SerialDataReceivedEventArgs)


    Dim sp As SerialPort
    Dim rcvbuf As Byte()
    Dim rcvCnt As Integer
    Dim rcvStr As String
    Dim wrkStr As String

    Dim PosETB As Integer  '[ETB]の位置
    Dim PosEOT As Integer  '[EOT]の位置
    Dim PosCR As Integer  '[CR]の位置
    Dim tmpPos As Integer
    Try
      sp = CType(sender, SerialPort)

      ' The event can be raised when no bytes remain, so it returns early.
      If sp.BytesToRead = 0 Then Exit Sub

      ' rcvbuf has slots 0 to 1024, but Read is asked for UBound bytes, so at most 1024 are taken
      ' per event and any more stay in the port's buffer.
      ReDim rcvbuf(1024)

      ' 受信データ数を取得する
      rcvCnt = sp.Read(rcvbuf, 0, UBound(rcvbuf))

      ' ASCII decoding turns bytes above 127 into '?' in RecStr, while RecvBuf keeps the raw bytes
      ' that hex logging and CompSum use.
      rcvStr = System.Text.Encoding.ASCII.GetString(rcvbuf, 0, rcvCnt)

      '受信データを受信バッファに設定する
      For i As Integer = 1 To rcvCnt
        ' RecvBuf grows one slot per byte, so once a byte is stored its Length equals RecvBuf_p;
        ' after reSend sets RecvBuf_p to 0, the first ReDim Preserve here shrinks the old contents
        ' away.
        ReDim Preserve RecvBuf(RecvBuf_p)
        RecvBuf(RecvBuf_p) = rcvbuf(i - 1)
        RecvBuf_p += 1
      Next

      Debug.Print(RecvBuf_p & "/" & RecvBuf_r)

      g_last_recieved = Now

      RecStr = RecStr & rcvStr

      ' A nonzero RecvBuf_r is an expected total byte count: the reply is complete only when
      ' RecvBuf_p reaches it exactly, and this mode returns before any of the text handling below.
      If RecvBuf_r <> 0 Then
        If RecvBuf_p = RecvBuf_r Then
          If chkUnnecessary.Checked = False Or chkMust.Checked = True Then
            If chkLogHEX.Checked = False Then
              SetSerialLog(DispCtrlCode(optDec(RecStr)), " < ")
              WriteLogList(" < " & DispCtrlCode(RecvBuf, RecvBuf.Length))
            Else
              SetSerialLog(DispCtrlCode(RecvBuf, RecvBuf.Length), " < ")
              WriteLogList(" < " & DispCtrlCode(RecvBuf, RecvBuf.Length))
            End If
          End If

          If CompSum(RecvBuf) = False Then
            resFail = True
            SetSerialLog("SUM fail", " | ")
            WriteLogList(" | SUM fail")
          End If

          ' Bytes 15 to 526 of the frame are the 512-byte data block, so the frame must hold at
          ' least 527 bytes or Array.Copy throws into the Catch.
          Array.Copy(RecvBuf, 15, EPBin, 0, 512)
          EPBinaryWriter.Write(EPBin)

          RecvBuf_r = 0
          resp = True
        Else
          Debug.Print(RecvBuf_p)
          ' Before the count is reached, a reply of 12 or more bytes whose byte at index 10 is NAK
          ' ends the exchange early; wrkStr holds bytes 5 to 10, so its sixth character is byte
          ' 10.
          If RecvBuf_p > 11 Then
            wrkStr = System.Text.Encoding.ASCII.GetString(RecvBuf, 5, 6)
            If Mid(wrkStr, 6, 1) = NAK Then
              If chkLogHEX.Checked = False Then
                SetSerialLog(DispCtrlCode(optDec(RecStr)), " < ")
                WriteLogList(" < " & DispCtrlCode(optDec(RecStr)))
              End If

              RecvBuf_r = 0
              resp = True
            End If
          End If
        End If
        Exit Sub
      End If

      ' chkNoWait logs the text gathered so far on every event, not just when a reply is complete.
      If chkNoWait.Checked = True Then
        If chkLogHEX.Checked = False Then
          SetSerialLog(DispCtrlCode(optDec(RecStr)), " < ")
          WriteLogList(" < SerialPort_DataReceived" & DispCtrlCode(optDec(RecStr)))
        Else
          SetSerialLog(DispCtrlCode(RecvBuf, RecvBuf.Length), " < ")
          WriteLogList(" < SerialPort_DataReceived" & DispCtrlCode(RecvBuf, RecvBuf.Length))
        End If
      End If


      ' For sendType 2, only the last byte of the current chunk is tested against Delim.
      If sendType = 2 Then
        If rcvbuf(rcvCnt - 1) = Delim Then
          If chkLogHEX.Checked = False Then
            SetSerialLog(DispCtrlCode(optDec(RecStr)), " < ")
            WriteLogList(" < " & DispCtrlCode(optDec(RecStr)))
          Else
            SetSerialLog(DispCtrlCode(RecvBuf, RecvBuf.Length), " < ")
            WriteLogList(" < " & DispCtrlCode(RecvBuf, RecvBuf.Length))
          End If

          RecvBuf_r = 0
          RecStr = ""
          resp = True

          If rdoRepeatRcv.Checked = True Then
            ReDim RecvBuf(0)
            RecvBuf_p = 0
            RecStr = ""
            ' A maximum of 0 repeats without limit; otherwise RepeatCnt starts at 1 from the send
            ' button, so a maximum of 3 gives three sends in all. The resend runs on the UI thread,
            ' which owns the controls and tmrTimer.
            If nudMaxCount.Value = 0 Then
              Me.BeginInvoke(New DelegateNone(AddressOf reSend2))
            ElseIf RepeatCnt < nudMaxCount.Value Then
              RepeatCnt = RepeatCnt + 1
              Me.BeginInvoke(New DelegateNone(AddressOf reSend2))
            End If
          End If
        End If
      Else
        Debug.Print(RecStr)
        ' The earliest terminator ends the frame: with RecStr holding "AB", CR, "CD", EOT, PosCR
        ' is 3 and PosEOT is 6, so ResStr is "AB" plus the CR. Both branches leave the loop after
        ' this first frame, one by emptying RecStr and the other by Exit While.
        While RecStr.Length > 0 And (InStr(RecStr, ETB) <> 0 Or InStr(RecStr, EOT) <> 0 Or InStr(RecStr, vbCr) <> 0)
          PosETB = InStr(RecStr, ETB) '改行コードをみつける
          PosEOT = InStr(RecStr, EOT) '改行コードをみつける
          PosCR = InStr(RecStr, vbCr) '改行コードをみつける
          tmpPos = GetMinPoint(PosETB, PosEOT, PosCR)

          If tmpPos <> 0 Then
            ResStr = Strings.Left(RecStr, tmpPos) 'テキストを取得する
            CheckToInputValue(ResStr)

            ' CheckSum reads the two characters before the terminator, which the Left cut leaves
            ' as the last character of ResStr.
            If CheckSum(ResStr) = False Then
              resFail = True
              SetSerialLog("SUM fail ", " | ")
            End If

            If chkLogHEX.Checked = False Then
              ' The whole of RecStr is logged, including any text after the terminator.
              SetSerialLog(DispCtrlCode(optDec(RecStr)), " < ")
              WriteLogList(" < " & DispCtrlCode(optDec(RecStr)))
            Else
              SetSerialLog(DispCtrlCode(RecvBuf, RecvBuf.Length), " < ")
              WriteLogList(" < " & DispCtrlCode(RecvBuf, RecvBuf.Length))
            End If

            RecvBuf_r = 0

            resp = True

            ' Each repeat goes through reSend, which first waits for resp; resp was just set, so
            ' that wait ends at once.
            If rdoRepeatRcv.Checked = True Then
              ReDim RecvBuf(0)
              RecvBuf_p = 0
              RecStr = ""
              If nudMaxCount.Value = 0 Then
                Me.BeginInvoke(New DelegateNone(AddressOf reSend))
              ElseIf RepeatCnt < nudMaxCount.Value Then
                RepeatCnt = RepeatCnt + 1
                Me.BeginInvoke(New DelegateNone(AddressOf reSend))
              End If
            Else
              Exit While
            End If
          End If
        End While
      End If

    Catch ex As Exception
      ' resp stays False after an exception here, so the next reSend waits out its full timeout.
      WriteLogList(ex.Message & vbCrLf & ex.StackTrace)
    End Try

  End Sub
  '----------------ACKを送る処理-----------------
  Private Sub sendAck_()
    ' Keeps the first five characters, the part lblLen leaves out, and replaces the rest with ACK;
    ' setting Text runs the TextChanged handler, which recomputes the shown sum unless doNot is
    ' set.
    txtCommand.Text = Mid(txtCommand.Text, 1, 5) & ACK
    reSend()
  End Sub


  Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing

    Dim ret_msg As String = g_ClsAppMessage.GetMessage("String2")

    ' Closing is refused while the PID panel shows a PID form whose DialogResult is Cancel.
    If pnlPID.Visible = True Then
      If g_PIDForm.DialogResult = Windows.Forms.DialogResult.Cancel Then
        e.Cancel = True
        Exit Sub
      End If
    End If

    ' Automatic checks are switched off while the question is open and switched back on if the
    ' user chooses to stay.
    g_ConfigForm.AutoCheckOffAll(False)
    If MessageBox.Show(ret_msg, "Configuration", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
      g_ConfigForm.AutoCheckOffAll(True)
      e.Cancel = True
    Else
      '====================================
      '閉じる時の処理
      '------------------------------------
      'タイマースレッドを終了する
      Try
        ' Abort is tried only on a thread that has not stopped, and any error is swallowed so
        ' closing goes on.
        If Not m_COMCheckThread Is Nothing Then
          If Not m_COMCheckThread.ThreadState = Threading.ThreadState.Stopped Then
            m_COMCheckThread.Abort()
          End If
        End If
      Catch ex As Exception
      End Try

      'フォームを閉じる際にポートがオープンされていたら閉じる
      If Not (m_Serial Is Nothing) Then
        ' R1 to R3 and both forms are disposed only when the port is still open at close.
        If (m_Serial.IsOpen = True) Then
          R1.Dispose()
          R2.Dispose()
          R3.Dispose()

          g_PIDForm.Dispose()
          g_ConfigForm.Dispose()

          System.GC.Collect(0)
          SerialClose()
        End If
      End If


      ' End stops the process at once, so settings and logs must be written before it.
      WriteIniFile()
      SetSerialLog("------ Closing ------", " | ")
      g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, "m_COMCheckThread.IsAlive = " & m_COMCheckThread.IsAlive())
      g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, "m_COMCheckThread.ThreadState = " & m_COMCheckThread.ThreadState())

      If g_AppLog Is Nothing = False Then
        g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, "End ")
        g_AppLog.Close()
      End If
      End
    End If

  End Sub

  '==================================================
  '   機能：キー入力があったか調べる
  '--------------------------------------------------
  Private Sub txtCommand_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCommand.KeyPress
    Dim MyKey As Integer
    '入力された文字を取得
    MyKey = Asc(e.KeyChar)
    ' With chkAnyKey checked, every key passes unchanged.
    If chkAnyKey.Checked = True Then
    Else
      ' Lower-case a to z are folded by subtracting 32, e.g. 'a' 97 becomes 'A' 65.
      If MyKey >= 97 And MyKey <= 122 Then
        MyKey = MyKey - 32
      End If
      '８：Backspace　２２：Paste
      '－：ハイフン　３２：半角スペース
      '０～９：数値　　　Ａ～Ｚ：英大文字
      If MyKey = 8 Or MyKey = 22 Or MyKey = 46 Or MyKey = 32 Or MyKey = 44 Or MyKey = 45 Or (MyKey >= 48 And MyKey <= 57) Or (MyKey >= 65 And MyKey <= 90) Then
        ' Writing MyKey back is what turns typed lower case into upper case. '[' 91 and ']' 93 are
        ' outside the accepted set, so the [hh] form that CtrlEncode decodes can only be typed
        ' with chkAnyKey checked.
        e.KeyChar = Chr(MyKey)
      ElseIf Not MyKey = 3 Then
        ' Code 3 (Ctrl+C) falls through untouched; any other code is replaced by character 0 and
        ' marked handled, so the box drops it.
        e.KeyChar = Microsoft.VisualBasic.ChrW(0)
        e.Handled = True
        Beep()
      End If
    End If
  End Sub

  '==================================================
  '   機能：チェックサムの再計算
  '--------------------------------------------------
  Private Sub txtCommand_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCommand.TextChanged
    ' doNot lets code change txtCommand without recomputing the sum.
    If doNot = True Then Exit Sub
    Dim sendSUM As String
    ' The sum covers STX, the address, the decoded command and ETX, the same text reSend puts
    ' before the sum; calling CtrlEncode also rebuilds SendBuf.
    sendSUM = CalculateSum(Chr(2) & txtAddress.Text & CtrlEncode(txtCommand.Text) & Chr(3))
    txtETXSUM.Text = "[ETX]" & sendSUM

    ' Commands shorter than five characters give a negative length.
    lblLen.Text = Len(txtCommand.Text) - 5
  End Sub


  '計算
  Private Function CalculateSum(ByVal calStr As String) As String
    ' Adds the character codes and returns the low byte of the negated total as two upper-case hex
    ' digits, so the summed bytes plus the sum come to 0 modulo 256. Example: STX 2 + 'A' 65 + ETX
    ' 3 = 70; Hex(-70) ends in "BA", and 70 + 186 = 256.
    Dim x As Long
    Dim calLen As Long
    Dim calSum As Long
    Dim tmpStr As String
    calLen = Len(calStr)
    calSum = 0
    For x = 1 To calLen
      calSum = calSum + Asc(Mid(calStr, x, 1))
    Next
    '計算結果を文字列にする（足りない文字数分を"0"で補う）
    tmpStr = Strings.Right(Hex(-calSum), 2)
    ' Hex of a negative Long has sixteen digits, so only a zero total yields the single digit "0",
    ' padded here to "00".
    If Len(tmpStr) = 1 Then tmpStr = "0" & tmpStr

    CalculateSum = tmpStr
  End Function

  '==================================================
  '   機能：チェックサムのチェック
  '  機能説明：正しければTrue間違っていたらFalse
  '--------------------------------------------------
  '----------SUMの確認----------
  Private Function CompSum(ByVal res As Byte()) As Boolean
    ' Same arithmetic as CalculateSum on raw reply bytes: all but the last three are summed, the
    ' two bytes before the final one must be the hex digits, and the final byte is the terminator.
    ' For a 530-byte frame, bytes 0 to 526 are summed and bytes 527 and 528 are compared.
    Dim x As Long
    Dim calLen As Long
    Dim calSum As Long
    Dim tmpStr As String
    Dim ckSUM As Byte() = New Byte(1) {}

    CompSum = False

    '----------送信時に見たSUM値を計算----------
    calLen = res.Length - 3 ' ETX以降
    calSum = 0

    For x = 1 To calLen 'ETX以降
      calSum = calSum + res(x - 1)
    Next
    '----------計算結果を文字列にする(足りない文字数分を"0"で補う)----------
    tmpStr = Strings.Right(Hex(-calSum), 2)

    ' For a zero total both bytes become '0', because Asc reads the first character of "00".
    If Len(tmpStr) = 1 Then
      tmpStr = "0" & tmpStr
      ckSUM(0) = Asc("0")
      ckSUM(1) = Asc(tmpStr)
    Else
      ckSUM(0) = Asc(Mid(tmpStr, 1, 1))
      ckSUM(1) = Asc(Mid(tmpStr, 2, 1))
    End If

    If res(res.Length - 3) = ckSUM(0) And res(res.Length - 2) = ckSUM(1) Then
      CompSum = True
    End If
  End Function

  '==================================================
  '   機能：チェックサムの計算
  ' 返り値：CheckSumが合っているか
  '--------------------------------------------------
  Private Function CheckSum(ByVal cmdStr As String) As Boolean

    Dim calStr, chkSUM As String
    ' InStr is 1-based, so taking that many characters keeps ETX in the summed text, as reSend
    ' does. The two characters before the final terminator are the sum. Without an ETX the summed
    ' text is empty and the expected sum is "00". A frame shorter than three characters, such as a
    ' bare terminator, has no sum and fails the check.
    calStr = cmdStr.Substring(0, InStr(cmdStr, ETX))
    chkSUM = Strings.Left(Strings.Right(cmdStr, 3), 2)

    If CalculateSum(calStr) = chkSUM Then
      Return True
    Else
      Return False
    End If
  End Function

  '==================================================
  '   機能：制御コードを表示用に変換
  ' 返り値：表示用文字列
  '--------------------------------------------------
  Private Function DispCtrlCode(ByVal buf As Byte(), ByVal ln As Integer) As String
    ' Shows the first ln bytes as bracketed two-digit hex, e.g. bytes 2 and 65 give "[02][41]".
    Dim idx As Integer
    Dim OutStr As String

    OutStr = ""
    For idx = 0 To ln - 1
      OutStr = OutStr & "[" & Strings.Right("00" & Hex(buf(idx)), 2) & "]"
    Next

    Return OutStr
  End Function

  '==================================================
  '   機能：制御コードを表示用に変換
  ' 返り値：表示用文字列
  '--------------------------------------------------
  Private Function DispCtrlCode(ByVal OrgStr As String) As String
    ' Control characters below 32 get a name or [hh], e.g. character 1 becomes "[01]"; codes 32
    ' and above are copied as they are.
    Dim x As Integer
    Dim retStr As String
    retStr = ""
    For x = 1 To Len(OrgStr)
      If Asc(Mid$(OrgStr, x, 1)) < 32 Then
        Select Case Asc(Mid$(OrgStr, x, 1))
          Case 2 : retStr = retStr & "[STX]"
          Case 3 : retStr = retStr & "[ETX]"
          Case 4 : retStr = retStr & "[EOT]"
          Case 5 : retStr = retStr & "[ENQ]"
          Case 6 : retStr = retStr & "[ACK]"
          Case 10 : retStr = retStr & "[LF]"
          Case 12 : retStr = retStr & "[NP]"
          Case 13 : retStr = retStr & "[CR]"
          Case 21 : retStr = retStr & "[NAK]"
          Case 23 : retStr = retStr & "[ETB]"
          Case 26 : retStr = retStr & "[SUB]"
          Case 27 : retStr = retStr & "[ESC]"
          Case Else : retStr = retStr & "[" & Strings.Right("00" & Hex(Asc(Mid$(OrgStr, x, 1))), 2) & "]"
        End Select
      Else
        retStr = retStr & Mid(OrgStr, x, 1)
      End If
    Next x

    Return retStr
  End Function

  '==================================================
  '   機能：制御コードをエンコードするモジュール
  ' 返り値：変換後の文字列
  ' 機能説明:変換前の文字列
  '--------------------------------------------------
  Private Function CtrlEncode(ByVal OrgStr As String) As String
    '入力文字列中にある [] で囲まれた部分を
    '　16進数値をアスキーコードとした文字に変換する
    'その際、[]の中の長さが2でない場合を無効,
    '　文字列”ABC[25]DE123”を　”ABC%DE123”に翻訳

    CtrlEncode = OrgStr

    Dim p1, p2, ptr As Integer
    ptr = 0
    ' With ptr at 0, SendBuf starts with one element of 0, which stays if nothing is decoded;
    ' decoded values are added after it in order.
    ReDim Me.SendBuf(ptr)

    Do ' 入力文字列中に[]が存在するかチェック
      ' Each pass looks only at the first '[' and the first ']' and ends the loop unless ']' is
      ' the third character after '[', so decoding of "A]B[41]" stops at once.
      p1 = InStr(CtrlEncode, "[") ' [位置を取得
      If p1 = 0 Then Exit Do
      p2 = InStr(CtrlEncode, "]") ' ]位置を取得
      If p2 = 0 Then Exit Do
      If p1 > 0 And p2 = (p1 + 3) Then    ' [n]が
        If IsNumeric("&H" & Mid(CtrlEncode, p1 + 1, 2)) Then ' 16進で数字か確認
          ReDim Preserve Me.SendBuf(ptr)
          Me.SendBuf(ptr) = CInt("&H" & Mid(CtrlEncode, p1 + 1, 2))
          ptr += 1
          ' Splices the character in place of the four-character [hh], so the next pass finds the
          ' next bracket; "X[02]Y" becomes "X", character 2, "Y", with SendBuf holding 2.
          CtrlEncode = Mid(CtrlEncode, 1, p1 - 1) & Chr(CInt("&H" & Mid(CtrlEncode, p1 + 1, 2))) & _
                       Mid(CtrlEncode, p1 + 4)
        End If
      Else
        Exit Do
      End If
    Loop

  End Function


  'ListBox表示の各行に対する処理
  Private Sub WriteLogList(ByVal logText As String)

    ' Runs only with g_dev set. BeginInvoke queues the update on the UI thread, since the serial
    ' receive handler, which runs on another thread, calls this too.
    If g_dev = False Then Exit Sub

    Me.BeginInvoke(New DelegateStr(AddressOf WriteLogList_), logText)
  End Sub

  Private Sub WriteLogList_(ByVal logText As String)
    Dim idx As Integer

    Try
      lstLog.BeginUpdate()
      If chkTime.Checked = True Then
        idx = lstLog.Items.Add(Format(Now, "HH:mm:ss.fff") & logText)
      Else
        idx = lstLog.Items.Add(logText)
      End If
      ' Selecting the new line scrolls the list to it.
      lstLog.SelectedIndex = idx

      ' The list keeps at most 1000 lines and drops the oldest first.
      If lstLog.Items.Count > 1000 Then
        lstLog.Items.RemoveAt(0)
      End If

      lstLog.EndUpdate()

    Catch ex As Exception
      g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
      MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), _
              "WriteLogList", _
              MessageBoxButtons.OK, _
              MessageBoxIcon.Error)
    End Try

  End Sub

  '----------送信ボタンが押されたときの処理----------
  Private Sub btnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click
    ' sendType 1 makes the receive handler split replies at ETB, EOT or CR; RepeatCnt 1 counts
    ' this first send toward the repeat limit.
    sendType = 1
    RepeatCnt = 1
    reSend()
  End Sub

  '----------再度送信する処理----------
  Private Sub reSend()
    Dim sendLine As String '上段
    Dim sendSUM As String
    Dim sendDelim As Char '「CR/EOT/ETB」を格納するための変数
    Dim timeout_tm As Date = Now
    '----------ポートを開いているか確認----------
    If m_Serial Is Nothing Then
      Exit Sub
    End If
    Try
      '----------応答が来るまで待機----------
      timeout_tm = Now
      ' Waits for resp from the previous exchange, still pumping UI messages, and gives up after
      ' nudTimeout seconds; if the port closes meanwhile, nothing is sent.
      Do While resp = False
        Application.DoEvents()
        Dim nw As Date = Now
        If nw.Subtract(timeout_tm).TotalSeconds > nudTimeout.Value Then Exit Do
        If m_Serial.IsOpen = False Then
          Exit Sub
        End If
      Loop

      tmrTimer.Enabled = False
      ' The frame is STX, address, decoded command, ETX, two sum digits and the terminator, and
      ' the sum covers everything up to and including ETX.
      sendSUM = CalculateSum(Chr(2) & txtAddress.Text & CtrlEncode(txtCommand.Text) & Chr(3))
      txtETXSUM.Text = "[ETX]" & sendSUM

      '----------delimを設定----------
      Select Case (cmbDelim.SelectedIndex)
        ' Any other index, such as -1 with nothing selected, leaves sendDelim at character code 0,
        ' which is then sent.
        Case 0 ' CR
          sendDelim = vbCr
        Case 1 ' EOT
          sendDelim = EOT
        Case 2 ' ETB
          sendDelim = ETB
      End Select
      '----------送信するコマンドをsendLineに設定----------
      sendLine = Chr(2) & txtAddress.Text & CtrlEncode(txtCommand.Text) & Chr(3) & sendSUM & sendDelim
      ' Sends are logged unless chkUnnecessary is checked and chkMust is not.
      If chkUnnecessary.Checked = False Or chkMust.Checked = True Then
        WriteLogList(" > " & DispCtrlCode(optDec(sendLine)))
        SetSerialLog(DispCtrlCode(optDec(sendLine)), " > ")
      End If

      '----------タイマースタート----------
      tmrTimer.Interval = 1000   '1秒間隔でタイマー起動
      tmrTimer.Tag = nudTimeout.Value
      tmrTimer.Enabled = True
      '----------受信バッファ、受信終了フラグ、フェール応答フラグを初期化----------
      m_Serial.DiscardInBuffer()
      m_Serial.DiscardOutBuffer()
      m_Serial.BreakState = False
      resp = False
      resFail = False
      RecvBuf_p = 0
      RecStr = ""
      '----------文字列をシリアルポートに書き込み----------
      m_Serial.Write(sendLine)
    Catch ex As Exception
      ' Nothing was sent, so the reply still held from the last command must not count.
      resFail = True
      g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
      WriteLogList(ex.Message & vbCrLf & ex.StackTrace)
    End Try

  End Sub

  '----------送信ボタンが押されたとき----------
  Private Sub btnSend2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend2.Click
    ' A blank or all-space command is ignored; sendType 2 makes the receive handler end replies on
    ' the Delim byte.
    If Trim(txtCommand2.Text) = "" Then Exit Sub
    sendType = 2
    RepeatCnt = 1
    reSend2()
  End Sub
  '----------再度送信----------
  Private Sub reSend2()

    ' Unlike reSend, this neither waits for the previous reply nor discards the port buffers, and
    ' the bytes written are SendBuf as it stands after the CtrlEncode call.
    tmrTimer.Enabled = False
    CtrlEncode(txtCommand2.Text, SendBuf)
    If chkUnnecessary.Checked = False Or chkMust.Checked = True Then
      WriteLogList(" > " & txtCommand2.Text)
      SetSerialLog(txtCommand2.Text, " > ")
    End If


    tmrTimer.Interval = 1000   '1秒間隔でタイマー起動
    tmrTimer.Tag = nudTimeout.Value
    tmrTimer.Enabled = True
    resp = False
    RecvBuf_p = 0
    RecStr = ""

    m_Serial.Write(SendBuf, 0, SendBuf.Length)
  End Sub

  '==================================================
  '   機能：ETB,EOT,CRの中でもっとも早いものを取ってくるモジュール
  '--------------------------------------------------
  '----------ETB,EOT,CRの中でもっとも早いに設定----------
  Private Function GetMinPoint(ByVal PosETB As Integer, ByVal PosEOT As Integer, ByVal PosCR As Integer) As Integer
    ' Returns the smallest nonzero position, or 0 when InStr found none of the three. Example: ETB
    ' 5, EOT 0, CR 3 reaches the ETB-and-CR branch and returns 3.
    If PosETB <> 0 And PosEOT <> 0 And PosCR <> 0 Then
      If PosETB < PosEOT Then
        If PosCR < PosETB Then
          Return PosCR
        Else
          Return PosETB
        End If
      Else
        If PosCR < PosEOT Then
          Return PosCR
        Else
          Return PosEOT
        End If
      End If
    ElseIf PosETB <> 0 And PosEOT <> 0 Then
      If PosETB < PosEOT Then
        Return PosETB
      Else
        Return PosEOT
      End If
    ElseIf PosETB <> 0 And PosCR <> 0 Then
      If PosETB < PosCR Then
        Return PosETB
      Else
        Return PosCR
      End If
    ElseIf PosEOT <> 0 And PosCR <> 0 Then
      If PosEOT < PosCR Then
        Return PosEOT
      Else
        Return PosCR
      End If
    Else
      If PosETB <> 0 Then
        Return PosETB
      ElseIf PosEOT <> 0 Then
        Return PosEOT
      ElseIf PosCR <> 0 Then
        Return PosCR
      Else
        Return 0
      End If
    End If
  End Function

  '==================================================
  '   機能：シリアルログへ
  '--------------------------------------------------
  '----------書き込み(バイナリデータ)----------
  Public Sub SetSerialLog(ByVal resBuff() As Byte, ByVal dir As String)
    Dim fs As FileStream
    Dim logFile As String
    Dim fileName As String
    Dim resHex As String

    Dim i As Integer
    Dim sw As StreamWriter

    Try
      ' Logging needs g_log, with two exceptions: while the PID form is hidden, g_dev alone is
      ' enough, and " b " entries pass the PID-form test.
      If g_PIDForm.Visible = True Then
        If dir <> " b " Then
          If g_log = False Then Exit Sub
        End If
      End If
      If g_dev = False Then
        If g_log = False Then Exit Sub
      End If

      ' Format "s" gives the sortable date and time; its first ten characters without dashes leave
      ' yyyyMMdd, so there is one file per day.
      logFile = "Config9000Command" & Format(Now, "s").Substring(0, 10).Replace("-", "") & ".log"

      If g_ApplicationStartupPath = "" Then Exit Sub

      fileName = g_ApplicationStartupPath & "\log\" & logFile
      ' Append creates the file when needed, but the log folder must already exist; otherwise the
      ' error is logged and shown.
      fs = New System.IO.FileStream(fileName, IO.FileMode.Append)

      sw = New StreamWriter(fs, System.Text.Encoding.Default)

      resHex = ""
      For i = 0 To resBuff.Length - 1
        ' Each byte becomes [hh], e.g. 13 gives [0D].
        resHex = resHex & "[" & Hex(resBuff(i)).PadLeft(2, "0"c) & "]"
      Next i

      If chkTime.Checked = True Then
        sw.WriteLine(Format(Now, "HH:mm:ss.fff") & dir & resHex)
      Else
        sw.WriteLine(dir & resHex)
      End If

      ' Closing the writer also closes the FileStream, so the file is released after each line.
      sw.Close()
      sw = Nothing
      fs = Nothing
    Catch ex As Exception
      g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
      MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), _
              "SetSerialLog()", _
              MessageBoxButtons.OK, _
              MessageBoxIcon.Error)
    End Try

  End Sub

  Public Sub SetSerialLog(ByVal retStr As String, ByVal dir As String)
    Dim fs As FileStream
    Dim sw As StreamWriter
    Dim logFile As String
    Dim fileName As String

    Try

      If g_PIDForm.Visible = True Then
        If dir <> " b " Then
          If g_log = False Then Exit Sub
        End If
      End If
      If g_dev = False Then
        If g_log = False Then Exit Sub
        ' Outside developer mode, " - " entries are dropped even when g_log is on.
        If dir = " - " Then Exit Sub
      End If

      logFile = "Config9000Command" & Format(Now, "s").Substring(0, 10).Replace("-", "") & ".log"

      If g_ApplicationStartupPath = "" Then Exit Sub

      fileName = g_ApplicationStartupPath & "\log\" & logFile
      ' Retries every 10 ms while pumping messages until the file opens; after 100 tries (about a
      ' second) the last error goes to the Catch below, which logs and shows it.
      Dim tries As Integer = 0
      While True
        Try
          fs = New System.IO.FileStream(fileName, IO.FileMode.Append)
          Exit While
        Catch ex As Exception
          tries += 1
          If tries >= 100 Then Throw
        End Try
        Threading.Thread.Sleep(10)
        Application.DoEvents()

      End While
      sw = New StreamWriter(fs, System.Text.Encoding.Default)

      If chkTime.Checked = True Then
        sw.WriteLine(Format(Now, "HH:mm:ss.fff") & dir & retStr)
      Else
        sw.WriteLine(dir & retStr)
      End If

      sw.Close()
      sw = Nothing
      fs = Nothing
    Catch ex As Exception
      g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
      MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), _
              "SetSerialLog", _
              MessageBoxButtons.OK, _
              MessageBoxIcon.Error)
    End Try
  End Sub

End Class
