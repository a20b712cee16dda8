<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChControl
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChControl))
        Me.grpCh = New System.Windows.Forms.GroupBox()
        Me.cmbLK = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Alarm = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.rdoL_H = New System.Windows.Forms.RadioButton()
        Me.rdoL_LL = New System.Windows.Forms.RadioButton()
        Me.rdoH_HH = New System.Windows.Forms.RadioButton()
        Me.pnlWarning = New System.Windows.Forms.Panel()
        Me.rdo1stHi = New System.Windows.Forms.RadioButton()
        Me.txtWarning = New System.Windows.Forms.TextBox()
        Me.rdo1stLo = New System.Windows.Forms.RadioButton()
        Me.lbl1st = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblTWA = New System.Windows.Forms.Label()
        Me.rdoTWAHi = New System.Windows.Forms.RadioButton()
        Me.txtTWA = New System.Windows.Forms.TextBox()
        Me.rdoTWALo = New System.Windows.Forms.RadioButton()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rdoSTELHi = New System.Windows.Forms.RadioButton()
        Me.lblSTEL = New System.Windows.Forms.Label()
        Me.txtSTEL = New System.Windows.Forms.TextBox()
        Me.rdoSTELLo = New System.Windows.Forms.RadioButton()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rdo2ndHi = New System.Windows.Forms.RadioButton()
        Me.txtAlarm = New System.Windows.Forms.TextBox()
        Me.lbl2nd = New System.Windows.Forms.Label()
        Me.rdo2ndLo = New System.Windows.Forms.RadioButton()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Calibration = New System.Windows.Forms.TabPage()
        Me.chkAltGas = New System.Windows.Forms.CheckBox()
        Me.grpLo = New System.Windows.Forms.GroupBox()
        Me.lblSpanLo = New System.Windows.Forms.Label()
        Me.rdoSpanLo_unitHi = New System.Windows.Forms.RadioButton()
        Me.cmbLoCylinder = New System.Windows.Forms.ComboBox()
        Me.rdoSpanLo_unitLo = New System.Windows.Forms.RadioButton()
        Me.txtLoCalConc = New System.Windows.Forms.TextBox()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.grpHi = New System.Windows.Forms.GroupBox()
        Me.lblSpanHi = New System.Windows.Forms.Label()
        Me.rdoSpanHi_unitHi = New System.Windows.Forms.RadioButton()
        Me.cmbHiCylinder = New System.Windows.Forms.ComboBox()
        Me.txtHiCalConc = New System.Windows.Forms.TextBox()
        Me.rdoSpanHi_unitLo = New System.Windows.Forms.RadioButton()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.CPcalibration = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblCP = New System.Windows.Forms.Label()
        Me.rdoCP_unitHi = New System.Windows.Forms.RadioButton()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.txtCP = New System.Windows.Forms.TextBox()
        Me.rdoCP_unitLo = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.nudPos = New System.Windows.Forms.NumericUpDown()
        Me.chkSuppress = New System.Windows.Forms.CheckBox()
        Me.chkFollower = New System.Windows.Forms.CheckBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.grpCh.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Alarm.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlWarning.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Calibration.SuspendLayout()
        Me.grpLo.SuspendLayout()
        Me.grpHi.SuspendLayout()
        Me.CPcalibration.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudPos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpCh
        '
        Me.grpCh.Controls.Add(Me.cmbLK)
        Me.grpCh.Controls.Add(Me.TabControl1)
        Me.grpCh.Controls.Add(Me.txtType)
        Me.grpCh.Controls.Add(Me.nudPos)
        Me.grpCh.Controls.Add(Me.chkSuppress)
        Me.grpCh.Controls.Add(Me.chkFollower)
        Me.grpCh.Controls.Add(Me.Label47)
        resources.ApplyResources(Me.grpCh, "grpCh")
        Me.grpCh.Name = "grpCh"
        Me.grpCh.TabStop = False
        '
        'cmbLK
        '
        Me.cmbLK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLK.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLK, "cmbLK")
        Me.cmbLK.Name = "cmbLK"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Alarm)
        Me.TabControl1.Controls.Add(Me.Calibration)
        Me.TabControl1.Controls.Add(Me.CPcalibration)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'Alarm
        '
        Me.Alarm.Controls.Add(Me.Panel4)
        Me.Alarm.Controls.Add(Me.pnlWarning)
        Me.Alarm.Controls.Add(Me.Panel3)
        Me.Alarm.Controls.Add(Me.Panel2)
        Me.Alarm.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.Alarm, "Alarm")
        Me.Alarm.Name = "Alarm"
        Me.Alarm.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.rdoL_H)
        Me.Panel4.Controls.Add(Me.rdoL_LL)
        Me.Panel4.Controls.Add(Me.rdoH_HH)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'rdoL_H
        '
        resources.ApplyResources(Me.rdoL_H, "rdoL_H")
        Me.rdoL_H.Name = "rdoL_H"
        Me.rdoL_H.TabStop = True
        Me.rdoL_H.UseVisualStyleBackColor = True
        '
        'rdoL_LL
        '
        resources.ApplyResources(Me.rdoL_LL, "rdoL_LL")
        Me.rdoL_LL.Name = "rdoL_LL"
        Me.rdoL_LL.TabStop = True
        Me.rdoL_LL.UseVisualStyleBackColor = True
        '
        'rdoH_HH
        '
        resources.ApplyResources(Me.rdoH_HH, "rdoH_HH")
        Me.rdoH_HH.Name = "rdoH_HH"
        Me.rdoH_HH.TabStop = True
        Me.rdoH_HH.UseVisualStyleBackColor = True
        '
        'pnlWarning
        '
        Me.pnlWarning.Controls.Add(Me.rdo1stHi)
        Me.pnlWarning.Controls.Add(Me.txtWarning)
        Me.pnlWarning.Controls.Add(Me.rdo1stLo)
        Me.pnlWarning.Controls.Add(Me.lbl1st)
        Me.pnlWarning.Controls.Add(Me.Label28)
        resources.ApplyResources(Me.pnlWarning, "pnlWarning")
        Me.pnlWarning.Name = "pnlWarning"
        '
        'rdo1stHi
        '
        resources.ApplyResources(Me.rdo1stHi, "rdo1stHi")
        Me.rdo1stHi.Name = "rdo1stHi"
        Me.rdo1stHi.TabStop = True
        Me.rdo1stHi.UseVisualStyleBackColor = True
        '
        'txtWarning
        '
        resources.ApplyResources(Me.txtWarning, "txtWarning")
        Me.txtWarning.Name = "txtWarning"
        '
        'rdo1stLo
        '
        resources.ApplyResources(Me.rdo1stLo, "rdo1stLo")
        Me.rdo1stLo.Name = "rdo1stLo"
        Me.rdo1stLo.TabStop = True
        Me.rdo1stLo.UseVisualStyleBackColor = True
        '
        'lbl1st
        '
        resources.ApplyResources(Me.lbl1st, "lbl1st")
        Me.lbl1st.Name = "lbl1st"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblTWA)
        Me.Panel3.Controls.Add(Me.rdoTWAHi)
        Me.Panel3.Controls.Add(Me.txtTWA)
        Me.Panel3.Controls.Add(Me.rdoTWALo)
        Me.Panel3.Controls.Add(Me.Label35)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'lblTWA
        '
        resources.ApplyResources(Me.lblTWA, "lblTWA")
        Me.lblTWA.Name = "lblTWA"
        '
        'rdoTWAHi
        '
        resources.ApplyResources(Me.rdoTWAHi, "rdoTWAHi")
        Me.rdoTWAHi.Name = "rdoTWAHi"
        Me.rdoTWAHi.TabStop = True
        Me.rdoTWAHi.UseVisualStyleBackColor = True
        '
        'txtTWA
        '
        resources.ApplyResources(Me.txtTWA, "txtTWA")
        Me.txtTWA.Name = "txtTWA"
        '
        'rdoTWALo
        '
        resources.ApplyResources(Me.rdoTWALo, "rdoTWALo")
        Me.rdoTWALo.Name = "rdoTWALo"
        Me.rdoTWALo.TabStop = True
        Me.rdoTWALo.UseVisualStyleBackColor = True
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rdoSTELHi)
        Me.Panel2.Controls.Add(Me.lblSTEL)
        Me.Panel2.Controls.Add(Me.txtSTEL)
        Me.Panel2.Controls.Add(Me.rdoSTELLo)
        Me.Panel2.Controls.Add(Me.Label32)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'rdoSTELHi
        '
        resources.ApplyResources(Me.rdoSTELHi, "rdoSTELHi")
        Me.rdoSTELHi.Name = "rdoSTELHi"
        Me.rdoSTELHi.TabStop = True
        Me.rdoSTELHi.UseVisualStyleBackColor = True
        '
        'lblSTEL
        '
        resources.ApplyResources(Me.lblSTEL, "lblSTEL")
        Me.lblSTEL.Name = "lblSTEL"
        '
        'txtSTEL
        '
        resources.ApplyResources(Me.txtSTEL, "txtSTEL")
        Me.txtSTEL.Name = "txtSTEL"
        '
        'rdoSTELLo
        '
        resources.ApplyResources(Me.rdoSTELLo, "rdoSTELLo")
        Me.rdoSTELLo.Name = "rdoSTELLo"
        Me.rdoSTELLo.TabStop = True
        Me.rdoSTELLo.UseVisualStyleBackColor = True
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rdo2ndHi)
        Me.Panel1.Controls.Add(Me.txtAlarm)
        Me.Panel1.Controls.Add(Me.lbl2nd)
        Me.Panel1.Controls.Add(Me.rdo2ndLo)
        Me.Panel1.Controls.Add(Me.Label30)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'rdo2ndHi
        '
        resources.ApplyResources(Me.rdo2ndHi, "rdo2ndHi")
        Me.rdo2ndHi.Name = "rdo2ndHi"
        Me.rdo2ndHi.TabStop = True
        Me.rdo2ndHi.UseVisualStyleBackColor = True
        '
        'txtAlarm
        '
        resources.ApplyResources(Me.txtAlarm, "txtAlarm")
        Me.txtAlarm.Name = "txtAlarm"
        '
        'lbl2nd
        '
        resources.ApplyResources(Me.lbl2nd, "lbl2nd")
        Me.lbl2nd.Name = "lbl2nd"
        '
        'rdo2ndLo
        '
        resources.ApplyResources(Me.rdo2ndLo, "rdo2ndLo")
        Me.rdo2ndLo.Name = "rdo2ndLo"
        Me.rdo2ndLo.TabStop = True
        Me.rdo2ndLo.UseVisualStyleBackColor = True
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Calibration
        '
        Me.Calibration.Controls.Add(Me.chkAltGas)
        Me.Calibration.Controls.Add(Me.grpLo)
        Me.Calibration.Controls.Add(Me.grpHi)
        resources.ApplyResources(Me.Calibration, "Calibration")
        Me.Calibration.Name = "Calibration"
        Me.Calibration.UseVisualStyleBackColor = True
        '
        'chkAltGas
        '
        resources.ApplyResources(Me.chkAltGas, "chkAltGas")
        Me.chkAltGas.Name = "chkAltGas"
        Me.chkAltGas.UseVisualStyleBackColor = True
        '
        'grpLo
        '
        Me.grpLo.Controls.Add(Me.lblSpanLo)
        Me.grpLo.Controls.Add(Me.rdoSpanLo_unitHi)
        Me.grpLo.Controls.Add(Me.cmbLoCylinder)
        Me.grpLo.Controls.Add(Me.rdoSpanLo_unitLo)
        Me.grpLo.Controls.Add(Me.txtLoCalConc)
        Me.grpLo.Controls.Add(Me.Label120)
        Me.grpLo.Controls.Add(Me.Label114)
        resources.ApplyResources(Me.grpLo, "grpLo")
        Me.grpLo.Name = "grpLo"
        Me.grpLo.TabStop = False
        '
        'lblSpanLo
        '
        resources.ApplyResources(Me.lblSpanLo, "lblSpanLo")
        Me.lblSpanLo.Name = "lblSpanLo"
        '
        'rdoSpanLo_unitHi
        '
        resources.ApplyResources(Me.rdoSpanLo_unitHi, "rdoSpanLo_unitHi")
        Me.rdoSpanLo_unitHi.Name = "rdoSpanLo_unitHi"
        Me.rdoSpanLo_unitHi.TabStop = True
        Me.rdoSpanLo_unitHi.UseVisualStyleBackColor = True
        '
        'cmbLoCylinder
        '
        Me.cmbLoCylinder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoCylinder.FormattingEnabled = True
        resources.ApplyResources(Me.cmbLoCylinder, "cmbLoCylinder")
        Me.cmbLoCylinder.Name = "cmbLoCylinder"
        '
        'rdoSpanLo_unitLo
        '
        resources.ApplyResources(Me.rdoSpanLo_unitLo, "rdoSpanLo_unitLo")
        Me.rdoSpanLo_unitLo.Name = "rdoSpanLo_unitLo"
        Me.rdoSpanLo_unitLo.TabStop = True
        Me.rdoSpanLo_unitLo.UseVisualStyleBackColor = True
        '
        'txtLoCalConc
        '
        resources.ApplyResources(Me.txtLoCalConc, "txtLoCalConc")
        Me.txtLoCalConc.Name = "txtLoCalConc"
        '
        'Label120
        '
        resources.ApplyResources(Me.Label120, "Label120")
        Me.Label120.Name = "Label120"
        '
        'Label114
        '
        resources.ApplyResources(Me.Label114, "Label114")
        Me.Label114.Name = "Label114"
        '
        'grpHi
        '
        Me.grpHi.Controls.Add(Me.lblSpanHi)
        Me.grpHi.Controls.Add(Me.rdoSpanHi_unitHi)
        Me.grpHi.Controls.Add(Me.cmbHiCylinder)
        Me.grpHi.Controls.Add(Me.txtHiCalConc)
        Me.grpHi.Controls.Add(Me.rdoSpanHi_unitLo)
        Me.grpHi.Controls.Add(Me.Label37)
        Me.grpHi.Controls.Add(Me.Label36)
        resources.ApplyResources(Me.grpHi, "grpHi")
        Me.grpHi.Name = "grpHi"
        Me.grpHi.TabStop = False
        '
        'lblSpanHi
        '
        resources.ApplyResources(Me.lblSpanHi, "lblSpanHi")
        Me.lblSpanHi.Name = "lblSpanHi"
        '
        'rdoSpanHi_unitHi
        '
        resources.ApplyResources(Me.rdoSpanHi_unitHi, "rdoSpanHi_unitHi")
        Me.rdoSpanHi_unitHi.Name = "rdoSpanHi_unitHi"
        Me.rdoSpanHi_unitHi.TabStop = True
        Me.rdoSpanHi_unitHi.UseVisualStyleBackColor = True
        '
        'cmbHiCylinder
        '
        Me.cmbHiCylinder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHiCylinder.FormattingEnabled = True
        resources.ApplyResources(Me.cmbHiCylinder, "cmbHiCylinder")
        Me.cmbHiCylinder.Name = "cmbHiCylinder"
        '
        'txtHiCalConc
        '
        resources.ApplyResources(Me.txtHiCalConc, "txtHiCalConc")
        Me.txtHiCalConc.Name = "txtHiCalConc"
        '
        'rdoSpanHi_unitLo
        '
        resources.ApplyResources(Me.rdoSpanHi_unitLo, "rdoSpanHi_unitLo")
        Me.rdoSpanHi_unitLo.Name = "rdoSpanHi_unitLo"
        Me.rdoSpanHi_unitLo.TabStop = True
        Me.rdoSpanHi_unitLo.UseVisualStyleBackColor = True
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'CPcalibration
        '
        Me.CPcalibration.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.CPcalibration, "CPcalibration")
        Me.CPcalibration.Name = "CPcalibration"
        Me.CPcalibration.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCP)
        Me.GroupBox1.Controls.Add(Me.rdoCP_unitHi)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.txtCP)
        Me.GroupBox1.Controls.Add(Me.rdoCP_unitLo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lblCP
        '
        resources.ApplyResources(Me.lblCP, "lblCP")
        Me.lblCP.Name = "lblCP"
        '
        'rdoCP_unitHi
        '
        resources.ApplyResources(Me.rdoCP_unitHi, "rdoCP_unitHi")
        Me.rdoCP_unitHi.Name = "rdoCP_unitHi"
        Me.rdoCP_unitHi.TabStop = True
        Me.rdoCP_unitHi.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.Name = "ComboBox1"
        '
        'txtCP
        '
        resources.ApplyResources(Me.txtCP, "txtCP")
        Me.txtCP.Name = "txtCP"
        '
        'rdoCP_unitLo
        '
        resources.ApplyResources(Me.rdoCP_unitLo, "rdoCP_unitLo")
        Me.rdoCP_unitLo.Name = "rdoCP_unitLo"
        Me.rdoCP_unitLo.TabStop = True
        Me.rdoCP_unitLo.UseVisualStyleBackColor = True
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
        'txtType
        '
        resources.ApplyResources(Me.txtType, "txtType")
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        '
        'nudPos
        '
        resources.ApplyResources(Me.nudPos, "nudPos")
        Me.nudPos.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nudPos.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPos.Name = "nudPos"
        Me.nudPos.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkSuppress
        '
        resources.ApplyResources(Me.chkSuppress, "chkSuppress")
        Me.chkSuppress.Name = "chkSuppress"
        Me.chkSuppress.UseVisualStyleBackColor = True
        '
        'chkFollower
        '
        resources.ApplyResources(Me.chkFollower, "chkFollower")
        Me.chkFollower.Name = "chkFollower"
        Me.chkFollower.UseVisualStyleBackColor = True
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'ChControl
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpCh)
        Me.Name = "ChControl"
        Me.grpCh.ResumeLayout(False)
        Me.grpCh.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.Alarm.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.pnlWarning.ResumeLayout(False)
        Me.pnlWarning.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Calibration.ResumeLayout(False)
        Me.grpLo.ResumeLayout(False)
        Me.grpLo.PerformLayout()
        Me.grpHi.ResumeLayout(False)
        Me.grpHi.PerformLayout()
        Me.CPcalibration.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudPos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpCh As System.Windows.Forms.GroupBox
    Friend WithEvents cmbHiCylinder As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtWarning As System.Windows.Forms.TextBox
    Friend WithEvents txtTWA As System.Windows.Forms.TextBox
    Friend WithEvents txtSTEL As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtAlarm As System.Windows.Forms.TextBox
    Friend WithEvents txtHiCalConc As System.Windows.Forms.TextBox
    Friend WithEvents cmbLoCylinder As System.Windows.Forms.ComboBox
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents txtLoCalConc As System.Windows.Forms.TextBox
    Friend WithEvents nudPos As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkSuppress As System.Windows.Forms.CheckBox
    Friend WithEvents chkFollower As System.Windows.Forms.CheckBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents pnlWarning As System.Windows.Forms.Panel
    Friend WithEvents rdo1stHi As System.Windows.Forms.RadioButton
    Friend WithEvents rdo1stLo As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents rdoTWAHi As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTWALo As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rdoSTELHi As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSTELLo As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdo2ndHi As System.Windows.Forms.RadioButton
    Friend WithEvents rdo2ndLo As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSpanHi_unitHi As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSpanHi_unitLo As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSpanLo_unitHi As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSpanLo_unitLo As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Alarm As System.Windows.Forms.TabPage
    Friend WithEvents Calibration As System.Windows.Forms.TabPage
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents rdoL_H As System.Windows.Forms.RadioButton
    Friend WithEvents rdoL_LL As System.Windows.Forms.RadioButton
    Friend WithEvents rdoH_HH As System.Windows.Forms.RadioButton
    Friend WithEvents grpLo As System.Windows.Forms.GroupBox
    Friend WithEvents grpHi As System.Windows.Forms.GroupBox
    Friend WithEvents cmbLK As System.Windows.Forms.ComboBox
    Friend WithEvents chkAltGas As System.Windows.Forms.CheckBox
    Friend WithEvents lblTWA As System.Windows.Forms.Label
    Friend WithEvents lblSTEL As System.Windows.Forms.Label
    Friend WithEvents lbl2nd As System.Windows.Forms.Label
    Friend WithEvents lbl1st As System.Windows.Forms.Label
    Friend WithEvents lblSpanLo As System.Windows.Forms.Label
    Friend WithEvents lblSpanHi As System.Windows.Forms.Label
    Friend WithEvents CPcalibration As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCP As System.Windows.Forms.Label
    Friend WithEvents rdoCP_unitHi As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtCP As System.Windows.Forms.TextBox
    Friend WithEvents rdoCP_unitLo As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
