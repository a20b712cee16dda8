Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.lstLog = New System.Windows.Forms.ListBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.pnlCmd = New System.Windows.Forms.Panel
        Me.lblLen = New System.Windows.Forms.Label
        Me.btnSend = New System.Windows.Forms.Button
        Me.cmbDelim = New System.Windows.Forms.ComboBox
        Me.txtCommand = New System.Windows.Forms.TextBox
        Me.txtETXSUM = New System.Windows.Forms.TextBox
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.txtSTX = New System.Windows.Forms.TextBox
        Me.btnSend2 = New System.Windows.Forms.Button
        Me.nudTimeout = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.nudMaxCount = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.grpCmd = New System.Windows.Forms.GroupBox
        Me.TabCmd = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtCommand2 = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rdoRepeat = New System.Windows.Forms.RadioButton
        Me.rdoRepeatRcv = New System.Windows.Forms.RadioButton
        Me.rdoNoRepeat = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbDelim2 = New System.Windows.Forms.ComboBox
        Me.nudRepeat_msec = New System.Windows.Forms.NumericUpDown
        Me.tmpRepeat = New System.Windows.Forms.Timer(Me.components)
        Me.tabCmdOpt = New System.Windows.Forms.TabControl
        Me.TabPage17 = New System.Windows.Forms.TabPage
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.cmbParity = New System.Windows.Forms.ComboBox
        Me.cmbStopBit = New System.Windows.Forms.ComboBox
        Me.cmbHandshake = New System.Windows.Forms.ComboBox
        Me.cmbCharBit = New System.Windows.Forms.ComboBox
        Me.cmbBaudRate = New System.Windows.Forms.ComboBox
        Me.cmbCOM = New System.Windows.Forms.ComboBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.chkAnyKey = New System.Windows.Forms.CheckBox
        Me.chkNoWait = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkMust = New System.Windows.Forms.CheckBox
        Me.chkUnnecessary = New System.Windows.Forms.CheckBox
        Me.cmbFc = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.chkData = New System.Windows.Forms.CheckBox
        Me.chkDec = New System.Windows.Forms.CheckBox
        Me.chkLogHEX = New System.Windows.Forms.CheckBox
        Me.chkTime = New System.Windows.Forms.CheckBox
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.rdoCmd = New System.Windows.Forms.RadioButton
        Me.rdoFree = New System.Windows.Forms.RadioButton
        Me.chkStep = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.nudRepeatFile = New System.Windows.Forms.NumericUpDown
        Me.btnSeqRead = New System.Windows.Forms.Button
        Me.TabPage16 = New System.Windows.Forms.TabPage
        Me.btnWriteFile = New System.Windows.Forms.Button
        Me.btnReadFile = New System.Windows.Forms.Button
        Me.btnLAR = New System.Windows.Forms.Button
        Me.btnLAW = New System.Windows.Forms.Button
        Me.btnDisconnect = New System.Windows.Forms.Button
        Me.btnConnect = New System.Windows.Forms.Button
        Me.cmbCOMM = New System.Windows.Forms.ComboBox
        Me.btnEnd = New System.Windows.Forms.Button
        Me.cms_dgvTrouble = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiHex = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiUI = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiUL = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiFloat = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiUI2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ofdFile = New System.Windows.Forms.OpenFileDialog
        Me.sfdFile = New System.Windows.Forms.SaveFileDialog
        Me.pnlRloader = New System.Windows.Forms.Panel
        Me.pnlRloaderCmd = New System.Windows.Forms.Panel
        Me.rdoR3 = New System.Windows.Forms.RadioButton
        Me.rdoR2 = New System.Windows.Forms.RadioButton
        Me.rdoR1 = New System.Windows.Forms.RadioButton
        Me.btnPoff = New System.Windows.Forms.Button
        Me.btn2PID = New System.Windows.Forms.Button
        Me.btn2Config = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblCommStat = New System.Windows.Forms.ToolStripStatusLabel
        Me.StsLbl = New System.Windows.Forms.ToolStripStatusLabel
        Me.tspbMain = New System.Windows.Forms.ToolStripProgressBar
        Me.pnlConfig = New System.Windows.Forms.Panel
        Me.btnEndConfig = New System.Windows.Forms.Button
        Me.pnlConfigCmd = New System.Windows.Forms.Panel
        Me.grpSuffix = New System.Windows.Forms.GroupBox
        Me.chkReadRecord = New System.Windows.Forms.CheckBox
        Me.txtSuffix = New System.Windows.Forms.TextBox
        Me.btnWriteFileAll = New System.Windows.Forms.Button
        Me.btnPoffConfig = New System.Windows.Forms.Button
        Me.btnReadFileAll = New System.Windows.Forms.Button
        Me.btn2PID4Config = New System.Windows.Forms.Button
        Me.btnChangePassword = New System.Windows.Forms.Button
        Me.btn2Rloader = New System.Windows.Forms.Button
        Me.btnReadAll = New System.Windows.Forms.Button
        Me.btnWriteAll = New System.Windows.Forms.Button
        Me.pnlPID = New System.Windows.Forms.Panel
        Me.btnEndPID = New System.Windows.Forms.Button
        Me.pnlPIDCmd = New System.Windows.Forms.Panel
        Me.btnExportPID = New System.Windows.Forms.Button
        Me.chkEditUsual = New System.Windows.Forms.CheckBox
        Me.btnImportPID = New System.Windows.Forms.Button
        Me.rdo117eV = New System.Windows.Forms.RadioButton
        Me.btnErasePID = New System.Windows.Forms.Button
        Me.rdo100eV = New System.Windows.Forms.RadioButton
        Me.btnDownloadPID = New System.Windows.Forms.Button
        Me.rdo106eV = New System.Windows.Forms.RadioButton
        Me.btnUploadPID = New System.Windows.Forms.Button
        Me.btnPoffPID = New System.Windows.Forms.Button
        Me.btn2Rloader4PID = New System.Windows.Forms.Button
        Me.btn2Config4PID = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.pnlBottomRight = New System.Windows.Forms.Panel
        Me.ContextMenuStrip1.SuspendLayout()
        Me.pnlCmd.SuspendLayout()
        CType(Me.nudTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMaxCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCmd.SuspendLayout()
        Me.TabCmd.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudRepeat_msec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCmdOpt.SuspendLayout()
        Me.TabPage17.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.nudRepeatFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage16.SuspendLayout()
        Me.cms_dgvTrouble.SuspendLayout()
        Me.pnlRloader.SuspendLayout()
        Me.pnlRloaderCmd.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.pnlConfig.SuspendLayout()
        Me.pnlConfigCmd.SuspendLayout()
        Me.grpSuffix.SuspendLayout()
        Me.pnlPID.SuspendLayout()
        Me.pnlPIDCmd.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlBottomRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstLog
        '
        Me.lstLog.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.lstLog, "lstLog")
        Me.lstLog.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstLog.Name = "lstLog"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        resources.ApplyResources(Me.ClearToolStripMenuItem, "ClearToolStripMenuItem")
        '
        'pnlCmd
        '
        Me.pnlCmd.Controls.Add(Me.lblLen)
        Me.pnlCmd.Controls.Add(Me.btnSend)
        Me.pnlCmd.Controls.Add(Me.cmbDelim)
        Me.pnlCmd.Controls.Add(Me.txtCommand)
        Me.pnlCmd.Controls.Add(Me.txtETXSUM)
        Me.pnlCmd.Controls.Add(Me.txtAddress)
        Me.pnlCmd.Controls.Add(Me.txtSTX)
        resources.ApplyResources(Me.pnlCmd, "pnlCmd")
        Me.pnlCmd.Name = "pnlCmd"
        '
        'lblLen
        '
        Me.lblLen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblLen, "lblLen")
        Me.lblLen.Name = "lblLen"
        '
        'btnSend
        '
        resources.ApplyResources(Me.btnSend, "btnSend")
        Me.btnSend.Name = "btnSend"
        Me.btnSend.UseVisualStyleBackColor = True
        '
        'cmbDelim
        '
        resources.ApplyResources(Me.cmbDelim, "cmbDelim")
        Me.cmbDelim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDelim.FormattingEnabled = True
        Me.cmbDelim.Items.AddRange(New Object() {resources.GetString("cmbDelim.Items"), resources.GetString("cmbDelim.Items1"), resources.GetString("cmbDelim.Items2")})
        Me.cmbDelim.Name = "cmbDelim"
        '
        'txtCommand
        '
        resources.ApplyResources(Me.txtCommand, "txtCommand")
        Me.txtCommand.Name = "txtCommand"
        '
        'txtETXSUM
        '
        resources.ApplyResources(Me.txtETXSUM, "txtETXSUM")
        Me.txtETXSUM.Name = "txtETXSUM"
        '
        'txtAddress
        '
        resources.ApplyResources(Me.txtAddress, "txtAddress")
        Me.txtAddress.Name = "txtAddress"
        '
        'txtSTX
        '
        resources.ApplyResources(Me.txtSTX, "txtSTX")
        Me.txtSTX.Name = "txtSTX"
        '
        'btnSend2
        '
        resources.ApplyResources(Me.btnSend2, "btnSend2")
        Me.btnSend2.Name = "btnSend2"
        Me.btnSend2.UseVisualStyleBackColor = True
        '
        'nudTimeout
        '
        resources.ApplyResources(Me.nudTimeout, "nudTimeout")
        Me.nudTimeout.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudTimeout.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTimeout.Name = "nudTimeout"
        Me.nudTimeout.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'nudMaxCount
        '
        Me.nudMaxCount.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        resources.ApplyResources(Me.nudMaxCount, "nudMaxCount")
        Me.nudMaxCount.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudMaxCount.Name = "nudMaxCount"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'grpCmd
        '
        Me.grpCmd.Controls.Add(Me.TabCmd)
        resources.ApplyResources(Me.grpCmd, "grpCmd")
        Me.grpCmd.Name = "grpCmd"
        Me.grpCmd.TabStop = False
        '
        'TabCmd
        '
        Me.TabCmd.Controls.Add(Me.TabPage1)
        Me.TabCmd.Controls.Add(Me.TabPage2)
        resources.ApplyResources(Me.TabCmd, "TabCmd")
        Me.TabCmd.Name = "TabCmd"
        Me.TabCmd.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.pnlCmd)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnSend2)
        Me.Panel2.Controls.Add(Me.txtCommand2)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'txtCommand2
        '
        resources.ApplyResources(Me.txtCommand2, "txtCommand2")
        Me.txtCommand2.Name = "txtCommand2"
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.rdoRepeat)
        Me.GroupBox2.Controls.Add(Me.rdoRepeatRcv)
        Me.GroupBox2.Controls.Add(Me.rdoNoRepeat)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmbDelim2)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.nudRepeat_msec)
        Me.GroupBox2.Controls.Add(Me.nudTimeout)
        Me.GroupBox2.Controls.Add(Me.nudMaxCount)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'rdoRepeat
        '
        resources.ApplyResources(Me.rdoRepeat, "rdoRepeat")
        Me.rdoRepeat.Name = "rdoRepeat"
        Me.rdoRepeat.UseVisualStyleBackColor = True
        '
        'rdoRepeatRcv
        '
        resources.ApplyResources(Me.rdoRepeatRcv, "rdoRepeatRcv")
        Me.rdoRepeatRcv.Name = "rdoRepeatRcv"
        Me.rdoRepeatRcv.UseVisualStyleBackColor = True
        '
        'rdoNoRepeat
        '
        resources.ApplyResources(Me.rdoNoRepeat, "rdoNoRepeat")
        Me.rdoNoRepeat.Checked = True
        Me.rdoNoRepeat.Name = "rdoNoRepeat"
        Me.rdoNoRepeat.TabStop = True
        Me.rdoNoRepeat.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'cmbDelim2
        '
        Me.cmbDelim2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDelim2.FormattingEnabled = True
        Me.cmbDelim2.Items.AddRange(New Object() {resources.GetString("cmbDelim2.Items"), resources.GetString("cmbDelim2.Items1"), resources.GetString("cmbDelim2.Items2")})
        resources.ApplyResources(Me.cmbDelim2, "cmbDelim2")
        Me.cmbDelim2.Name = "cmbDelim2"
        '
        'nudRepeat_msec
        '
        resources.ApplyResources(Me.nudRepeat_msec, "nudRepeat_msec")
        Me.nudRepeat_msec.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.nudRepeat_msec.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudRepeat_msec.Name = "nudRepeat_msec"
        Me.nudRepeat_msec.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'tmpRepeat
        '
        Me.tmpRepeat.Interval = 1000
        '
        'tabCmdOpt
        '
        Me.tabCmdOpt.Controls.Add(Me.TabPage17)
        Me.tabCmdOpt.Controls.Add(Me.TabPage5)
        Me.tabCmdOpt.Controls.Add(Me.TabPage3)
        Me.tabCmdOpt.Controls.Add(Me.TabPage4)
        Me.tabCmdOpt.Controls.Add(Me.TabPage6)
        Me.tabCmdOpt.Controls.Add(Me.TabPage16)
        resources.ApplyResources(Me.tabCmdOpt, "tabCmdOpt")
        Me.tabCmdOpt.Name = "tabCmdOpt"
        Me.tabCmdOpt.SelectedIndex = 0
        '
        'TabPage17
        '
        Me.TabPage17.Controls.Add(Me.grpCmd)
        resources.ApplyResources(Me.TabPage17, "TabPage17")
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label11)
        Me.TabPage5.Controls.Add(Me.Label10)
        Me.TabPage5.Controls.Add(Me.Label9)
        Me.TabPage5.Controls.Add(Me.Label8)
        Me.TabPage5.Controls.Add(Me.Label7)
        Me.TabPage5.Controls.Add(Me.Label6)
        Me.TabPage5.Controls.Add(Me.btnClose)
        Me.TabPage5.Controls.Add(Me.btnOpen)
        Me.TabPage5.Controls.Add(Me.cmbParity)
        Me.TabPage5.Controls.Add(Me.cmbStopBit)
        Me.TabPage5.Controls.Add(Me.cmbHandshake)
        Me.TabPage5.Controls.Add(Me.cmbCharBit)
        Me.TabPage5.Controls.Add(Me.cmbBaudRate)
        Me.TabPage5.Controls.Add(Me.cmbCOM)
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnOpen
        '
        resources.ApplyResources(Me.btnOpen, "btnOpen")
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'cmbParity
        '
        Me.cmbParity.FormattingEnabled = True
        resources.ApplyResources(Me.cmbParity, "cmbParity")
        Me.cmbParity.Name = "cmbParity"
        '
        'cmbStopBit
        '
        Me.cmbStopBit.FormattingEnabled = True
        resources.ApplyResources(Me.cmbStopBit, "cmbStopBit")
        Me.cmbStopBit.Name = "cmbStopBit"
        '
        'cmbHandshake
        '
        Me.cmbHandshake.FormattingEnabled = True
        resources.ApplyResources(Me.cmbHandshake, "cmbHandshake")
        Me.cmbHandshake.Name = "cmbHandshake"
        '
        'cmbCharBit
        '
        Me.cmbCharBit.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCharBit, "cmbCharBit")
        Me.cmbCharBit.Name = "cmbCharBit"
        '
        'cmbBaudRate
        '
        Me.cmbBaudRate.FormattingEnabled = True
        resources.ApplyResources(Me.cmbBaudRate, "cmbBaudRate")
        Me.cmbBaudRate.Name = "cmbBaudRate"
        '
        'cmbCOM
        '
        Me.cmbCOM.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCOM, "cmbCOM")
        Me.cmbCOM.Name = "cmbCOM"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.chkAnyKey)
        Me.TabPage4.Controls.Add(Me.chkNoWait)
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'chkAnyKey
        '
        resources.ApplyResources(Me.chkAnyKey, "chkAnyKey")
        Me.chkAnyKey.Name = "chkAnyKey"
        Me.chkAnyKey.UseVisualStyleBackColor = True
        '
        'chkNoWait
        '
        resources.ApplyResources(Me.chkNoWait, "chkNoWait")
        Me.chkNoWait.Name = "chkNoWait"
        Me.chkNoWait.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkMust)
        Me.GroupBox3.Controls.Add(Me.chkUnnecessary)
        Me.GroupBox3.Controls.Add(Me.cmbFc)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.chkData)
        Me.GroupBox3.Controls.Add(Me.chkDec)
        Me.GroupBox3.Controls.Add(Me.chkLogHEX)
        Me.GroupBox3.Controls.Add(Me.chkTime)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'chkMust
        '
        resources.ApplyResources(Me.chkMust, "chkMust")
        Me.chkMust.Name = "chkMust"
        Me.chkMust.UseVisualStyleBackColor = True
        '
        'chkUnnecessary
        '
        resources.ApplyResources(Me.chkUnnecessary, "chkUnnecessary")
        Me.chkUnnecessary.Name = "chkUnnecessary"
        Me.chkUnnecessary.UseVisualStyleBackColor = True
        '
        'cmbFc
        '
        Me.cmbFc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFc.FormattingEnabled = True
        Me.cmbFc.Items.AddRange(New Object() {resources.GetString("cmbFc.Items"), resources.GetString("cmbFc.Items1")})
        resources.ApplyResources(Me.cmbFc, "cmbFc")
        Me.cmbFc.Name = "cmbFc"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'chkData
        '
        resources.ApplyResources(Me.chkData, "chkData")
        Me.chkData.Name = "chkData"
        Me.chkData.UseVisualStyleBackColor = True
        '
        'chkDec
        '
        resources.ApplyResources(Me.chkDec, "chkDec")
        Me.chkDec.Name = "chkDec"
        Me.chkDec.UseVisualStyleBackColor = True
        '
        'chkLogHEX
        '
        resources.ApplyResources(Me.chkLogHEX, "chkLogHEX")
        Me.chkLogHEX.Name = "chkLogHEX"
        Me.chkLogHEX.UseVisualStyleBackColor = True
        '
        'chkTime
        '
        resources.ApplyResources(Me.chkTime, "chkTime")
        Me.chkTime.Checked = True
        Me.chkTime.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTime.Name = "chkTime"
        Me.chkTime.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox4)
        Me.TabPage6.Controls.Add(Me.chkStep)
        Me.TabPage6.Controls.Add(Me.Label13)
        Me.TabPage6.Controls.Add(Me.nudRepeatFile)
        Me.TabPage6.Controls.Add(Me.btnSeqRead)
        resources.ApplyResources(Me.TabPage6, "TabPage6")
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rdoCmd)
        Me.GroupBox4.Controls.Add(Me.rdoFree)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'rdoCmd
        '
        resources.ApplyResources(Me.rdoCmd, "rdoCmd")
        Me.rdoCmd.Checked = True
        Me.rdoCmd.Name = "rdoCmd"
        Me.rdoCmd.TabStop = True
        Me.rdoCmd.UseVisualStyleBackColor = True
        '
        'rdoFree
        '
        resources.ApplyResources(Me.rdoFree, "rdoFree")
        Me.rdoFree.Name = "rdoFree"
        Me.rdoFree.UseVisualStyleBackColor = True
        '
        'chkStep
        '
        resources.ApplyResources(Me.chkStep, "chkStep")
        Me.chkStep.Name = "chkStep"
        Me.chkStep.UseVisualStyleBackColor = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'nudRepeatFile
        '
        resources.ApplyResources(Me.nudRepeatFile, "nudRepeatFile")
        Me.nudRepeatFile.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudRepeatFile.Name = "nudRepeatFile"
        Me.nudRepeatFile.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnSeqRead
        '
        resources.ApplyResources(Me.btnSeqRead, "btnSeqRead")
        Me.btnSeqRead.Name = "btnSeqRead"
        Me.btnSeqRead.UseVisualStyleBackColor = True
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.lstLog)
        resources.ApplyResources(Me.TabPage16, "TabPage16")
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'btnWriteFile
        '
        resources.ApplyResources(Me.btnWriteFile, "btnWriteFile")
        Me.btnWriteFile.Name = "btnWriteFile"
        Me.btnWriteFile.UseVisualStyleBackColor = True
        '
        'btnReadFile
        '
        resources.ApplyResources(Me.btnReadFile, "btnReadFile")
        Me.btnReadFile.Name = "btnReadFile"
        Me.btnReadFile.UseVisualStyleBackColor = True
        '
        'btnLAR
        '
        resources.ApplyResources(Me.btnLAR, "btnLAR")
        Me.btnLAR.Name = "btnLAR"
        Me.btnLAR.UseVisualStyleBackColor = True
        '
        'btnLAW
        '
        resources.ApplyResources(Me.btnLAW, "btnLAW")
        Me.btnLAW.Name = "btnLAW"
        Me.btnLAW.UseVisualStyleBackColor = True
        '
        'btnDisconnect
        '
        resources.ApplyResources(Me.btnDisconnect, "btnDisconnect")
        Me.btnDisconnect.Name = "btnDisconnect"
        Me.btnDisconnect.UseVisualStyleBackColor = True
        '
        'btnConnect
        '
        resources.ApplyResources(Me.btnConnect, "btnConnect")
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'cmbCOMM
        '
        Me.cmbCOMM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCOMM.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCOMM, "cmbCOMM")
        Me.cmbCOMM.Name = "cmbCOMM"
        '
        'btnEnd
        '
        resources.ApplyResources(Me.btnEnd, "btnEnd")
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.UseVisualStyleBackColor = True
        '
        'cms_dgvTrouble
        '
        Me.cms_dgvTrouble.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHex, Me.tsmiUI, Me.tsmiUL, Me.tsmiFloat, Me.tsmiUI2})
        Me.cms_dgvTrouble.Name = "cms_dgvTrouble"
        Me.cms_dgvTrouble.ShowCheckMargin = True
        Me.cms_dgvTrouble.ShowImageMargin = False
        resources.ApplyResources(Me.cms_dgvTrouble, "cms_dgvTrouble")
        '
        'tsmiHex
        '
        Me.tsmiHex.Name = "tsmiHex"
        resources.ApplyResources(Me.tsmiHex, "tsmiHex")
        '
        'tsmiUI
        '
        Me.tsmiUI.Name = "tsmiUI"
        resources.ApplyResources(Me.tsmiUI, "tsmiUI")
        '
        'tsmiUL
        '
        Me.tsmiUL.Name = "tsmiUL"
        resources.ApplyResources(Me.tsmiUL, "tsmiUL")
        '
        'tsmiFloat
        '
        Me.tsmiFloat.Name = "tsmiFloat"
        resources.ApplyResources(Me.tsmiFloat, "tsmiFloat")
        '
        'tsmiUI2
        '
        Me.tsmiUI2.Name = "tsmiUI2"
        resources.ApplyResources(Me.tsmiUI2, "tsmiUI2")
        '
        'ofdFile
        '
        Me.ofdFile.FileName = "OpenFileDialog1"
        '
        'pnlRloader
        '
        Me.pnlRloader.Controls.Add(Me.pnlRloaderCmd)
        Me.pnlRloader.Controls.Add(Me.btnEnd)
        resources.ApplyResources(Me.pnlRloader, "pnlRloader")
        Me.pnlRloader.Name = "pnlRloader"
        '
        'pnlRloaderCmd
        '
        Me.pnlRloaderCmd.Controls.Add(Me.btnWriteFile)
        Me.pnlRloaderCmd.Controls.Add(Me.btnConnect)
        Me.pnlRloaderCmd.Controls.Add(Me.rdoR3)
        Me.pnlRloaderCmd.Controls.Add(Me.btnDisconnect)
        Me.pnlRloaderCmd.Controls.Add(Me.rdoR2)
        Me.pnlRloaderCmd.Controls.Add(Me.btnReadFile)
        Me.pnlRloaderCmd.Controls.Add(Me.rdoR1)
        Me.pnlRloaderCmd.Controls.Add(Me.btnLAR)
        Me.pnlRloaderCmd.Controls.Add(Me.cmbCOMM)
        Me.pnlRloaderCmd.Controls.Add(Me.btnLAW)
        Me.pnlRloaderCmd.Controls.Add(Me.btnPoff)
        Me.pnlRloaderCmd.Controls.Add(Me.btn2PID)
        Me.pnlRloaderCmd.Controls.Add(Me.btn2Config)
        resources.ApplyResources(Me.pnlRloaderCmd, "pnlRloaderCmd")
        Me.pnlRloaderCmd.Name = "pnlRloaderCmd"
        '
        'rdoR3
        '
        resources.ApplyResources(Me.rdoR3, "rdoR3")
        Me.rdoR3.Name = "rdoR3"
        Me.rdoR3.UseVisualStyleBackColor = True
        '
        'rdoR2
        '
        resources.ApplyResources(Me.rdoR2, "rdoR2")
        Me.rdoR2.Name = "rdoR2"
        Me.rdoR2.UseVisualStyleBackColor = True
        '
        'rdoR1
        '
        resources.ApplyResources(Me.rdoR1, "rdoR1")
        Me.rdoR1.Name = "rdoR1"
        Me.rdoR1.UseVisualStyleBackColor = True
        '
        'btnPoff
        '
        resources.ApplyResources(Me.btnPoff, "btnPoff")
        Me.btnPoff.Name = "btnPoff"
        Me.btnPoff.UseVisualStyleBackColor = True
        '
        'btn2PID
        '
        resources.ApplyResources(Me.btn2PID, "btn2PID")
        Me.btn2PID.Name = "btn2PID"
        Me.btn2PID.UseVisualStyleBackColor = True
        '
        'btn2Config
        '
        resources.ApplyResources(Me.btn2Config, "btn2Config")
        Me.btn2Config.Name = "btn2Config"
        Me.btn2Config.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblCommStat, Me.StsLbl, Me.tspbMain})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'lblCommStat
        '
        Me.lblCommStat.Name = "lblCommStat"
        resources.ApplyResources(Me.lblCommStat, "lblCommStat")
        '
        'StsLbl
        '
        Me.StsLbl.Name = "StsLbl"
        resources.ApplyResources(Me.StsLbl, "StsLbl")
        '
        'tspbMain
        '
        Me.tspbMain.Name = "tspbMain"
        resources.ApplyResources(Me.tspbMain, "tspbMain")
        Me.tspbMain.Step = 1
        '
        'pnlConfig
        '
        Me.pnlConfig.Controls.Add(Me.btnEndConfig)
        Me.pnlConfig.Controls.Add(Me.pnlConfigCmd)
        resources.ApplyResources(Me.pnlConfig, "pnlConfig")
        Me.pnlConfig.Name = "pnlConfig"
        '
        'btnEndConfig
        '
        resources.ApplyResources(Me.btnEndConfig, "btnEndConfig")
        Me.btnEndConfig.Name = "btnEndConfig"
        Me.btnEndConfig.UseVisualStyleBackColor = True
        '
        'pnlConfigCmd
        '
        Me.pnlConfigCmd.Controls.Add(Me.grpSuffix)
        Me.pnlConfigCmd.Controls.Add(Me.btnWriteFileAll)
        Me.pnlConfigCmd.Controls.Add(Me.btnPoffConfig)
        Me.pnlConfigCmd.Controls.Add(Me.btnReadFileAll)
        Me.pnlConfigCmd.Controls.Add(Me.btn2PID4Config)
        Me.pnlConfigCmd.Controls.Add(Me.btnChangePassword)
        Me.pnlConfigCmd.Controls.Add(Me.btn2Rloader)
        Me.pnlConfigCmd.Controls.Add(Me.btnReadAll)
        Me.pnlConfigCmd.Controls.Add(Me.btnWriteAll)
        resources.ApplyResources(Me.pnlConfigCmd, "pnlConfigCmd")
        Me.pnlConfigCmd.Name = "pnlConfigCmd"
        '
        'grpSuffix
        '
        Me.grpSuffix.Controls.Add(Me.chkReadRecord)
        Me.grpSuffix.Controls.Add(Me.txtSuffix)
        resources.ApplyResources(Me.grpSuffix, "grpSuffix")
        Me.grpSuffix.Name = "grpSuffix"
        Me.grpSuffix.TabStop = False
        '
        'chkReadRecord
        '
        resources.ApplyResources(Me.chkReadRecord, "chkReadRecord")
        Me.chkReadRecord.Name = "chkReadRecord"
        Me.chkReadRecord.UseVisualStyleBackColor = True
        '
        'txtSuffix
        '
        resources.ApplyResources(Me.txtSuffix, "txtSuffix")
        Me.txtSuffix.Name = "txtSuffix"
        '
        'btnWriteFileAll
        '
        resources.ApplyResources(Me.btnWriteFileAll, "btnWriteFileAll")
        Me.btnWriteFileAll.Name = "btnWriteFileAll"
        Me.btnWriteFileAll.UseVisualStyleBackColor = True
        '
        'btnPoffConfig
        '
        resources.ApplyResources(Me.btnPoffConfig, "btnPoffConfig")
        Me.btnPoffConfig.Name = "btnPoffConfig"
        Me.btnPoffConfig.UseVisualStyleBackColor = True
        '
        'btnReadFileAll
        '
        resources.ApplyResources(Me.btnReadFileAll, "btnReadFileAll")
        Me.btnReadFileAll.Name = "btnReadFileAll"
        Me.btnReadFileAll.UseVisualStyleBackColor = True
        '
        'btn2PID4Config
        '
        resources.ApplyResources(Me.btn2PID4Config, "btn2PID4Config")
        Me.btn2PID4Config.Name = "btn2PID4Config"
        Me.btn2PID4Config.UseVisualStyleBackColor = True
        '
        'btnChangePassword
        '
        resources.ApplyResources(Me.btnChangePassword, "btnChangePassword")
        Me.btnChangePassword.Name = "btnChangePassword"
        Me.btnChangePassword.UseVisualStyleBackColor = True
        '
        'btn2Rloader
        '
        resources.ApplyResources(Me.btn2Rloader, "btn2Rloader")
        Me.btn2Rloader.Name = "btn2Rloader"
        Me.btn2Rloader.UseVisualStyleBackColor = True
        '
        'btnReadAll
        '
        resources.ApplyResources(Me.btnReadAll, "btnReadAll")
        Me.btnReadAll.Name = "btnReadAll"
        Me.btnReadAll.UseVisualStyleBackColor = True
        '
        'btnWriteAll
        '
        resources.ApplyResources(Me.btnWriteAll, "btnWriteAll")
        Me.btnWriteAll.Name = "btnWriteAll"
        Me.btnWriteAll.UseVisualStyleBackColor = True
        '
        'pnlPID
        '
        Me.pnlPID.Controls.Add(Me.btnEndPID)
        Me.pnlPID.Controls.Add(Me.pnlPIDCmd)
        resources.ApplyResources(Me.pnlPID, "pnlPID")
        Me.pnlPID.Name = "pnlPID"
        '
        'btnEndPID
        '
        resources.ApplyResources(Me.btnEndPID, "btnEndPID")
        Me.btnEndPID.Name = "btnEndPID"
        Me.btnEndPID.UseVisualStyleBackColor = True
        '
        'pnlPIDCmd
        '
        Me.pnlPIDCmd.Controls.Add(Me.btnExportPID)
        Me.pnlPIDCmd.Controls.Add(Me.chkEditUsual)
        Me.pnlPIDCmd.Controls.Add(Me.btnImportPID)
        Me.pnlPIDCmd.Controls.Add(Me.rdo117eV)
        Me.pnlPIDCmd.Controls.Add(Me.btnErasePID)
        Me.pnlPIDCmd.Controls.Add(Me.rdo100eV)
        Me.pnlPIDCmd.Controls.Add(Me.btnDownloadPID)
        Me.pnlPIDCmd.Controls.Add(Me.rdo106eV)
        Me.pnlPIDCmd.Controls.Add(Me.btnUploadPID)
        Me.pnlPIDCmd.Controls.Add(Me.btnPoffPID)
        Me.pnlPIDCmd.Controls.Add(Me.btn2Rloader4PID)
        Me.pnlPIDCmd.Controls.Add(Me.btn2Config4PID)
        resources.ApplyResources(Me.pnlPIDCmd, "pnlPIDCmd")
        Me.pnlPIDCmd.Name = "pnlPIDCmd"
        '
        'btnExportPID
        '
        resources.ApplyResources(Me.btnExportPID, "btnExportPID")
        Me.btnExportPID.Name = "btnExportPID"
        Me.btnExportPID.UseVisualStyleBackColor = True
        '
        'chkEditUsual
        '
        resources.ApplyResources(Me.chkEditUsual, "chkEditUsual")
        Me.chkEditUsual.Name = "chkEditUsual"
        Me.chkEditUsual.UseVisualStyleBackColor = True
        '
        'btnImportPID
        '
        resources.ApplyResources(Me.btnImportPID, "btnImportPID")
        Me.btnImportPID.Name = "btnImportPID"
        Me.btnImportPID.UseVisualStyleBackColor = True
        '
        'rdo117eV
        '
        resources.ApplyResources(Me.rdo117eV, "rdo117eV")
        Me.rdo117eV.Name = "rdo117eV"
        Me.rdo117eV.UseVisualStyleBackColor = True
        '
        'btnErasePID
        '
        resources.ApplyResources(Me.btnErasePID, "btnErasePID")
        Me.btnErasePID.Name = "btnErasePID"
        Me.btnErasePID.UseVisualStyleBackColor = True
        '
        'rdo100eV
        '
        resources.ApplyResources(Me.rdo100eV, "rdo100eV")
        Me.rdo100eV.Name = "rdo100eV"
        Me.rdo100eV.UseVisualStyleBackColor = True
        '
        'btnDownloadPID
        '
        resources.ApplyResources(Me.btnDownloadPID, "btnDownloadPID")
        Me.btnDownloadPID.Name = "btnDownloadPID"
        Me.btnDownloadPID.UseVisualStyleBackColor = True
        '
        'rdo106eV
        '
        resources.ApplyResources(Me.rdo106eV, "rdo106eV")
        Me.rdo106eV.BackColor = System.Drawing.Color.Lime
        Me.rdo106eV.Checked = True
        Me.rdo106eV.Name = "rdo106eV"
        Me.rdo106eV.TabStop = True
        Me.rdo106eV.UseVisualStyleBackColor = False
        '
        'btnUploadPID
        '
        resources.ApplyResources(Me.btnUploadPID, "btnUploadPID")
        Me.btnUploadPID.Name = "btnUploadPID"
        Me.btnUploadPID.UseVisualStyleBackColor = True
        '
        'btnPoffPID
        '
        resources.ApplyResources(Me.btnPoffPID, "btnPoffPID")
        Me.btnPoffPID.Name = "btnPoffPID"
        Me.btnPoffPID.UseVisualStyleBackColor = True
        '
        'btn2Rloader4PID
        '
        resources.ApplyResources(Me.btn2Rloader4PID, "btn2Rloader4PID")
        Me.btn2Rloader4PID.Name = "btn2Rloader4PID"
        Me.btn2Rloader4PID.UseVisualStyleBackColor = True
        '
        'btn2Config4PID
        '
        resources.ApplyResources(Me.btn2Config4PID, "btn2Config4PID")
        Me.btn2Config4PID.Name = "btn2Config4PID"
        Me.btn2Config4PID.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.pnlBottomRight)
        Me.pnlBottom.Controls.Add(Me.StatusStrip1)
        resources.ApplyResources(Me.pnlBottom, "pnlBottom")
        Me.pnlBottom.Name = "pnlBottom"
        '
        'pnlBottomRight
        '
        resources.ApplyResources(Me.pnlBottomRight, "pnlBottomRight")
        Me.pnlBottomRight.Controls.Add(Me.btnCancel)
        Me.pnlBottomRight.Name = "pnlBottomRight"
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlPID)
        Me.Controls.Add(Me.pnlConfig)
        Me.Controls.Add(Me.pnlRloader)
        Me.Controls.Add(Me.tabCmdOpt)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.pnlCmd.ResumeLayout(False)
        Me.pnlCmd.PerformLayout()
        CType(Me.nudTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMaxCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCmd.ResumeLayout(False)
        Me.TabCmd.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudRepeat_msec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCmdOpt.ResumeLayout(False)
        Me.TabPage17.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.nudRepeatFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage16.ResumeLayout(False)
        Me.cms_dgvTrouble.ResumeLayout(False)
        Me.pnlRloader.ResumeLayout(False)
        Me.pnlRloaderCmd.ResumeLayout(False)
        Me.pnlRloaderCmd.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.pnlConfig.ResumeLayout(False)
        Me.pnlConfigCmd.ResumeLayout(False)
        Me.grpSuffix.ResumeLayout(False)
        Me.grpSuffix.PerformLayout()
        Me.pnlPID.ResumeLayout(False)
        Me.pnlPIDCmd.ResumeLayout(False)
        Me.pnlPIDCmd.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.pnlBottomRight.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
