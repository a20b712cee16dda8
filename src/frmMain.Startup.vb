' Startup, mode switching and serial-port housekeeping for the main MDI form. Load holds a named
' mutex so only one instance runs, reads command-line switches, creates the log folder and log
' file, reads the ini file, and fills the serial-setting lists. It then creates the shared cls9000
' objects and the child forms, asks for a password whose type sets the user level and which
' buttons are shown, starts a background COM-check thread and enters Config mode. The Config, PID
' and R sensor modes each hide the other modes' panels and child forms, while the debug tab
' toggles on its own. Serial error and pin events arrive off the UI thread and are handed to the
' UI thread with BeginInvoke.
Option Strict Off
Option Explicit On

Imports System
Imports System.IO
Imports System.IO.Ports
Imports System.Threading
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' InitializeComponent creates the designer controls, and Load fills and toggles them, so it
    ''' must run before Load.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "KeyDownアクション"
    ''' <summary>
    ''' Only when the program was started with the /DE switch (g_dev) do Ctrl+Shift+D, R, C and P
    ''' toggle the debug tab, R sensor mode, Config mode and PID mode; in any other case the key is
    ''' ignored here.
    ''' </summary>
    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If g_dev = True Then
            If e.Shift And e.Control And e.KeyCode = Keys.D Then
                debugMode()
            ElseIf e.Shift And e.Control And e.KeyCode = Keys.R Then
                RsensorMode()
            ElseIf e.Shift And e.Control And e.KeyCode = Keys.C Then
                ConfigMode()
            ElseIf e.Shift And e.Control And e.KeyCode = Keys.P Then
                PIDMode()
            End If
        End If
    End Sub
#End Region

#Region "パスワードの種類によってボタンの表示"
    ''' <summary>
    ''' Runs once from Load after the password dialog. Each case sets only the controls it names,
    ''' and any other control keeps the state it already had. For example, the User case leaves
    ''' btnExportPID alone, and the GasSelect case does not touch btnReadFileAll or btnWriteFileAll.
    ''' </summary>
    Private Sub PasswordCaseSettings()
        Select Case g_PasswordType
            Case enumPasswordTypes.enumUser
                btnReadFileAll.Visible = False
                btnWriteFileAll.Visible = False
                btn2Rloader.Visible = False
                btnChangePassword.Visible = True

                grpSuffix.Visible = False
                btn2Rloader4PID.Visible = False
            Case enumPasswordTypes.enumMaintenance
                btnReadFileAll.Visible = False
                btnWriteFileAll.Visible = False
                btnChangePassword.Visible = True

                grpSuffix.Visible = False
                btn2Rloader.Visible = False
                btn2Rloader4PID.Visible = False
            Case enumPasswordTypes.enumGasSelect
                btn2Rloader.Visible = False
                btn2Rloader4PID.Visible = False

                btnChangePassword.Visible = False
                grpSuffix.Visible = False
            Case enumPasswordTypes.enumTecnical
                btnReadFileAll.Visible = True
                btnWriteFileAll.Visible = True
                btn2Rloader.Visible = True

                btnChangePassword.Visible = False
                grpSuffix.Visible = True

                ' Technical sees the R loader for PID but has the PID export, import, download and
                ' chkEditUsual hidden, whereas Factory leaves those as they are and also shows
                ' btnErasePID.
                btn2Rloader4PID.Visible = True
                btnExportPID.Visible = False
                btnImportPID.Visible = False
                btnDownloadPID.Visible = False
                chkEditUsual.Visible = False
                '2023.08.23 追加
            Case enumPasswordTypes.enumFactory
                btnReadFileAll.Visible = True
                btnWriteFileAll.Visible = True
                btn2Rloader.Visible = True

                btnChangePassword.Visible = False
                grpSuffix.Visible = True

                btn2Rloader4PID.Visible = True
                btnErasePID.Visible = True
        End Select

    End Sub
#End Region

#Region "Configモードの表示/非表示"
    ''' <summary>
    ''' Only pnlConfig is toggled. The R1–R3 forms, the R loader panel and PID mode are hidden in
    ''' both directions, and the Config form is shown with its timer running even when the panel is
    ''' switched off.
    ''' </summary>
    Private Sub ConfigMode()
        ''-- Configモード　でを隠す
        If pnlConfig.Visible = True Then
            WriteLogList(" --- Config Mode Off")
            pnlConfig.Visible = False
        Else
            WriteLogList(" --- Config Mode On")
            pnlConfig.Visible = True
        End If
        ' The forms are minimized before they are hidden, so they come back minimized if they are
        ' made visible again.
        R1.WindowState = FormWindowState.Minimized
        R2.WindowState = FormWindowState.Minimized
        R3.WindowState = FormWindowState.Minimized
        R1.Visible = False
        R2.Visible = False
        R3.Visible = False
        pnlRloader.Visible = False

        g_PIDForm.Visible = False
        pnlPID.Visible = False

        g_ConfigForm.Visible = True
        g_ConfigForm.Timer1.Enabled = True
    End Sub
