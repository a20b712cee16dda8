<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfig))
        Me.lblSerialNo = New System.Windows.Forms.Label()
        Me.txtSerialNo = New System.Windows.Forms.TextBox()
        Me.btnCompare = New System.Windows.Forms.Button()
        Me.tabConfig = New System.Windows.Forms.TabControl()
        Me.tabChannel = New System.Windows.Forms.TabPage()
        Me.tabStation = New System.Windows.Forms.TabPage()
        Me.tabLive = New System.Windows.Forms.TabPage()
        Me.tabAdjust = New System.Windows.Forms.TabPage()
        Me.tabMaint = New System.Windows.Forms.TabPage()
        Me.flpChannel = New System.Windows.Forms.FlowLayoutPanel()
        Me.ChControl1 = New Config9000.ChControl()
        Me.ChControl2 = New Config9000.ChControl()
        Me.ChControl3 = New Config9000.ChControl()
        Me.ChControl4 = New Config9000.ChControl()
        Me.ChControl5 = New Config9000.ChControl()
        Me.ChControl6 = New Config9000.ChControl()
        Me.btnReadStation = New System.Windows.Forms.Button()
        Me.dgvStation = New System.Windows.Forms.DataGridView()
        Me.btnReadUser = New System.Windows.Forms.Button()
        Me.dgvUser = New System.Windows.Forms.DataGridView()
        Me.chkDH = New System.Windows.Forms.CheckBox()
        Me.btnDH = New System.Windows.Forms.Button()
        Me.txtDH = New System.Windows.Forms.TextBox()
        Me.chkHA = New System.Windows.Forms.CheckBox()
        Me.btnHA = New System.Windows.Forms.Button()
        Me.txtHA = New System.Windows.Forms.TextBox()
        Me.chkH2 = New System.Windows.Forms.CheckBox()
        Me.btnH2 = New System.Windows.Forms.Button()
        Me.txtH2 = New System.Windows.Forms.TextBox()
        Me.chkH6 = New System.Windows.Forms.CheckBox()
        Me.btnH6 = New System.Windows.Forms.Button()
        Me.txtH6 = New System.Windows.Forms.TextBox()
        Me.btnHY = New System.Windows.Forms.Button()
        Me.txtHY = New System.Windows.Forms.TextBox()
        Me.lblHF0 = New System.Windows.Forms.Label()
        Me.txtHF0 = New System.Windows.Forms.TextBox()
        Me.btnHFR0 = New System.Windows.Forms.Button()
        Me.btnHFW0 = New System.Windows.Forms.Button()
        Me.lblHF1 = New System.Windows.Forms.Label()
        Me.txtHF1 = New System.Windows.Forms.TextBox()
        Me.btnHFR1 = New System.Windows.Forms.Button()
        Me.btnHFW1 = New System.Windows.Forms.Button()
        Me.lblCP0 = New System.Windows.Forms.Label()
        Me.txtCP0 = New System.Windows.Forms.TextBox()
        Me.btnCPR0 = New System.Windows.Forms.Button()
        Me.btnCPW0 = New System.Windows.Forms.Button()
        Me.lblCP1 = New System.Windows.Forms.Label()
        Me.txtCP1 = New System.Windows.Forms.TextBox()
        Me.btnCPR1 = New System.Windows.Forms.Button()
        Me.btnCPW1 = New System.Windows.Forms.Button()
        Me.lblG6 = New System.Windows.Forms.Label()
        Me.txtG6_0 = New System.Windows.Forms.TextBox()
        Me.txtG6_1 = New System.Windows.Forms.TextBox()
        Me.txtG6_2 = New System.Windows.Forms.TextBox()
        Me.btnG6R = New System.Windows.Forms.Button()
        Me.btnG6W = New System.Windows.Forms.Button()
        Me.btnSetDate = New System.Windows.Forms.Button()
        Me.btnAir = New System.Windows.Forms.Button()
        Me.btnSpan = New System.Windows.Forms.Button()
        Me.btnBump = New System.Windows.Forms.Button()
        Me.btnSensorActivate = New System.Windows.Forms.Button()
        Me.btnResetAlarm = New System.Windows.Forms.Button()
        Me.btnRestoreFactory = New System.Windows.Forms.Button()
        Me.btnRestore = New System.Windows.Forms.Button()
        Me.btnUpdatePump = New System.Windows.Forms.Button()
        Me.btnClearPower = New System.Windows.Forms.Button()
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.btnClearLog = New System.Windows.Forms.Button()
        Me.btnFlash = New System.Windows.Forms.Button()
        Me.btnFalshCheck = New System.Windows.Forms.Button()
        Me.btnFRAM = New System.Windows.Forms.Button()
        Me.btnAdjustThreshold = New System.Windows.Forms.Button()
        Me.btnRMS = New System.Windows.Forms.Button()
        Me.btnRME = New System.Windows.Forms.Button()
        Me.btnAdvertising = New System.Windows.Forms.Button()
        Me.btnCO2Zero = New System.Windows.Forms.Button()
        Me.btnH2Adjust = New System.Windows.Forms.Button()
        Me.chkKW = New System.Windows.Forms.CheckBox()
        Me.colStationNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUserNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUser = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tabConfig.SuspendLayout()
        Me.tabChannel.SuspendLayout()
        Me.tabStation.SuspendLayout()
        Me.tabLive.SuspendLayout()
        Me.tabAdjust.SuspendLayout()
        Me.tabMaint.SuspendLayout()
        Me.flpChannel.SuspendLayout()
        CType(Me.dgvStation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSerialNo
        '
        resources.ApplyResources(Me.lblSerialNo, "lblSerialNo")
        Me.lblSerialNo.Name = "lblSerialNo"
        '
        'txtSerialNo
        '
        resources.ApplyResources(Me.txtSerialNo, "txtSerialNo")
        Me.txtSerialNo.MaxLength = 20
        Me.txtSerialNo.Name = "txtSerialNo"
        '
        'btnCompare
        '
        resources.ApplyResources(Me.btnCompare, "btnCompare")
        Me.btnCompare.UseVisualStyleBackColor = True
        Me.btnCompare.Name = "btnCompare"
        '
        'tabConfig
        '
        Me.tabConfig.Controls.Add(Me.tabChannel)
        Me.tabConfig.Controls.Add(Me.tabStation)
        Me.tabConfig.Controls.Add(Me.tabLive)
        Me.tabConfig.Controls.Add(Me.tabAdjust)
        Me.tabConfig.Controls.Add(Me.tabMaint)
        resources.ApplyResources(Me.tabConfig, "tabConfig")
        Me.tabConfig.Name = "tabConfig"
        '
        'tabChannel
        '
        Me.tabChannel.Controls.Add(Me.flpChannel)
        resources.ApplyResources(Me.tabChannel, "tabChannel")
        Me.tabChannel.UseVisualStyleBackColor = True
        Me.tabChannel.Name = "tabChannel"
        '
        'tabStation
        '
        Me.tabStation.Controls.Add(Me.btnReadStation)
        Me.tabStation.Controls.Add(Me.dgvStation)
        Me.tabStation.Controls.Add(Me.btnReadUser)
        Me.tabStation.Controls.Add(Me.dgvUser)
        resources.ApplyResources(Me.tabStation, "tabStation")
        Me.tabStation.UseVisualStyleBackColor = True
        Me.tabStation.Name = "tabStation"
        '
        'tabLive
        '
        Me.tabLive.Controls.Add(Me.chkDH)
        Me.tabLive.Controls.Add(Me.btnDH)
        Me.tabLive.Controls.Add(Me.txtDH)
        Me.tabLive.Controls.Add(Me.chkHA)
        Me.tabLive.Controls.Add(Me.btnHA)
        Me.tabLive.Controls.Add(Me.txtHA)
        Me.tabLive.Controls.Add(Me.chkH2)
        Me.tabLive.Controls.Add(Me.btnH2)
        Me.tabLive.Controls.Add(Me.txtH2)
        Me.tabLive.Controls.Add(Me.chkH6)
        Me.tabLive.Controls.Add(Me.btnH6)
        Me.tabLive.Controls.Add(Me.txtH6)
        Me.tabLive.Controls.Add(Me.btnHY)
        Me.tabLive.Controls.Add(Me.txtHY)
        resources.ApplyResources(Me.tabLive, "tabLive")
        Me.tabLive.UseVisualStyleBackColor = True
        Me.tabLive.Name = "tabLive"
        '
        'tabAdjust
        '
        Me.tabAdjust.Controls.Add(Me.lblHF0)
        Me.tabAdjust.Controls.Add(Me.txtHF0)
        Me.tabAdjust.Controls.Add(Me.btnHFR0)
        Me.tabAdjust.Controls.Add(Me.btnHFW0)
        Me.tabAdjust.Controls.Add(Me.lblHF1)
        Me.tabAdjust.Controls.Add(Me.txtHF1)
        Me.tabAdjust.Controls.Add(Me.btnHFR1)
        Me.tabAdjust.Controls.Add(Me.btnHFW1)
        Me.tabAdjust.Controls.Add(Me.lblCP0)
        Me.tabAdjust.Controls.Add(Me.txtCP0)
        Me.tabAdjust.Controls.Add(Me.btnCPR0)
        Me.tabAdjust.Controls.Add(Me.btnCPW0)
        Me.tabAdjust.Controls.Add(Me.lblCP1)
        Me.tabAdjust.Controls.Add(Me.txtCP1)
        Me.tabAdjust.Controls.Add(Me.btnCPR1)
        Me.tabAdjust.Controls.Add(Me.btnCPW1)
        Me.tabAdjust.Controls.Add(Me.lblG6)
        Me.tabAdjust.Controls.Add(Me.txtG6_0)
        Me.tabAdjust.Controls.Add(Me.txtG6_1)
        Me.tabAdjust.Controls.Add(Me.txtG6_2)
        Me.tabAdjust.Controls.Add(Me.btnG6R)
        Me.tabAdjust.Controls.Add(Me.btnG6W)
        resources.ApplyResources(Me.tabAdjust, "tabAdjust")
        Me.tabAdjust.UseVisualStyleBackColor = True
        Me.tabAdjust.Name = "tabAdjust"
        '
        'tabMaint
        '
        Me.tabMaint.Controls.Add(Me.btnSetDate)
        Me.tabMaint.Controls.Add(Me.btnAir)
        Me.tabMaint.Controls.Add(Me.btnSpan)
        Me.tabMaint.Controls.Add(Me.btnBump)
        Me.tabMaint.Controls.Add(Me.btnSensorActivate)
        Me.tabMaint.Controls.Add(Me.btnResetAlarm)
        Me.tabMaint.Controls.Add(Me.btnRestoreFactory)
        Me.tabMaint.Controls.Add(Me.btnRestore)
        Me.tabMaint.Controls.Add(Me.btnUpdatePump)
        Me.tabMaint.Controls.Add(Me.btnClearPower)
        Me.tabMaint.Controls.Add(Me.btnDefault)
        Me.tabMaint.Controls.Add(Me.btnClearLog)
        Me.tabMaint.Controls.Add(Me.btnFlash)
        Me.tabMaint.Controls.Add(Me.btnFalshCheck)
        Me.tabMaint.Controls.Add(Me.btnFRAM)
        Me.tabMaint.Controls.Add(Me.btnAdjustThreshold)
        Me.tabMaint.Controls.Add(Me.btnRMS)
        Me.tabMaint.Controls.Add(Me.btnRME)
        Me.tabMaint.Controls.Add(Me.btnAdvertising)
        Me.tabMaint.Controls.Add(Me.btnCO2Zero)
        Me.tabMaint.Controls.Add(Me.btnH2Adjust)
        Me.tabMaint.Controls.Add(Me.chkKW)
        resources.ApplyResources(Me.tabMaint, "tabMaint")
        Me.tabMaint.UseVisualStyleBackColor = True
        Me.tabMaint.Name = "tabMaint"
        '
        'flpChannel
        '
        Me.flpChannel.Controls.Add(Me.ChControl1)
        Me.flpChannel.Controls.Add(Me.ChControl2)
        Me.flpChannel.Controls.Add(Me.ChControl3)
        Me.flpChannel.Controls.Add(Me.ChControl4)
        Me.flpChannel.Controls.Add(Me.ChControl5)
        Me.flpChannel.Controls.Add(Me.ChControl6)
        resources.ApplyResources(Me.flpChannel, "flpChannel")
        Me.flpChannel.AutoScroll = True
        Me.flpChannel.Name = "flpChannel"
        '
        'ChControl1
        '
        resources.ApplyResources(Me.ChControl1, "ChControl1")
        Me.ChControl1.Name = "ChControl1"
        '
        'ChControl2
        '
        resources.ApplyResources(Me.ChControl2, "ChControl2")
        Me.ChControl2.Name = "ChControl2"
        '
        'ChControl3
        '
        resources.ApplyResources(Me.ChControl3, "ChControl3")
        Me.ChControl3.Name = "ChControl3"
        '
        'ChControl4
        '
        resources.ApplyResources(Me.ChControl4, "ChControl4")
        Me.ChControl4.Name = "ChControl4"
        '
        'ChControl5
        '
        resources.ApplyResources(Me.ChControl5, "ChControl5")
        Me.ChControl5.Name = "ChControl5"
        '
        'ChControl6
        '
        resources.ApplyResources(Me.ChControl6, "ChControl6")
        Me.ChControl6.Name = "ChControl6"
        '
        'btnReadStation
        '
        resources.ApplyResources(Me.btnReadStation, "btnReadStation")
        Me.btnReadStation.UseVisualStyleBackColor = True
        Me.btnReadStation.Name = "btnReadStation"
        '
        'dgvStation
        '
        Me.dgvStation.AllowUserToAddRows = False
        Me.dgvStation.AllowUserToDeleteRows = False
        Me.dgvStation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvStation.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colStationNo, Me.colStation})
        Me.dgvStation.RowHeadersVisible = False
        resources.ApplyResources(Me.dgvStation, "dgvStation")
        Me.dgvStation.Name = "dgvStation"
        '
        'btnReadUser
        '
        resources.ApplyResources(Me.btnReadUser, "btnReadUser")
        Me.btnReadUser.UseVisualStyleBackColor = True
        Me.btnReadUser.Name = "btnReadUser"
        '
        'dgvUser
        '
        Me.dgvUser.AllowUserToAddRows = False
        Me.dgvUser.AllowUserToDeleteRows = False
        Me.dgvUser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUser.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colUserNo, Me.colUser})
        Me.dgvUser.RowHeadersVisible = False
        resources.ApplyResources(Me.dgvUser, "dgvUser")
        Me.dgvUser.Name = "dgvUser"
        '
        'chkDH
        '
        resources.ApplyResources(Me.chkDH, "chkDH")
        Me.chkDH.UseVisualStyleBackColor = True
        Me.chkDH.Name = "chkDH"
        '
        'btnDH
        '
        resources.ApplyResources(Me.btnDH, "btnDH")
        Me.btnDH.UseVisualStyleBackColor = True
        Me.btnDH.Name = "btnDH"
        '
        'txtDH
        '
        resources.ApplyResources(Me.txtDH, "txtDH")
        Me.txtDH.ReadOnly = True
        Me.txtDH.Name = "txtDH"
        '
        'chkHA
        '
        resources.ApplyResources(Me.chkHA, "chkHA")
        Me.chkHA.UseVisualStyleBackColor = True
        Me.chkHA.Name = "chkHA"
        '
        'btnHA
        '
        resources.ApplyResources(Me.btnHA, "btnHA")
        Me.btnHA.UseVisualStyleBackColor = True
        Me.btnHA.Name = "btnHA"
        '
        'txtHA
        '
        resources.ApplyResources(Me.txtHA, "txtHA")
        Me.txtHA.ReadOnly = True
        Me.txtHA.Name = "txtHA"
        '
        'chkH2
        '
        resources.ApplyResources(Me.chkH2, "chkH2")
        Me.chkH2.UseVisualStyleBackColor = True
        Me.chkH2.Name = "chkH2"
        '
        'btnH2
        '
        resources.ApplyResources(Me.btnH2, "btnH2")
        Me.btnH2.UseVisualStyleBackColor = True
        Me.btnH2.Name = "btnH2"
        '
        'txtH2
        '
        resources.ApplyResources(Me.txtH2, "txtH2")
        Me.txtH2.ReadOnly = True
        Me.txtH2.Name = "txtH2"
        '
        'chkH6
        '
        resources.ApplyResources(Me.chkH6, "chkH6")
        Me.chkH6.UseVisualStyleBackColor = True
        Me.chkH6.Name = "chkH6"
        '
        'btnH6
        '
        resources.ApplyResources(Me.btnH6, "btnH6")
        Me.btnH6.UseVisualStyleBackColor = True
        Me.btnH6.Name = "btnH6"
        '
        'txtH6
        '
        resources.ApplyResources(Me.txtH6, "txtH6")
        Me.txtH6.ReadOnly = True
        Me.txtH6.Multiline = True
        Me.txtH6.Name = "txtH6"
        '
        'btnHY
        '
        resources.ApplyResources(Me.btnHY, "btnHY")
        Me.btnHY.UseVisualStyleBackColor = True
        Me.btnHY.Name = "btnHY"
        '
        'txtHY
        '
        resources.ApplyResources(Me.txtHY, "txtHY")
        Me.txtHY.ReadOnly = True
        Me.txtHY.Name = "txtHY"
        '
        'lblHF0
        '
        resources.ApplyResources(Me.lblHF0, "lblHF0")
        Me.lblHF0.Name = "lblHF0"
        '
        'txtHF0
        '
        resources.ApplyResources(Me.txtHF0, "txtHF0")
        Me.txtHF0.Name = "txtHF0"
        '
        'btnHFR0
        '
        resources.ApplyResources(Me.btnHFR0, "btnHFR0")
        Me.btnHFR0.UseVisualStyleBackColor = True
        Me.btnHFR0.Name = "btnHFR0"
        '
        'btnHFW0
        '
        resources.ApplyResources(Me.btnHFW0, "btnHFW0")
        Me.btnHFW0.UseVisualStyleBackColor = True
        Me.btnHFW0.Name = "btnHFW0"
        '
        'lblHF1
        '
        resources.ApplyResources(Me.lblHF1, "lblHF1")
        Me.lblHF1.Name = "lblHF1"
        '
        'txtHF1
        '
        resources.ApplyResources(Me.txtHF1, "txtHF1")
        Me.txtHF1.Name = "txtHF1"
        '
        'btnHFR1
        '
        resources.ApplyResources(Me.btnHFR1, "btnHFR1")
        Me.btnHFR1.UseVisualStyleBackColor = True
        Me.btnHFR1.Name = "btnHFR1"
        '
        'btnHFW1
        '
        resources.ApplyResources(Me.btnHFW1, "btnHFW1")
        Me.btnHFW1.UseVisualStyleBackColor = True
        Me.btnHFW1.Name = "btnHFW1"
        '
        'lblCP0
        '
        resources.ApplyResources(Me.lblCP0, "lblCP0")
        Me.lblCP0.Name = "lblCP0"
        '
        'txtCP0
        '
        resources.ApplyResources(Me.txtCP0, "txtCP0")
        Me.txtCP0.Name = "txtCP0"
        '
        'btnCPR0
        '
        resources.ApplyResources(Me.btnCPR0, "btnCPR0")
        Me.btnCPR0.UseVisualStyleBackColor = True
        Me.btnCPR0.Name = "btnCPR0"
        '
        'btnCPW0
        '
        resources.ApplyResources(Me.btnCPW0, "btnCPW0")
        Me.btnCPW0.UseVisualStyleBackColor = True
        Me.btnCPW0.Name = "btnCPW0"
        '
        'lblCP1
        '
        resources.ApplyResources(Me.lblCP1, "lblCP1")
        Me.lblCP1.Name = "lblCP1"
        '
        'txtCP1
        '
        resources.ApplyResources(Me.txtCP1, "txtCP1")
        Me.txtCP1.Name = "txtCP1"
        '
        'btnCPR1
        '
        resources.ApplyResources(Me.btnCPR1, "btnCPR1")
        Me.btnCPR1.UseVisualStyleBackColor = True
        Me.btnCPR1.Name = "btnCPR1"
        '
        'btnCPW1
        '
        resources.ApplyResources(Me.btnCPW1, "btnCPW1")
        Me.btnCPW1.UseVisualStyleBackColor = True
        Me.btnCPW1.Name = "btnCPW1"
        '
        'lblG6
        '
        resources.ApplyResources(Me.lblG6, "lblG6")
        Me.lblG6.Name = "lblG6"
        '
        'txtG6_0
        '
        resources.ApplyResources(Me.txtG6_0, "txtG6_0")
        Me.txtG6_0.Name = "txtG6_0"
        '
        'txtG6_1
        '
        resources.ApplyResources(Me.txtG6_1, "txtG6_1")
        Me.txtG6_1.Name = "txtG6_1"
        '
        'txtG6_2
        '
        resources.ApplyResources(Me.txtG6_2, "txtG6_2")
        Me.txtG6_2.Name = "txtG6_2"
        '
        'btnG6R
        '
        resources.ApplyResources(Me.btnG6R, "btnG6R")
        Me.btnG6R.UseVisualStyleBackColor = True
        Me.btnG6R.Name = "btnG6R"
        '
        'btnG6W
        '
        resources.ApplyResources(Me.btnG6W, "btnG6W")
        Me.btnG6W.UseVisualStyleBackColor = True
        Me.btnG6W.Name = "btnG6W"
        '
        'btnSetDate
        '
        resources.ApplyResources(Me.btnSetDate, "btnSetDate")
        Me.btnSetDate.UseVisualStyleBackColor = True
        Me.btnSetDate.Name = "btnSetDate"
        '
        'btnAir
        '
        resources.ApplyResources(Me.btnAir, "btnAir")
        Me.btnAir.UseVisualStyleBackColor = True
        Me.btnAir.Name = "btnAir"
        '
        'btnSpan
        '
        resources.ApplyResources(Me.btnSpan, "btnSpan")
        Me.btnSpan.UseVisualStyleBackColor = True
        Me.btnSpan.Name = "btnSpan"
        '
        'btnBump
        '
        resources.ApplyResources(Me.btnBump, "btnBump")
        Me.btnBump.UseVisualStyleBackColor = True
        Me.btnBump.Name = "btnBump"
        '
        'btnSensorActivate
        '
        resources.ApplyResources(Me.btnSensorActivate, "btnSensorActivate")
        Me.btnSensorActivate.UseVisualStyleBackColor = True
        Me.btnSensorActivate.Name = "btnSensorActivate"
        '
        'btnResetAlarm
        '
        resources.ApplyResources(Me.btnResetAlarm, "btnResetAlarm")
        Me.btnResetAlarm.UseVisualStyleBackColor = True
        Me.btnResetAlarm.Name = "btnResetAlarm"
        '
        'btnRestoreFactory
        '
        resources.ApplyResources(Me.btnRestoreFactory, "btnRestoreFactory")
        Me.btnRestoreFactory.UseVisualStyleBackColor = True
        Me.btnRestoreFactory.Name = "btnRestoreFactory"
        '
        'btnRestore
        '
        resources.ApplyResources(Me.btnRestore, "btnRestore")
        Me.btnRestore.UseVisualStyleBackColor = True
        Me.btnRestore.Name = "btnRestore"
        '
        'btnUpdatePump
        '
        resources.ApplyResources(Me.btnUpdatePump, "btnUpdatePump")
        Me.btnUpdatePump.UseVisualStyleBackColor = True
        Me.btnUpdatePump.Name = "btnUpdatePump"
        '
        'btnClearPower
        '
        resources.ApplyResources(Me.btnClearPower, "btnClearPower")
        Me.btnClearPower.UseVisualStyleBackColor = True
        Me.btnClearPower.Name = "btnClearPower"
        '
        'btnDefault
        '
        resources.ApplyResources(Me.btnDefault, "btnDefault")
        Me.btnDefault.UseVisualStyleBackColor = True
        Me.btnDefault.Name = "btnDefault"
        '
        'btnClearLog
        '
        resources.ApplyResources(Me.btnClearLog, "btnClearLog")
        Me.btnClearLog.UseVisualStyleBackColor = True
        Me.btnClearLog.Name = "btnClearLog"
        '
        'btnFlash
        '
        resources.ApplyResources(Me.btnFlash, "btnFlash")
        Me.btnFlash.UseVisualStyleBackColor = True
        Me.btnFlash.Name = "btnFlash"
        '
        'btnFalshCheck
        '
        resources.ApplyResources(Me.btnFalshCheck, "btnFalshCheck")
        Me.btnFalshCheck.UseVisualStyleBackColor = True
        Me.btnFalshCheck.Name = "btnFalshCheck"
        '
        'btnFRAM
        '
        resources.ApplyResources(Me.btnFRAM, "btnFRAM")
        Me.btnFRAM.UseVisualStyleBackColor = True
        Me.btnFRAM.Name = "btnFRAM"
        '
        'btnAdjustThreshold
        '
        resources.ApplyResources(Me.btnAdjustThreshold, "btnAdjustThreshold")
        Me.btnAdjustThreshold.UseVisualStyleBackColor = True
        Me.btnAdjustThreshold.Name = "btnAdjustThreshold"
        '
        'btnRMS
        '
        resources.ApplyResources(Me.btnRMS, "btnRMS")
        Me.btnRMS.UseVisualStyleBackColor = True
        Me.btnRMS.Name = "btnRMS"
        '
        'btnRME
        '
        resources.ApplyResources(Me.btnRME, "btnRME")
        Me.btnRME.UseVisualStyleBackColor = True
        Me.btnRME.Name = "btnRME"
        '
        'btnAdvertising
        '
        resources.ApplyResources(Me.btnAdvertising, "btnAdvertising")
        Me.btnAdvertising.UseVisualStyleBackColor = True
        Me.btnAdvertising.Name = "btnAdvertising"
        '
        'btnCO2Zero
        '
        resources.ApplyResources(Me.btnCO2Zero, "btnCO2Zero")
        Me.btnCO2Zero.UseVisualStyleBackColor = True
        Me.btnCO2Zero.Name = "btnCO2Zero"
        '
        'btnH2Adjust
        '
        resources.ApplyResources(Me.btnH2Adjust, "btnH2Adjust")
        Me.btnH2Adjust.UseVisualStyleBackColor = True
        Me.btnH2Adjust.Name = "btnH2Adjust"
        '
        'chkKW
        '
        resources.ApplyResources(Me.chkKW, "chkKW")
        Me.chkKW.UseVisualStyleBackColor = True
        Me.chkKW.Name = "chkKW"
        '
        'colStationNo
        '
        resources.ApplyResources(Me.colStationNo, "colStationNo")
        Me.colStationNo.Name = "colStationNo"
        Me.colStationNo.ReadOnly = True
        '
        'colStation
        '
        resources.ApplyResources(Me.colStation, "colStation")
        Me.colStation.Name = "colStation"
        '
        'colUserNo
        '
        resources.ApplyResources(Me.colUserNo, "colUserNo")
        Me.colUserNo.Name = "colUserNo"
        Me.colUserNo.ReadOnly = True
        '
        'colUser
        '
        resources.ApplyResources(Me.colUser, "colUser")
        Me.colUser.Name = "colUser"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'frmConfig
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblSerialNo)
        Me.Controls.Add(Me.txtSerialNo)
        Me.Controls.Add(Me.btnCompare)
        Me.Controls.Add(Me.tabConfig)
        Me.Name = "frmConfig"
        CType(Me.dgvStation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpChannel.ResumeLayout(False)
        Me.tabMaint.ResumeLayout(False)
        Me.tabMaint.PerformLayout()
        Me.tabAdjust.ResumeLayout(False)
        Me.tabAdjust.PerformLayout()
        Me.tabLive.ResumeLayout(False)
        Me.tabLive.PerformLayout()
        Me.tabStation.ResumeLayout(False)
        Me.tabChannel.ResumeLayout(False)
        Me.tabConfig.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSerialNo As System.Windows.Forms.Label
    Friend WithEvents txtSerialNo As System.Windows.Forms.TextBox
    Friend WithEvents btnCompare As System.Windows.Forms.Button
    Friend WithEvents tabConfig As System.Windows.Forms.TabControl
    Friend WithEvents tabChannel As System.Windows.Forms.TabPage
    Friend WithEvents tabStation As System.Windows.Forms.TabPage
    Friend WithEvents tabLive As System.Windows.Forms.TabPage
    Friend WithEvents tabAdjust As System.Windows.Forms.TabPage
    Friend WithEvents tabMaint As System.Windows.Forms.TabPage
    Friend WithEvents flpChannel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChControl1 As Config9000.ChControl
    Friend WithEvents ChControl2 As Config9000.ChControl
    Friend WithEvents ChControl3 As Config9000.ChControl
    Friend WithEvents ChControl4 As Config9000.ChControl
    Friend WithEvents ChControl5 As Config9000.ChControl
    Friend WithEvents ChControl6 As Config9000.ChControl
    Friend WithEvents btnReadStation As System.Windows.Forms.Button
    Friend WithEvents dgvStation As System.Windows.Forms.DataGridView
    Friend WithEvents btnReadUser As System.Windows.Forms.Button
    Friend WithEvents dgvUser As System.Windows.Forms.DataGridView
    Friend WithEvents chkDH As System.Windows.Forms.CheckBox
    Friend WithEvents btnDH As System.Windows.Forms.Button
    Friend WithEvents txtDH As System.Windows.Forms.TextBox
    Friend WithEvents chkHA As System.Windows.Forms.CheckBox
    Friend WithEvents btnHA As System.Windows.Forms.Button
    Friend WithEvents txtHA As System.Windows.Forms.TextBox
    Friend WithEvents chkH2 As System.Windows.Forms.CheckBox
    Friend WithEvents btnH2 As System.Windows.Forms.Button
    Friend WithEvents txtH2 As System.Windows.Forms.TextBox
    Friend WithEvents chkH6 As System.Windows.Forms.CheckBox
    Friend WithEvents btnH6 As System.Windows.Forms.Button
    Friend WithEvents txtH6 As System.Windows.Forms.TextBox
    Friend WithEvents btnHY As System.Windows.Forms.Button
    Friend WithEvents txtHY As System.Windows.Forms.TextBox
    Friend WithEvents lblHF0 As System.Windows.Forms.Label
    Friend WithEvents txtHF0 As System.Windows.Forms.TextBox
    Friend WithEvents btnHFR0 As System.Windows.Forms.Button
    Friend WithEvents btnHFW0 As System.Windows.Forms.Button
    Friend WithEvents lblHF1 As System.Windows.Forms.Label
    Friend WithEvents txtHF1 As System.Windows.Forms.TextBox
    Friend WithEvents btnHFR1 As System.Windows.Forms.Button
    Friend WithEvents btnHFW1 As System.Windows.Forms.Button
    Friend WithEvents lblCP0 As System.Windows.Forms.Label
    Friend WithEvents txtCP0 As System.Windows.Forms.TextBox
    Friend WithEvents btnCPR0 As System.Windows.Forms.Button
    Friend WithEvents btnCPW0 As System.Windows.Forms.Button
    Friend WithEvents lblCP1 As System.Windows.Forms.Label
    Friend WithEvents txtCP1 As System.Windows.Forms.TextBox
    Friend WithEvents btnCPR1 As System.Windows.Forms.Button
    Friend WithEvents btnCPW1 As System.Windows.Forms.Button
    Friend WithEvents lblG6 As System.Windows.Forms.Label
    Friend WithEvents txtG6_0 As System.Windows.Forms.TextBox
    Friend WithEvents txtG6_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtG6_2 As System.Windows.Forms.TextBox
    Friend WithEvents btnG6R As System.Windows.Forms.Button
    Friend WithEvents btnG6W As System.Windows.Forms.Button
    Friend WithEvents btnSetDate As System.Windows.Forms.Button
    Friend WithEvents btnAir As System.Windows.Forms.Button
    Friend WithEvents btnSpan As System.Windows.Forms.Button
    Friend WithEvents btnBump As System.Windows.Forms.Button
    Friend WithEvents btnSensorActivate As System.Windows.Forms.Button
    Friend WithEvents btnResetAlarm As System.Windows.Forms.Button
    Friend WithEvents btnRestoreFactory As System.Windows.Forms.Button
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents btnUpdatePump As System.Windows.Forms.Button
    Friend WithEvents btnClearPower As System.Windows.Forms.Button
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents btnClearLog As System.Windows.Forms.Button
    Friend WithEvents btnFlash As System.Windows.Forms.Button
    Friend WithEvents btnFalshCheck As System.Windows.Forms.Button
    Friend WithEvents btnFRAM As System.Windows.Forms.Button
    Friend WithEvents btnAdjustThreshold As System.Windows.Forms.Button
    Friend WithEvents btnRMS As System.Windows.Forms.Button
    Friend WithEvents btnRME As System.Windows.Forms.Button
    Friend WithEvents btnAdvertising As System.Windows.Forms.Button
    Friend WithEvents btnCO2Zero As System.Windows.Forms.Button
    Friend WithEvents btnH2Adjust As System.Windows.Forms.Button
    Friend WithEvents chkKW As System.Windows.Forms.CheckBox
    Friend WithEvents colStationNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUserNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
