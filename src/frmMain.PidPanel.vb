' Runs the PID panel of the main form: it sends device commands (power off, erase, download,
' upload) and imports or exports gas list files through the shared g_PIDForm object. Every device
' command follows the same steps: the command text goes into txtCommand, RecvBuf_r and RecvBuf_p
' are reset, btnSend_Click sends it, and the code pumps the message loop every 10 ms until resp
' turns True or tmrTimer.Tag drops to 0, then reads the reply from RecStr. Long operations disable
' the buttons and show the progress bar and cancel button through tspbCancel(True). They restore
' both in Finally, where tspbCancel(False) reports a cancel or suspend recorded in g_Cancel and
' g_Suspend. The doNot flag keeps rdoeV_CheckedChanged from reacting while code changes the radio
' buttons or redraws the table.
Imports Config9000.General
Imports Config9000.General.IniFile
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナーで生成されたコード "

#End Region
    ''' <summary>
    ''' Three buttons share this handler. g_ConfigForm.AutoCheckOffAll(False) runs before the
    ''' prompt, and AutoCheckOffAll(True) runs when the user cancels, so leaving early restores it
    ''' first.
    ''' </summary>
    Private Sub btnPoff_Click(sender As System.Object, e As System.EventArgs) Handles btnPoff.Click, btnPoffConfig.Click, btnPoffPID.Click
        Dim mg As String = g_ClsAppMessage.GetMessage("String33")
        '【Config】機器電源OFFを行いますか？
        g_ConfigForm.AutoCheckOffAll(False)

        If MessageBox.Show(mg, "Configuration", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
            g_ConfigForm.AutoCheckOffAll(True)
            Exit Sub
        End If


        enableButton(False)

        Try
            'RO　W 機器電源OFF
            '{******************************************************************

            ' -- Edit start --
            nudTimeout.Value = 3
            ' The command is "RO,W," with nothing after the last comma. nudTimeout is set to 3
            ' first, as every device command in this file does before sending.
            txtCommand.Text = "RO,W,"
            ' Both receive counters are reset to 0 right before the send, the same order erasePID
            ' and LRW use.
            RecvBuf_r = 0
            RecvBuf_p = 0

            btnSend_Click(sender, e)

            ' DoEvents keeps the UI and the reply handling running while waiting, and Sleep(10)
            ' stops the loop from spinning. The loop ends when resp becomes True or tmrTimer.Tag
            ' reaches 0. Unlike erasePID, a timeout here shows no message.
            Do While resp = False
                System.Windows.Forms.Application.DoEvents()
                System.Threading.Thread.Sleep(10)
                If tmrTimer.Tag = 0 Then
                    Exit Do
                End If
            Loop
            ' RecStr is cleared without being checked, so this command's reply content is not
            ' examined.
            RecStr = ""
            ' -- Edit end --
            '}******************************************************************

        Catch ex As Exception
            enableButton(True)
        Finally


        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation and then runs erasePID with the buttons disabled. Finally re-enables
    ''' them whatever happens. An exception leaves result False, so no completion message appears.
    ''' </summary>
    Private Sub btnErasePID_Click(sender As System.Object, e As System.EventArgs) Handles btnErasePID.Click
        Dim result As Boolean
        If MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_013"), "PID", _
            System.Windows.Forms.MessageBoxButtons.OKCancel, _
            System.Windows.Forms.MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        '内容を削除します。よろしいですか？
        enableButton(False)

        Try
            result = erasePID()
        Catch ex As Exception

        Finally
            enableButton(True)
        End Try

        ' The completion message appears only when erasePID returned True. erasePID already shows
        ' its own error boxes for timeouts, refusals and failed confirmations.
        If result Then _
            MessageBox.Show(g_ClsAppMessage.GetMessage("String4"), "Configuration", _
            System.Windows.Forms.MessageBoxButtons.OK, _
            System.Windows.Forms.MessageBoxIcon.Information)
        '【Config】コマンドの実行が完了しました。
    End Sub

    ''' <summary>
    ''' The file filters depend on the user level and on g_PIDForm.g_eV. Each eV value has its own
    ''' gas list extension (.pgl, .pxl or .pul). If g_eV matches none of the three strings, Filter
    ''' stays unset.
    ''' </summary>
    Private Sub btnImportPID_Click(sender As System.Object, e As System.EventArgs) Handles btnImportPID.Click
        Try
            Dim objDialog As New OpenFileDialog
            If nUserLevel >= UserLevel.SuperUser Then
                '開くファイルの種類を設定する
                Select Case g_PIDForm.g_eV
                    Case "10.6 eV"
                        ' SuperUser and above also get a CSV entry. FilterIndex is 1-based, so the
                        ' 2 set below preselects CSV.
                        objDialog.Filter = _
                            "10.6 eV PID Gas List Files (*.pgl)|*.pgl|CSV Files (*.csv)|*.csv|All Files (*.*)|*.*"
                    Case "10.0 eV"
                        objDialog.Filter = _
                            "10.0 eV PID Gas List Files (*.pxl)|*.pxl|CSV Files (*.csv)|*.csv|All Files (*.*)|*.*"
                    Case "11.7 eV"
                        objDialog.Filter = _
                            "11.7 eV PID Gas List Files (*.pul)|*.pul|CSV Files (*.csv)|*.csv|All Files (*.*)|*.*"
                End Select

                'デフォルトで選択されるようにする
                objDialog.FilterIndex = 2
            Else
                Select Case g_PIDForm.g_eV
                    Case "10.6 eV"
                        objDialog.Filter = _
                            "10.6 eV PID Gas List Files (*.pgl)|*.pgl|All Files (*.*)|*.*"
                    Case "10.0 eV"
                        objDialog.Filter = _
                            "10.0 eV PID Gas List Files (*.pxl)|*.pxl|All Files (*.*)|*.*"
                    Case "11.7 eV"
                        objDialog.Filter = _
                            "11.7 eV PID Gas List Files (*.pul)|*.pul|All Files (*.*)|*.*"
                End Select
                ' Lower levels see only the eV-specific gas list type and All Files, and index 1
                ' preselects the gas list type.
                objDialog.FilterIndex = 1
            End If

            'ダイアログを表示する
            If objDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'OKボタンがクリックされたとき

                Dim result As DialogResult
                ' Seizo users are not asked; No is passed to ImportPID for them. Other users pick
                ' Yes or No, Cancel abandons the import, and the chosen DialogResult goes to
                ' ImportPID unchanged.
                If nUserLevel = UserLevel.Seizo Then
                    result = DialogResult.No
                Else
                    Dim mg As String = g_ClsAppMessage.GetMessage("STRING_PID_023")
                    '新規のデータを追記しますか？
                    result = MessageBox.Show(mg, _
                        "PID", _
                        MessageBoxButtons.YesNoCancel, _
                        MessageBoxIcon.Question)
                    If result = DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If

                g_PIDForm.ImportPID(objDialog.FileName, result)
            End If

        Catch ex As Exception
            ' When g_dev is set, the exception text is shown with STRING_PID_001 as the caption.
            ' Otherwise only the STRING_PID_001 message is shown, with "PID" as the caption.
            If g_dev Then
                MessageBox.Show(ex.Message, g_ClsAppMessage.GetMessage("STRING_PID_001"), _
                              MessageBoxButtons.OK, _
                              MessageBoxIcon.Error)
            Else
                MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_001"), "PID", _
                               MessageBoxButtons.OK, _
                               MessageBoxIcon.Error)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Export uses the same level-based filters as import. Only the SuperUser path pre-fills the
    ''' file name with g_PIDForm.g_ListVersion and can write CSV.
    ''' </summary>
    Private Sub btnExportPID_Click(sender As System.Object, e As System.EventArgs) Handles btnExportPID.Click
        Try
            Dim objDialog As New SaveFileDialog
            If nUserLevel >= UserLevel.SuperUser Then
                '開くファイルの種類を設定する
                Select Case g_PIDForm.g_eV
                    Case "10.6 eV"
                        objDialog.Filter = _
                            "10.6 eV PID Gas List Files (*.pgl)|*.pgl|CSV Files (*.csv)|*.csv|All Files (*.*)|*.*"
                    Case "10.0 eV"
                        objDialog.Filter = _
                            "10.0 eV PID Gas List Files (*.pxl)|*.pxl|CSV Files (*.csv)|*.csv|All Files (*.*)|*.*"
                    Case "11.7 eV"
                        objDialog.Filter = _
                            "11.7 eV PID Gas List Files (*.pul)|*.pul|CSV Files (*.csv)|*.csv|All Files (*.*)|*.*"
                End Select

                'デフォルトで選択されるようにする
                objDialog.FilterIndex = 2
                objDialog.FileName = g_PIDForm.g_ListVersion
                If objDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    ' The format comes from the last four characters of the chosen name, compared
                    ' without case: "gas.PUL" goes to SavePglFile, while "gas.csv" or any other
                    ' ending, including a name picked under All Files, goes to SaveCsvFile. A name
                    ' shorter than four characters makes Substring throw, which lands in the Catch
                    ' below.
                    If objDialog.FileName.Substring(objDialog.FileName.Length - 4).ToUpper = ".PGL" _
                        Or objDialog.FileName.Substring(objDialog.FileName.Length - 4).ToUpper = ".PXL" _
                        Or objDialog.FileName.Substring(objDialog.FileName.Length - 4).ToUpper = ".PUL" Then
                        g_PIDForm.SavePglFile(objDialog.FileName)
                    Else
                        'CSV形式で保存
                        g_PIDForm.SaveCsvFile(objDialog.FileName, g_PIDForm.g_SelectedPID, g_PIDForm.g_ListVersion, True)
                    End If

                    ' g_edit_sts is cleared before the title is built, so the IIf always gives ""
                    ' and the title becomes TitleStr, " - ", a space and the file name. IIf still
                    ' evaluates both branches, so GetMessage is called anyway.
                    g_PIDForm.g_edit_sts = False
                    g_PIDForm.Text = g_PIDForm.TitleStr + " - " & IIf(g_PIDForm.g_edit_sts, g_ClsAppMessage.GetMessage("STRING_PID_024"), "") & " " & objDialog.FileName & " "

                End If

            Else
                Select Case g_PIDForm.g_eV
                    Case "10.6 eV"
                        objDialog.Filter = _
                            "10.6 eV PID Gas List Files (*.pgl)|*.pgl|All Files (*.*)|*.*"
                    Case "10.0 eV"
                        objDialog.Filter = _
                            "10.0 eV PID Gas List Files (*.pxl)|*.pxl|All Files (*.*)|*.*"
                    Case "11.7 eV"
                        objDialog.Filter = _
                            "11.7 eV PID Gas List Files (*.pul)|*.pul|All Files (*.*)|*.*"
                End Select
                ' Below SuperUser, every save goes through SavePglFile, whatever extension the
                ' user typed.
                objDialog.FilterIndex = 1
                If objDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    g_PIDForm.SavePglFile(objDialog.FileName)
                    g_PIDForm.g_edit_sts = False
                    g_PIDForm.Text = g_PIDForm.TitleStr + " - " & IIf(g_PIDForm.g_edit_sts, g_ClsAppMessage.GetMessage("STRING_PID_024"), "") & " " & objDialog.FileName & " "
                End If
            End If
        Catch ex As Exception

            If g_dev Then
                MessageBox.Show(ex.Message, g_ClsAppMessage.GetMessage("STRING_PID_001"), _
                              MessageBoxButtons.OK, _
                              MessageBoxIcon.Error)
            Else
                MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_001"), "PID", _
                               MessageBoxButtons.OK, _
                               MessageBoxIcon.Error)
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Checked makes the left splitter movable, gives it the right container's splitter width, and
    ''' centers it on the form width minus PANEL_WIDTH using integer division. For example, a width
    ''' of 1000 and a PANEL_WIDTH of 300 give 350. Unchecked fixes it at width 1 and pushes it to
    ''' Width - 1, which leaves the second panel almost no room.
    ''' </summary>
    Private Sub chkEditUsual_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkEditUsual.CheckedChanged
        If chkEditUsual.Checked Then
            g_PIDForm.cntnLeft.IsSplitterFixed = False
            g_PIDForm.cntnLeft.SplitterWidth = g_PIDForm.cntnRight.SplitterWidth
            g_PIDForm.cntnLeft.SplitterDistance = (Me.Width - g_PIDForm.PANEL_WIDTH) \ 2
        Else
            g_PIDForm.cntnLeft.IsSplitterFixed = True
            g_PIDForm.cntnLeft.SplitterWidth = 1
            g_PIDForm.cntnLeft.SplitterDistance = g_PIDForm.cntnLeft.Width - g_PIDForm.cntnLeft.SplitterWidth
        End If
    End Sub

    ''' <summary>
    ''' Three radio buttons share this handler. The Nothing check covers events raised before
    ''' g_PIDForm exists, and doNot makes changes done by code return at once. sender.checked is
    ''' late-bound, so only the button that became checked acts; the event from the button being
    ''' unchecked is ignored.
    ''' </summary>
    Private Sub rdoeV_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdo117eV.CheckedChanged, rdo100eV.CheckedChanged, rdo106eV.CheckedChanged
        If g_PIDForm Is Nothing Then
            Exit Sub
        End If
        If doNot Then
            Exit Sub
        End If
        If sender.checked = True Then

            Dim IsEV As Boolean
            g_PIDForm.eVselect(sender, IsEV)
            ' When IsEV is True after eVselect, the button matching g_PIDForm.g_eV is checked
            ' while doNot is set. This keeps the CheckedChanged events it raises from calling
            ' eVselect again.
            If IsEV Then
                doNot = True
                Select Case g_PIDForm.g_eV
                    Case "10.6 eV"
                        rdo106eV.Checked = True
                    Case "10.0 eV"
                        rdo100eV.Checked = True
                    Case "11.7 eV"
                        rdo117eV.Checked = True
                End Select
                doNot = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends "LC" and then "LE", each as "&lt;cmd&gt;,W,&lt;eV_idx as two hex digits&gt;", for
    ''' example "LC,W,01". Each command must get an ACK reply and pass cmdConfirm with
    ''' "&lt;cmd&gt;,C,". The result is True only if both commands pass. On any failure, c still
    ''' names the command that failed, and Finally hands it to FailCmdStr.
    ''' </summary>
    Public Function erasePID() As Boolean
        Dim Ret As Boolean = False
        System.Windows.Forms.Application.UseWaitCursor = True
        nudTimeout.Value = 3
        Dim c As String = "LC"
        Try
            While True

                ' ToString("X2") gives two uppercase hex digits, so an eV_idx of 10 becomes "0A".
                txtCommand.Text = c & ",W," & Device.eV_idx.ToString("X2")
                RecvBuf_r = 0
                RecvBuf_p = 0

                btnSend_Click(New Object(), New System.EventArgs())

                Do While resp = False
                    System.Windows.Forms.Application.DoEvents()
                    System.Threading.Thread.Sleep(10)
                    If tmrTimer.Tag = 0 Then
                        Exit Do
                    End If
                Loop
                ' The wait loop can also end because resp became True. Tag = 0 after the loop is
                ' what marks a timeout.
                If tmrTimer.Tag = 0 Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), _
                     "erasePID", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    'タイムアウトがしました。
                    Return Ret
                End If

                ' Mid is 1-based and takes six characters starting at the sixth: the five
                ' characters of "LC,W," or "LE,W," plus one for ACK. The first five reply
                ' characters are not checked.
                If Mid(RecStr, 6, 6) <> c & ",W," & ACK Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), _
                    "erasePID", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    'コマンドがサポートされていません。
                    Return Ret
                End If

                Dim confirmCode As Integer = 0

                ' On failure, confirmCode tells the cases apart: -1 and -2 show nothing here, and -3
                ' shows the String55 error. Suspend and cancel are checked before confirmCode.
                If Not cmdConfirm(c + ",C,", confirmCode) Then
                    If g_Suspend Then
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String50"), _
                      "erasePID", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        'サスペンドしました。
                    ElseIf g_Cancel Then
                        MessageBox.Show(g_ClsAppMessage.GetMessage("String12"), _
                                   "Configuration", _
                                   MessageBoxButtons.OK, _
                                   MessageBoxIcon.Information)
                        'キャンセルしました。
                    Else
                        If confirmCode = -1 Or confirmCode = -2 Then
                        ElseIf confirmCode = -3 Then
                            MessageBox.Show(g_ClsAppMessage.GetMessage("String55"), _
                                                         "erasePID", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            'Measurement MC値エラーです。
                            '取得中の動作を中止してください。
                        End If
                    End If
                    Return Ret
                End If


                ' The first pass runs "LC". After it succeeds, c becomes "LE" for a second pass,
                ' and the loop ends only after "LE" succeeds.
                If c.Equals("LE") Then
                    Exit While
                End If

                c = "LE"
            End While

            Ret = True
        Catch ex As Exception
            ' Exceptions are logged with their stack trace in RELEASE mode and shown as the
            ' generic Message000 box. Ret stays False, so FailCmdStr still runs.
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message + vbCrLf + ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), _
                  "erasePID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally also runs after the early Returns, so the wait cursor is cleared on every
            ' path and FailCmdStr receives the failing command.
            System.Windows.Forms.Application.UseWaitCursor = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
            If Not Ret Then
                FailCmdStr(c)
            End If
        End Try

        Return Ret
    End Function

    ''' <summary>
    ''' Sends one "LR" write and checks only for the ACK reply; unlike erasePID there is no
    ''' cmdConfirm step. The outer Try/Finally clears the wait cursor even after the early Returns
    ''' in the inner block.
    ''' </summary>
    Public Function LRW() As Boolean
        Dim Ret As Boolean = False
        System.Windows.Forms.Application.UseWaitCursor = True
        nudTimeout.Value = 3
        Try
            Dim c As String

            Try
                c = "LR,W," & Device.eV_idx.ToString("X2") & ","
                ' PadRight on an empty string gives 28 "0" characters. For eV_idx 2 the command
                ' becomes "LR,W,02,00," followed by those 28 zeros.
                c = c & "00" & "," & "".PadRight(28, "0")

                txtCommand.Text = c
                RecvBuf_r = 0
                RecvBuf_p = 0

                btnSend_Click(New Object(), New System.EventArgs())

                Do While resp = False
                    System.Windows.Forms.Application.DoEvents()
                    System.Threading.Thread.Sleep(10)
                    If tmrTimer.Tag = 0 Then
                        Exit Do
                    End If
                Loop
                If tmrTimer.Tag = 0 Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String7"), _
                     "LRW", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    'タイムアウトがしました。
                    Return Ret
                End If

                If Mid(RecStr, 6, 6) <> "LR,W," & ACK Then
                    MessageBox.Show(g_ClsAppMessage.GetMessage("String14"), _
                    "LRW", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    'コマンドがサポートされていません。
                    Return Ret
                End If

                Ret = True
            Catch ex As Exception
                g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message + vbCrLf + ex.StackTrace)
                MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), _
                      "LRW", MessageBoxButtons.OK, MessageBoxIcon.Error)
                'エラー：</sflag=1,1>発生元：<sflag=1,3>...<sflag=1,0>
            End Try
        Finally
            System.Windows.Forms.Application.UseWaitCursor = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
        Return Ret
    End Function

    ''' <summary>
    ''' Reads the PID data from the device into the table. g_FailsCmd is cleared first, and the grid
    ''' is disabled while the commands run.
    ''' </summary>
    Private Sub btnDownloadPID_Click(sender As System.Object, e As System.EventArgs) Handles btnDownloadPID.Click
        Dim msg As String = g_ClsAppMessage.GetMessage("STRING_PID_033")
        'pid.iniからデータをダウンロードして、データテーブルに設定します。よろしいですか？
        If MessageBox.Show(msg, "PID", _
          System.Windows.Forms.MessageBoxButtons.OKCancel, _
          System.Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        enableButton(False)
        tspbCancel(True)
        nudTimeout.Value = 3
        Dim response As String = ""
        Dim result As Boolean = False
        Dim cancelled As Boolean = False
        System.Windows.Forms.Application.UseWaitCursor = True
        g_FailsCmd = ""
        Try

            g_PIDForm.gridGasTable.Enabled = False
            ' result starts False, so G1R always runs. Each later step runs only while the earlier
            ' ones returned False. A True result leads to the String25 warning below, and False
            ' leads to the completion message.
            If Not result Then result = G1R()
            If Not result Then result = LNR()
            If Not result Then result = LIR()

        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message + vbCrLf + ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), _
                   "DownloadPID", MessageBoxButtons.OK, MessageBoxIcon.Error)
            'エラー：</sflag=1,1>発生元：<sflag=1,3>...<sflag=1,0>
        Finally
            g_PIDForm.gridGasTable.Enabled = True
            System.Windows.Forms.Application.UseWaitCursor = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' tspbCancel(False) hides the progress controls. It returns True after showing its own
            ' cancel or suspend message, and then the table is not redrawn and no result message
            ' follows.
            cancelled = tspbCancel(False)
            enableButton(True)
        End Try
        If cancelled Then Exit Sub
        ''ダウンロードおよびupload中はDisp2Buff　Butterを呼び出さないようにする
        doNot = True
        g_PIDForm.Buff2Disp()
        ''doNotの使用を終了。
        doNot = False
        ' result holds the last value returned in the G1R, LNR, LIR chain. True gives the String25
        ' warning; False gives the completion message.
        If result Then
            MessageBox.Show(g_ClsAppMessage.GetMessage("String25"), _
                     "DownloadPID", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            'DownloadPIDは、取得中です。
            'データリストを確認してください。
        Else
            MessageBox.Show(g_ClsAppMessage.GetMessage("String4"), "Configuration", _
                System.Windows.Forms.MessageBoxButtons.OK, _
                System.Windows.Forms.MessageBoxIcon.Information)
            '【Config】コマンドの実行が完了しました。
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the progress bar and cancel button. When hiding with g_Cancel or g_Suspend
    ''' set, it shows the matching message and returns True, checking cancel before suspend and
    ''' leaving both flags set. Otherwise it clears both flags and returns False, so a call with
    ''' True starts each operation with the flags cleared.
    ''' </summary>
    Friend Function tspbCancel(ByVal Visible As Boolean) As Boolean

        tspbMain.Visible = Visible
        btnCancel.Visible = Visible
        If Not Visible AndAlso g_Cancel Then
            MessageBox.Show(g_ClsAppMessage.GetMessage("String12"), _
                   "Configuration", _
                   MessageBoxButtons.OK, _
                   MessageBoxIcon.Information)
            'キャンセルしました。
            Return True
        ElseIf Not Visible AndAlso g_Suspend Then
            MessageBox.Show(g_ClsAppMessage.GetMessage("String50"), _
                   "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
            'サスペンドしました。
            Return True
        End If
        g_Suspend = False
        g_Cancel = False


        Return False
    End Function

    ''' <summary>
    ''' Uploads the table to the device. Seizo users upload once for each eV (10.6, 10.0, then
    ''' 11.7), and other users upload once for the current eV. res starts as OK and becomes Abort
    ''' when uploadPID returns False.
    ''' </summary>
    Private Sub btnUploadPID_Click(sender As System.Object, e As System.EventArgs) Handles btnUploadPID.Click
        Dim res As DialogResult = DialogResult.OK
        Dim cancelled As Boolean = False
        Dim str As String
        str = g_ClsAppMessage.GetMessage("STRING_PID_034")

        'データテーブルをpid.iniにアップロードしますよろしいですか？
        If MessageBox.Show(str, "PID", _
          System.Windows.Forms.MessageBoxButtons.OKCancel, _
          System.Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        enableButton(False)
        tspbCancel(True)
        Try
            g_PIDForm.gridGasTable.Enabled = False
            Dim rdoeVs(2) As RadioButton
            '機器の設定がeV変更機能を持っている場合
            rdoeVs(0) = rdo106eV
            rdoeVs(1) = rdo100eV
            rdoeVs(2) = rdo117eV
            System.Windows.Forms.Application.UseWaitCursor = True
            Dim isUploaded As Boolean
            If nUserLevel = UserLevel.Seizo Then
                For I As Integer = 0 To rdoeVs.Length - 1

                    ' All three buttons are unchecked first, so the later Checked = True is always
                    ' a real change. That raises CheckedChanged, and eVselect then runs for each
                    ' eV, even for the button that was checked before. The events raised by
                    ' unchecking are ignored because the sender is not checked.
                    rdoeVs(I).Checked = False
                Next

                For I As Integer = 0 To rdoeVs.Length - 1
                    rdoeVs(I).Checked = True
                    isUploaded = uploadPID()

                    ' A cancel or suspend stops the loop without changing res. tspbCancel(False)
                    ' in Finally then returns True and the handler exits before the result
                    ' message.
                    If g_Cancel OrElse g_Suspend Then
                        Exit For
                    ElseIf Not isUploaded Then
                        res = DialogResult.Abort
                        Exit For
                    End If
                Next
            Else
                isUploaded = uploadPID()

                If Not isUploaded Then
                    res = DialogResult.Abort
                End If
            End If

        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message + vbCrLf + ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), _
                   "UploadPID", MessageBoxButtons.OK, MessageBoxIcon.Error)
            'エラー：</sflag=1,1>発生元：<sflag=1,3>...<sflag=1,0>
        Finally
            g_PIDForm.gridGasTable.Enabled = True
            System.Windows.Forms.Application.UseWaitCursor = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
            cancelled = tspbCancel(False)
            enableButton(True)
        End Try
        If cancelled Then Exit Sub

        ' OK gives the STRING_PID_011 completion message, and Abort gives the STRING_PID_012
        ' failure message.
        Select Case res
            Case DialogResult.OK
                MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_011"), _
                               "PID", _
                               MessageBoxButtons.OK, _
                               MessageBoxIcon.Information)
                'pid.iniファイルへアップロードが完了しました。
            Case DialogResult.Abort
                MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_012"), _
                            "PID", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
                'アップロード機能に失敗しました。

        End Select

    End Sub
End Class