#End Region
#Region "PIDモードの表示/非表示"
    ''' <summary>
    ''' The Config form's timer is stopped along with hiding it, so it does not keep ticking while
    ''' PID mode is in front; the PID form is shown whether the panel was toggled on or off.
    ''' </summary>
    Private Sub PIDMode()
        ''-- PIDモード　を隠す
        R1.WindowState = FormWindowState.Minimized
        R2.WindowState = FormWindowState.Minimized
        R3.WindowState = FormWindowState.Minimized
        R1.Visible = False
        R2.Visible = False
        R3.Visible = False
        pnlRloader.Visible = False

        g_ConfigForm.Visible = False
        pnlConfig.Visible = False
        g_ConfigForm.Timer1.Enabled = False

        ''-- PIDモード　を隠す
        If pnlPID.Visible = False Then
            WriteLogList(" --- PID Mode On")
            pnlPID.Visible = True
        Else
            WriteLogList(" --- PID Mode Off")
            pnlPID.Visible = False
        End If
        g_PIDForm.Visible = True
    End Sub
#End Region

#Region "Rセンサーモードの表示/非表示"
    ''' <summary>
    ''' Unlike the other modes, R sensor mode leaves R1–R3 as they are and only hides the Config and
    ''' PID views.
    ''' </summary>
    Private Sub RsensorMode()
        'Rsensor(切り替え操作)    configは表示しない　R1～R3はそのまま
        g_ConfigForm.Visible = False
        pnlConfig.Visible = False
        g_ConfigForm.Timer1.Enabled = False
        g_PIDForm.Visible = False
        pnlPID.Visible = False
        If pnlRloader.Visible = False Then
            WriteLogList(" --- R sensor Mode On")
            ' With dummy sender and arguments, the R1 radio-button handler is called so the view
            ' refreshes as if R1 had just been selected.
            pnlRloader.Visible = True

            ''-- PVモルガン　表示
            rdoR1_CheckedChanged(New Object, New EventArgs)
        Else
            WriteLogList(" --- R sensor Mode Off")
            pnlRloader.Visible = False
        End If
    End Sub
#End Region

#Region "Debugモードの表示/非表示"
    ''' <summary>
    ''' Debug mode touches only tabCmdOpt and does not affect any other mode's panels.
    ''' </summary>
    Private Sub debugMode()
        ''-- debugモード　を隠す
        If tabCmdOpt.Visible = True Then
            WriteLogList(" --- Debug Mode Off")
            tabCmdOpt.Visible = False
        Else
            WriteLogList(" --- Debug Mode On")
            tabCmdOpt.Visible = True
        End If
    End Sub
#End Region

#Region "PIDパラメータ書き込み確認"
    ''' <summary>
    ''' PIDパラメータ書き込み確認
    ''' </summary>
    ''' <returns>True:PID書込み有り、False:PID書込停止</returns>
    ''' <remarks></remarks>
    Friend Function checkPID() As Boolean
        ' The function returns False as soon as any query gets an empty reply; it becomes True
        ' only after every required reply has arrived.
        checkPID = False
        Dim ts As String
        Dim str As String
        ts = ConfigSend("GM,R,")
        If ts <> "" Then
            ' Replies are cut the same way each time: the first five characters are dropped, then
            ' everything from the last ETX on. For example, five header characters + "DATA" + ETX
            ' + "cc" becomes "DATA" + ETX + "cc", InStrRev finds ETX at 5, and Mid(str, 1, 4)
            ' gives "DATA".
            str = Mid(ts, 6)
            str = Mid(str, 1, InStrRev(str, ETX) - 1)
            Device.setResponse(str, 0)
        Else
            Return checkPID
        End If
        ' GM and GJ are both passed to Device.setResponse before the loop, because the loop reads
        ' Device.cmdGM and Device.cmdGJ.
        ts = ConfigSend("GJ,R,")
        If ts <> "" Then
            str = Mid(ts, 6)
            str = Mid(str, 1, InStrRev(str, ETX) - 1)
            Device.setResponse(str, 0)
        Else
            Return checkPID
        End If
        Dim payload As String
        ' Only channels 3 to 5 are checked. A channel is skipped when its cmdGM entry is 0 or its
        ' GJ sensor type is not PIF.
        For i As Integer = 0 To 2
            If Device.cmdGM.R.Ch(3 + i) = 0 Then
                Continue For
            End If
            If Device.cmdGJ.R.Ch(3 + i).SensorType <> cls9000.SensorType.PIF Then
                Continue For
            End If
            ' The channel index is sent as two hex digits, so i = 2 sends "G1,R,02".
            ts = ConfigSend("G1,R," & i.ToString("X2"))
            If ts <> "" Then
                payload = Mid(ts, 6)
                payload = Mid(payload, 1, InStrRev(payload, ETX) - 1)
                ' Device.flag is True only while the G1 reply is handed over, and is cleared
                ' straight after.
                Device.flag = True
                Device.setResponse(payload, 0)
                Device.flag = False
            Else
                Return checkPID
            End If
        Next
        checkPID = True
    End Function
#End Region

    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Static keeps the mutex, and so the single-instance lock, for as long as the form lives.
        Static mutex As New Mutex(False, "Config9000")
        Try
            ' doNot stays True for the whole of Load and is reset only at the end of the Try
            ' block, so it remains True if an exception skips that line.
            doNot = True
            ' WaitOne(0) returns at once. If another process already owns the "Config9000" mutex,
            ' this second instance ends here.
            If mutex.WaitOne(0, False) = False Then
                End
            End If

            ' The culture name, such as "ja-JP", picks the window title below.
            curCul = Thread.CurrentThread.CurrentCulture.ToString()

            Dim Args() As String
            Args = System.Environment.GetCommandLineArgs
            ' Switches are compared in upper case, so "/de" works too. The first argument is the
            ' executable path, which matches no case, and unknown switches are ignored.
            For Each arg As String In Args
                Select Case arg.ToUpper()
                    Case "/DE"
                        g_dev = True
                    Case "/DEB"
                        g_debug = True
                    Case "/OEM"
                        g_oem = True
                    Case "/LOG"
                        g_log = True
                End Select
            Next
            g_ClsAppMessage = New General.AppMessage

            ' ReDim with 16 gives 17 elements, indices 0 to 16.
            ReDim Dumps.Adrs(16)
            ReDim Dumps.HexStr(16)
            RecvBuf_p = 0
            Me.cmbDelim.SelectedIndex = 1
            Me.cmbDelim2.SelectedIndex = 1
            If curCul = "ja-JP" Then
                Me.Text = "Config9000 Pno.08271 (" & Application.ProductVersion & ")"
            Else
                Me.Text = "Config9000 Pno.08272 (" & Application.ProductVersion & ")"
            End If

            '　フォルダの存在をチェックする。存在しない場合
            '　ディレクトリの作成
            g_ApplicationStartupPath = CurDir()
            Try
                ' The log folder is created under the current directory taken from CurDir, which
                ' is not necessarily the executable's folder. If it cannot be created, the program
                ' ends.
                If System.IO.Directory.Exists(g_ApplicationStartupPath & "\log") = False Then
                    System.IO.Directory.CreateDirectory(g_ApplicationStartupPath & "\log")
                End If
            Catch ex As Exception
                MessageBox.Show(g_ClsAppMessage.GetMessage("String44"), "log folder", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End Try
            g_AppLog = New General.AppLog
            g_AppLog.Mode = General.AppLog.EnumLogMode.RELEASE
            Dim tempStr As String
            ' The sortable "s" format gives yyyy-MM-ddTHH:mm:ss, and the three replaces turn it
            ' into yyyyMMdd-HHmmss, which leaves no colons in the file name.
            tempStr = Format(Now, "s")

            tempStr = tempStr.Replace("-", "")
            tempStr = tempStr.Replace(":", "")
            tempStr = tempStr.Replace("T", "-")
            g_AppLog.Open(g_ApplicationStartupPath & "\log\Config9000sys" & tempStr & ".log", 2)
            ''''2017.08.24　ログはリリースまで
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "Start " & Application.ProductVersion)
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim cRCode As Integer
            cRCode = ReadIniFile()
            ' A nonzero result ends the program, as a missing log folder does above.
            If cRCode <> 0 Then
                MessageBox.Show(g_ClsAppMessage.GetMessage("String1"), "ini file", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If
            ' These fixed serial settings are set after ReadIniFile and are the values preselected
            ' in the combo boxes below.
            g_BaudRate = 921600
            g_Parity = "Even"
            g_DataBits = 8
            g_StopBits = "One"
            g_Handshake = "None"
            g_MainForm = Me '15.03.11

            Me.cmbCOM.Items.Clear()
            Const KEY_VALUE As String = "HARDWARE\DEVICEMAP\SERIALCOMM"
            ' Each value under SERIALCOMM is a port name such as COM1, and it is added to both
            ' cmbCOM and cmbCOMM. If the key is missing, both lists get no ports; only cmbCOM was
            ' cleared first.
            Dim com_regkey As RegistryKey = Registry.LocalMachine.OpenSubKey(KEY_VALUE)
            If Not com_regkey Is Nothing Then
                Dim names() As String = Nothing
                names = com_regkey.GetValueNames()
                For i As Integer = 0 To names.GetUpperBound(0)
                    Me.cmbCOM.Items.Add(com_regkey.GetValue(names(i)))
                    cmbCOMM.Items.Add(com_regkey.GetValue(names(i)))
                Next
                com_regkey.Close()
            End If

            Me.cmbBaudRate.Items.Clear()
            Me.cmbBaudRate.Items.Add(300)
            Me.cmbBaudRate.Items.Add(600)
            Me.cmbBaudRate.Items.Add(1200)
            Me.cmbBaudRate.Items.Add(2400)
            Me.cmbBaudRate.Items.Add(4800)
            Me.cmbBaudRate.Items.Add(9600)
            Me.cmbBaudRate.Items.Add(14400)
            Me.cmbBaudRate.Items.Add(19200)
            Me.cmbBaudRate.Items.Add(38400)
            Me.cmbBaudRate.Items.Add(57600)
            Me.cmbBaudRate.Items.Add(115200)
            Me.cmbBaudRate.Items.Add(128000)
            Me.cmbBaudRate.Items.Add(230400)
            Me.cmbBaudRate.Items.Add(256000)
            Me.cmbBaudRate.Items.Add(460800)
            Me.cmbBaudRate.Items.Add(921600)
            ' SelectedItem matches by value, so the Integer 921600 selects the Integer item added
            ' above. The same applies to cmbCharBit with 8.
            Me.cmbBaudRate.SelectedItem = g_BaudRate

            Me.cmbParity.Items.Clear()
            Me.cmbParity.Items.Add("None")
            Me.cmbParity.Items.Add("Odd")
            Me.cmbParity.Items.Add("Even")
            Me.cmbParity.Items.Add("Mark")
            Me.cmbParity.Items.Add("Space")
            Me.cmbParity.SelectedItem = g_Parity

            Me.cmbStopBit.Items.Clear()
            Me.cmbStopBit.Items.Add("None")
            Me.cmbStopBit.Items.Add("One")
            Me.cmbStopBit.Items.Add("Two")
            Me.cmbStopBit.Items.Add("OnePointFive")
            Me.cmbStopBit.SelectedItem = g_StopBits

            Me.cmbCharBit.Items.Clear()
            Me.cmbCharBit.Items.Add(4)
            Me.cmbCharBit.Items.Add(5)
            Me.cmbCharBit.Items.Add(6)
            Me.cmbCharBit.Items.Add(7)
            Me.cmbCharBit.Items.Add(8)
            Me.cmbCharBit.SelectedItem = g_DataBits

            Me.cmbHandshake.Items.Clear()
            Me.cmbHandshake.Items.Add("None")
            Me.cmbHandshake.Items.Add("Xon/Xoff")
            Me.cmbHandshake.Items.Add("RTS")
            Me.cmbHandshake.Items.Add("RTS Xon/Xoff")
            Me.cmbHandshake.SelectedItem = g_Handshake

            chkLogHEX.Checked = False
            Me.nudTimeout.Value = 3

            ' Device and DeviceMaster are separate instances. The Config form gets both, while the
            ' PID form gets only Device.
            Device = New cls9000
            DeviceMaster = New cls9000

            R1 = New frmOXY("R1")
            R1.MdiParent = Me
            R2 = New frmTOX("R2") ''2023.04.05
            R2.MdiParent = Me
            R3 = New frmTOX("R3") ''2023.04.05
            R3.MdiParent = Me
            g_PIDForm = New frmPID("")
            g_PIDForm.MdiParent = Me
            g_PIDForm.dev = Device

            g_ConfigForm = New frmConfig
            g_ConfigForm.dev = Device
            g_ConfigForm.devMaster = DeviceMaster
            g_ConfigForm.Buff2Disp(True)
            g_ConfigForm.MdiParent = Me

            ' The command panels stay hidden while the password dialog is open and are shown again
            ' once a level has been chosen.
            pnlRloaderCmd.Visible = False
            pnlPIDCmd.Visible = False
            pnlConfigCmd.Visible = False

            'パスワード画面(frmPassword)から帰ってくる時
            Dim passwordForm As frmPassword
            passwordForm = New frmPassword
            passwordForm.PasswordType = enumPasswordTypes.enumUser
            ' If the dialog is cancelled, the program ends here.
            Dim dlgR As DialogResult = passwordForm.ShowDialog
            ' The chosen type is read before Dispose, because the dialog cannot be used after it
            ' is disposed.
            g_PasswordType = passwordForm.PasswordType
            passwordForm.Dispose()
            If dlgR = Windows.Forms.DialogResult.Cancel Then
                End
            End If
            ' Technical maps to Seizo and Factory to SuperUser; User, Maintenance and GasSelect
            ' all map to Normal and differ only in the log line and in PasswordCaseSettings.
            Select Case g_PasswordType
                Case enumPasswordTypes.enumTecnical
                    nUserLevel = UserLevel.Seizo
                    g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "Seizo")
                Case enumPasswordTypes.enumUser
                    nUserLevel = UserLevel.Normal
                    g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "User")
                Case enumPasswordTypes.enumMaintenance
                    nUserLevel = UserLevel.Normal
                    g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "Maintenance")
                Case enumPasswordTypes.enumGasSelect
                    nUserLevel = UserLevel.Normal
                    g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "GasSelect")
                Case enumPasswordTypes.enumFactory
                    nUserLevel = UserLevel.SuperUser
                    g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "Factory")
            End Select
            PasswordCaseSettings()

            pnlRloaderCmd.Visible = True
            pnlPIDCmd.Visible = True
            pnlConfigCmd.Visible = True
            ' g_EnableComCheck is set before the thread starts. IsBackground lets the process exit
            ' without waiting for this thread.
            g_EnableComCheck = True
            m_COMCheckThread = New Thread(AddressOf ComCheckStart)
            m_COMCheckThread.IsBackground = True
            m_COMCheckThread.Name = "ComCheckStart"
            m_COMCheckThread.Start()

            txtSuffix.Text = g_Suffix
            ' ConfigMode is a toggle, so the first mode shown depends on pnlConfig's visibility at
            ' this point; buttons start disabled until enableButton is called again.
            ConfigMode()
            enableButton(False)
            doNot = False
        Catch ex As Exception
            ' Any startup failure is logged with its stack trace and shown as a message, and the
            ' form then stays open in whatever state it reached.
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The mutex is a Static local, so the form keeps holding it after Load as well.
            GC.KeepAlive(mutex)

        End Try
    End Sub
#Region "シリアルポートを開く"
    ''' <summary>
    ''' After Open, the port gets no handshake and has DTR and RTS raised, and any stale bytes in
    ''' both buffers are discarded. Any exception is caught with no message, so callers must check
    ''' IsOpen themselves.
    ''' </summary>
    Private Sub SerialOpen()
        Try
            m_Serial.Open()
            m_Serial.Handshake = Handshake.None
            m_Serial.DtrEnable = True
            m_Serial.RtsEnable = True

            m_Serial.DiscardInBuffer()
            m_Serial.DiscardOutBuffer()
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "シリアル通信を閉じる"
    ''' <summary>
    ''' Dispose runs in Finally even if Close throws. m_Serial keeps pointing at the disposed port,
    ''' so a new SerialPort is needed before it is opened again.
    ''' </summary>
    Private Sub SerialClose()
        If m_Serial Is Nothing Then
            Exit Sub
        End If
        Try
            If m_Serial.IsOpen Then m_Serial.Close()
        Catch ex As Exception

        Finally
            With m_Serial
                .Dispose()
            End With
            ' All three garbage-collector generations are collected in turn once the port is
            ' disposed.
            GC.Collect(0)
            GC.Collect(1)
            GC.Collect(2)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Runs on the UI thread through BeginInvoke and writes the error type to both the log file and
    ''' the on-screen log list.
    ''' </summary>
    Private Sub SerialPort_ErrorReceived_(ByVal dat As Integer)
        g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "SerialPort_ErrorReceived = " & dat)
        WriteLogList("SerialPort_ErrorReceived = " & dat)
    End Sub

    ''' <summary>
    ''' SerialPort raises this event on a worker thread, so only Debug.Print runs here. BeginInvoke
    ''' posts the UI work without waiting, which keeps the serial thread from blocking on the UI.
    ''' </summary>
    Private Sub SerialPort_ErrorReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialErrorReceivedEventArgs)
        System.Diagnostics.Debug.Print("SerialPort_ErrorReceived = " & e.EventType)

        '.   メインスレッド実行
        Dim del As New DelegateInteger(AddressOf SerialPort_ErrorReceived_)
        Me.BeginInvoke(del, New Object() {e.EventType})

    End Sub
    ''' <summary>
    ''' When the status label does not read "9000Series", the pin change is only written to the log
    ''' file.
    ''' </summary>
    Private Sub SerialPort_PinChanged_(ByVal dat As Integer)
        Try
            If StsLbl.Text <> "9000Series" Then
                g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "SerialPort_PinChanged_ = " & dat)
            Else
                ' With the port open, a pin change disconnects automatically. The handler then
                ' unhooks itself so later pin events do not repeat the disconnect, and it sets the
                ' break state.
                If m_Serial.IsOpen = True Then
                    g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, "SerialPort_PinChanged = " & dat)
                    WriteLogList("SerialPort_PinChanged = " & dat)
                    autoDisConnect()
                    RemoveHandler m_Serial.PinChanged, AddressOf SerialPort_PinChanged
                    ''2023.05.26 Dont touch Break pin
                    m_Serial.BreakState = True
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Like the error handler, it posts the pin event type to the UI thread instead of touching
    ''' controls from the serial thread.
    ''' </summary>
    Private Sub SerialPort_PinChanged(ByVal sender As Object, ByVal e As System.IO.Ports.SerialPinChangedEventArgs)

        System.Diagnostics.Debug.Print("SerialPort_PinChanged " & e.EventType)

        '.   メインスレッド実行
        Dim del As New DelegateInteger(AddressOf SerialPort_PinChanged_)
        Me.BeginInvoke(del, New Object() {e.EventType})


    End Sub
#Region "Declare"
#End Region
End Class
