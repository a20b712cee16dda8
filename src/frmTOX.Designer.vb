Partial Class frmTOX
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTOX))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.tmpRepeat = New System.Windows.Forms.Timer(Me.components)
        Me.tabR2 = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtR2uc_spec_number = New System.Windows.Forms.TextBox()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.txtR2nc_disp_name = New System.Windows.Forms.TextBox()
        Me.txtR2nc_name = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.txtR2uc_o2_flag = New System.Windows.Forms.TextBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.txtR2uc_follower_onoff = New System.Windows.Forms.TextBox()
        Me.txtR2uc_unit_type = New System.Windows.Forms.TextBox()
        Me.txtR2us_gas_comb = New System.Windows.Forms.TextBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.dgvR2TempCompZero = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.dgvR2TempCompSpan = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.txtR2ul_adj_afterBump = New System.Windows.Forms.TextBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.txtR2uc_adj_dateBump = New System.Windows.Forms.TextBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.txtR2ul_adj_beforeBump = New System.Windows.Forms.TextBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtR2fl_span_ad1 = New System.Windows.Forms.TextBox()
        Me.txtR2fl_span_ad0 = New System.Windows.Forms.TextBox()
        Me.txtR2ul_adj_afterSpan = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.txtR2ul_adj_beforeSpan = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.txtR2uc_span_rev = New System.Windows.Forms.TextBox()
        Me.txtR2ul_span_margine = New System.Windows.Forms.TextBox()
        Me.txtR2ul_span_denst_min = New System.Windows.Forms.TextBox()
        Me.txtR2ul_span_denst_max = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.txtR2ul_span_denst = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.txtR2uc_adj_dateSpan = New System.Windows.Forms.TextBox()
        Me.txtR2fl_span_min1 = New System.Windows.Forms.TextBox()
        Me.txtR2fl_span_min0 = New System.Windows.Forms.TextBox()
        Me.txtR2fl_span_max1 = New System.Windows.Forms.TextBox()
        Me.txtR2fl_span_max0 = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.txtR2uc_dot = New System.Windows.Forms.TextBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.txtR2uc_unit = New System.Windows.Forms.TextBox()
        Me.txtR2us_ex_controls_denst = New System.Windows.Forms.TextBox()
        Me.txtR2ul_digit = New System.Windows.Forms.TextBox()
        Me.txtR2ul_minus_fs_denst = New System.Windows.Forms.TextBox()
        Me.txtR2ul_fs_denst = New System.Windows.Forms.TextBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.txtR2ul_stel_al_numRange = New System.Windows.Forms.TextBox()
        Me.txtR2ul_1st_al_num = New System.Windows.Forms.TextBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.txtR2ul_twa_al_numRange = New System.Windows.Forms.TextBox()
        Me.txtR2ul_2nd_al_num = New System.Windows.Forms.TextBox()
        Me.txtR2uc_type = New System.Windows.Forms.TextBox()
        Me.txtR2ul_2nd_al_numRange = New System.Windows.Forms.TextBox()
        Me.txtR2ul_al_threshold_numMax = New System.Windows.Forms.TextBox()
        Me.txtR2ul_al_threshold_numMin = New System.Windows.Forms.TextBox()
        Me.txtR2ul_stel_al_num = New System.Windows.Forms.TextBox()
        Me.txtR2ul_al_threshold_numMaxRange = New System.Windows.Forms.TextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.txtR2ul_al_threshold_numMinRange = New System.Windows.Forms.TextBox()
        Me.txtR2ul_twa_al_num = New System.Windows.Forms.TextBox()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.txtR2ul_1st_al_numRange = New System.Windows.Forms.TextBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.dgvR2CalCurve = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.txtR2ul_adj_afterAir = New System.Windows.Forms.TextBox()
        Me.txtR2ul_adj_beforeAir = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.txtR2fl_air_ad = New System.Windows.Forms.TextBox()
        Me.txtR2fl_air_min = New System.Windows.Forms.TextBox()
        Me.txtR2fl_air_max = New System.Windows.Forms.TextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtR2uc_adj_dateAir = New System.Windows.Forms.TextBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.txtR2ul_sup_minus_denst = New System.Windows.Forms.TextBox()
        Me.txtR2ul_sup_denstMax = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtR2uc_suppress_onoff = New System.Windows.Forms.TextBox()
        Me.txtR2ul_sup_denstMin = New System.Windows.Forms.TextBox()
        Me.txtR2ul_off_denst = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.txtR2fl_span_ad1CP = New System.Windows.Forms.TextBox()
        Me.txtR2fl_span_ad0CP = New System.Windows.Forms.TextBox()
        Me.txtR2uc_adj_afterSpanCP = New System.Windows.Forms.TextBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.txtR2uc_adj_beforeSpanCP = New System.Windows.Forms.TextBox()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.txtR2uc_span_revCP = New System.Windows.Forms.TextBox()
        Me.txtR2ul_span_margineCP = New System.Windows.Forms.TextBox()
        Me.txtR2ul_span_denst_minCP = New System.Windows.Forms.TextBox()
        Me.txtR2ul_span_denst_maxCP = New System.Windows.Forms.TextBox()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.txtR2ul_span_denstCP = New System.Windows.Forms.TextBox()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.txtR2uc_adj_dateSpanCP = New System.Windows.Forms.TextBox()
        Me.txtR2fl_span_min1CP = New System.Windows.Forms.TextBox()
        Me.txtR2fl_span_min0CP = New System.Windows.Forms.TextBox()
        Me.txtR2fl_span_max1CP = New System.Windows.Forms.TextBox()
        Me.txtR2fl_span_max0CP = New System.Windows.Forms.TextBox()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.txtR2uc_adj_afterAirCP = New System.Windows.Forms.TextBox()
        Me.txtR2uc_adj_beforeAirCP = New System.Windows.Forms.TextBox()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.txtR2fl_air_adCP = New System.Windows.Forms.TextBox()
        Me.txtR2fl_air_minCP = New System.Windows.Forms.TextBox()
        Me.txtR2fl_air_maxCP = New System.Windows.Forms.TextBox()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.txtR2uc_adj_dateAirCP = New System.Windows.Forms.TextBox()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.txtR2uc_dotCP = New System.Windows.Forms.TextBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.txtR2uc_unitCP = New System.Windows.Forms.TextBox()
        Me.txtRus_ex_controls_denstCP = New System.Windows.Forms.TextBox()
        Me.txtR2ul_digitCP = New System.Windows.Forms.TextBox()
        Me.txtR2ul_minus_fs_denstCP = New System.Windows.Forms.TextBox()
        Me.txtR2ul_fs_denstCP = New System.Windows.Forms.TextBox()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.TabCotrol5 = New System.Windows.Forms.TabControl()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.dgvR2TempCompCPWE1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.dgvR2TempCompCPWE2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.dgvR2TempCompCPSpan = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.tabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.dgvR2CalCurveCPWE1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.dgvR2CalCurveCPWE2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.txtR2bl_cal_flagCP = New System.Windows.Forms.TextBox()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.txtR2nc_disp_nameCP = New System.Windows.Forms.TextBox()
        Me.txtR2nc_nameCP = New System.Windows.Forms.TextBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.cms_dgvTrouble = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiHex = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUI = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFloat = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUI2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ofdFile = New System.Windows.Forms.OpenFileDialog()
        Me.sfdFile = New System.Windows.Forms.SaveFileDialog()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.tabR2.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        CType(Me.dgvR2TempCompZero, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage14.SuspendLayout()
        CType(Me.dgvR2TempCompSpan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        CType(Me.dgvR2CalCurve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.TabCotrol5.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        CType(Me.dgvR2TempCompCPWE1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage12.SuspendLayout()
        CType(Me.dgvR2TempCompCPWE2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage13.SuspendLayout()
        CType(Me.dgvR2TempCompCPSpan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox24.SuspendLayout()
        Me.tabControl3.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        CType(Me.dgvR2CalCurveCPWE1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        CType(Me.dgvR2CalCurveCPWE2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox22.SuspendLayout()
        Me.cms_dgvTrouble.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'ClearToolStripMenuItem
        '
        resources.ApplyResources(Me.ClearToolStripMenuItem, "ClearToolStripMenuItem")
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        '
        'FolderBrowserDialog1
        '
        resources.ApplyResources(Me.FolderBrowserDialog1, "FolderBrowserDialog1")
        '
        'tmpRepeat
        '
        Me.tmpRepeat.Interval = 1000
        '
        'tabR2
        '
        resources.ApplyResources(Me.tabR2, "tabR2")
        Me.tabR2.Controls.Add(Me.TabPage7)
        Me.tabR2.Controls.Add(Me.TabPage8)
        Me.tabR2.Name = "tabR2"
        Me.tabR2.SelectedIndex = 0
        '
        'TabPage7
        '
        resources.ApplyResources(Me.TabPage7, "TabPage7")
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage7.Controls.Add(Me.Label55)
        Me.TabPage7.Controls.Add(Me.txtR2uc_spec_number)
        Me.TabPage7.Controls.Add(Me.GroupBox18)
        Me.TabPage7.Controls.Add(Me.GroupBox13)
        Me.TabPage7.Controls.Add(Me.GroupBox21)
        Me.TabPage7.Controls.Add(Me.GroupBox14)
        Me.TabPage7.Controls.Add(Me.GroupBox20)
        Me.TabPage7.Controls.Add(Me.GroupBox19)
        Me.TabPage7.Controls.Add(Me.GroupBox15)
        Me.TabPage7.Controls.Add(Me.GroupBox17)
        Me.TabPage7.Controls.Add(Me.GroupBox16)
        Me.TabPage7.Name = "TabPage7"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        '
        'txtR2uc_spec_number
        '
        resources.ApplyResources(Me.txtR2uc_spec_number, "txtR2uc_spec_number")
        Me.txtR2uc_spec_number.Name = "txtR2uc_spec_number"
        '
        'GroupBox18
        '
        resources.ApplyResources(Me.GroupBox18, "GroupBox18")
        Me.GroupBox18.Controls.Add(Me.Label90)
        Me.GroupBox18.Controls.Add(Me.txtR2nc_disp_name)
        Me.GroupBox18.Controls.Add(Me.txtR2nc_name)
        Me.GroupBox18.Controls.Add(Me.Label88)
        Me.GroupBox18.Controls.Add(Me.Label89)
        Me.GroupBox18.Controls.Add(Me.txtR2uc_o2_flag)
        Me.GroupBox18.Controls.Add(Me.Label91)
        Me.GroupBox18.Controls.Add(Me.Label92)
        Me.GroupBox18.Controls.Add(Me.Label93)
        Me.GroupBox18.Controls.Add(Me.txtR2uc_follower_onoff)
        Me.GroupBox18.Controls.Add(Me.txtR2uc_unit_type)
        Me.GroupBox18.Controls.Add(Me.txtR2us_gas_comb)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.TabStop = False
        '
        'Label90
        '
        resources.ApplyResources(Me.Label90, "Label90")
        Me.Label90.Name = "Label90"
        '
        'txtR2nc_disp_name
        '
        resources.ApplyResources(Me.txtR2nc_disp_name, "txtR2nc_disp_name")
        Me.txtR2nc_disp_name.Name = "txtR2nc_disp_name"
        '
        'txtR2nc_name
        '
        resources.ApplyResources(Me.txtR2nc_name, "txtR2nc_name")
        Me.txtR2nc_name.Name = "txtR2nc_name"
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.Name = "Label88"
        '
        'Label89
        '
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.Name = "Label89"
        '
        'txtR2uc_o2_flag
        '
        resources.ApplyResources(Me.txtR2uc_o2_flag, "txtR2uc_o2_flag")
        Me.txtR2uc_o2_flag.Name = "txtR2uc_o2_flag"
        '
        'Label91
        '
        resources.ApplyResources(Me.Label91, "Label91")
        Me.Label91.Name = "Label91"
        '
        'Label92
        '
        resources.ApplyResources(Me.Label92, "Label92")
        Me.Label92.Name = "Label92"
        '
        'Label93
        '
        resources.ApplyResources(Me.Label93, "Label93")
        Me.Label93.Name = "Label93"
        '
        'txtR2uc_follower_onoff
        '
        resources.ApplyResources(Me.txtR2uc_follower_onoff, "txtR2uc_follower_onoff")
        Me.txtR2uc_follower_onoff.Name = "txtR2uc_follower_onoff"
        '
        'txtR2uc_unit_type
        '
        resources.ApplyResources(Me.txtR2uc_unit_type, "txtR2uc_unit_type")
        Me.txtR2uc_unit_type.Name = "txtR2uc_unit_type"
        '
        'txtR2us_gas_comb
        '
        resources.ApplyResources(Me.txtR2us_gas_comb, "txtR2us_gas_comb")
        Me.txtR2us_gas_comb.Name = "txtR2us_gas_comb"
        '
        'GroupBox13
        '
        resources.ApplyResources(Me.GroupBox13, "GroupBox13")
        Me.GroupBox13.Controls.Add(Me.TabControl4)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.TabStop = False
        '
        'TabControl4
        '
        resources.ApplyResources(Me.TabControl4, "TabControl4")
        Me.TabControl4.Controls.Add(Me.TabPage15)
        Me.TabControl4.Controls.Add(Me.TabPage14)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        '
        'TabPage15
        '
        resources.ApplyResources(Me.TabPage15, "TabPage15")
        Me.TabPage15.Controls.Add(Me.dgvR2TempCompZero)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.UseVisualStyleBackColor = True
        '
        'dgvR2TempCompZero
        '
        resources.ApplyResources(Me.dgvR2TempCompZero, "dgvR2TempCompZero")
        Me.dgvR2TempCompZero.AllowUserToAddRows = False
        Me.dgvR2TempCompZero.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR2TempCompZero.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26})
        Me.dgvR2TempCompZero.Name = "dgvR2TempCompZero"
        Me.dgvR2TempCompZero.RowHeadersVisible = False
        Me.dgvR2TempCompZero.RowTemplate.Height = 21
        '
        'DataGridViewTextBoxColumn25
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.DataGridViewTextBoxColumn25, "DataGridViewTextBoxColumn25")
        Me.DataGridViewTextBoxColumn25.MaxInputLength = 2
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn26
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn26.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.DataGridViewTextBoxColumn26, "DataGridViewTextBoxColumn26")
        Me.DataGridViewTextBoxColumn26.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage14
        '
        resources.ApplyResources(Me.TabPage14, "TabPage14")
        Me.TabPage14.Controls.Add(Me.dgvR2TempCompSpan)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'dgvR2TempCompSpan
        '
        resources.ApplyResources(Me.dgvR2TempCompSpan, "dgvR2TempCompSpan")
        Me.dgvR2TempCompSpan.AllowUserToAddRows = False
        Me.dgvR2TempCompSpan.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR2TempCompSpan.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.dgvR2TempCompSpan.Name = "dgvR2TempCompSpan"
        Me.dgvR2TempCompSpan.RowHeadersVisible = False
        Me.dgvR2TempCompSpan.RowTemplate.Height = 21
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.DataGridViewTextBoxColumn5, "DataGridViewTextBoxColumn5")
        Me.DataGridViewTextBoxColumn5.MaxInputLength = 2
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.DataGridViewTextBoxColumn6, "DataGridViewTextBoxColumn6")
        Me.DataGridViewTextBoxColumn6.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox21
        '
        resources.ApplyResources(Me.GroupBox21, "GroupBox21")
        Me.GroupBox21.Controls.Add(Me.Label108)
        Me.GroupBox21.Controls.Add(Me.txtR2ul_adj_afterBump)
        Me.GroupBox21.Controls.Add(Me.Label109)
        Me.GroupBox21.Controls.Add(Me.txtR2uc_adj_dateBump)
        Me.GroupBox21.Controls.Add(Me.Label110)
        Me.GroupBox21.Controls.Add(Me.txtR2ul_adj_beforeBump)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.TabStop = False
        '
        'Label108
        '
        resources.ApplyResources(Me.Label108, "Label108")
        Me.Label108.Name = "Label108"
        '
        'txtR2ul_adj_afterBump
        '
        resources.ApplyResources(Me.txtR2ul_adj_afterBump, "txtR2ul_adj_afterBump")
        Me.txtR2ul_adj_afterBump.Name = "txtR2ul_adj_afterBump"
        '
        'Label109
        '
        resources.ApplyResources(Me.Label109, "Label109")
        Me.Label109.Name = "Label109"
        '
        'txtR2uc_adj_dateBump
        '
        resources.ApplyResources(Me.txtR2uc_adj_dateBump, "txtR2uc_adj_dateBump")
        Me.txtR2uc_adj_dateBump.Name = "txtR2uc_adj_dateBump"
        '
        'Label110
        '
        resources.ApplyResources(Me.Label110, "Label110")
        Me.Label110.Name = "Label110"
        '
        'txtR2ul_adj_beforeBump
        '
        resources.ApplyResources(Me.txtR2ul_adj_beforeBump, "txtR2ul_adj_beforeBump")
        Me.txtR2ul_adj_beforeBump.Name = "txtR2ul_adj_beforeBump"
        '
        'GroupBox14
        '
        resources.ApplyResources(Me.GroupBox14, "GroupBox14")
        Me.GroupBox14.Controls.Add(Me.Label64)
        Me.GroupBox14.Controls.Add(Me.Label76)
        Me.GroupBox14.Controls.Add(Me.Label65)
        Me.GroupBox14.Controls.Add(Me.Label66)
        Me.GroupBox14.Controls.Add(Me.txtR2fl_span_ad1)
        Me.GroupBox14.Controls.Add(Me.txtR2fl_span_ad0)
        Me.GroupBox14.Controls.Add(Me.txtR2ul_adj_afterSpan)
        Me.GroupBox14.Controls.Add(Me.Label67)
        Me.GroupBox14.Controls.Add(Me.txtR2ul_adj_beforeSpan)
        Me.GroupBox14.Controls.Add(Me.Label68)
        Me.GroupBox14.Controls.Add(Me.Label69)
        Me.GroupBox14.Controls.Add(Me.txtR2uc_span_rev)
        Me.GroupBox14.Controls.Add(Me.txtR2ul_span_margine)
        Me.GroupBox14.Controls.Add(Me.txtR2ul_span_denst_min)
        Me.GroupBox14.Controls.Add(Me.txtR2ul_span_denst_max)
        Me.GroupBox14.Controls.Add(Me.Label70)
        Me.GroupBox14.Controls.Add(Me.Label71)
        Me.GroupBox14.Controls.Add(Me.txtR2ul_span_denst)
        Me.GroupBox14.Controls.Add(Me.Label72)
        Me.GroupBox14.Controls.Add(Me.txtR2uc_adj_dateSpan)
        Me.GroupBox14.Controls.Add(Me.txtR2fl_span_min1)
        Me.GroupBox14.Controls.Add(Me.txtR2fl_span_min0)
        Me.GroupBox14.Controls.Add(Me.txtR2fl_span_max1)
        Me.GroupBox14.Controls.Add(Me.txtR2fl_span_max0)
        Me.GroupBox14.Controls.Add(Me.Label73)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.TabStop = False
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        '
        'Label76
        '
        resources.ApplyResources(Me.Label76, "Label76")
        Me.Label76.Name = "Label76"
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.Name = "Label65"
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.Name = "Label66"
        '
        'txtR2fl_span_ad1
        '
        resources.ApplyResources(Me.txtR2fl_span_ad1, "txtR2fl_span_ad1")
        Me.txtR2fl_span_ad1.Name = "txtR2fl_span_ad1"
        '
        'txtR2fl_span_ad0
        '
        resources.ApplyResources(Me.txtR2fl_span_ad0, "txtR2fl_span_ad0")
        Me.txtR2fl_span_ad0.Name = "txtR2fl_span_ad0"
        '
        'txtR2ul_adj_afterSpan
        '
        resources.ApplyResources(Me.txtR2ul_adj_afterSpan, "txtR2ul_adj_afterSpan")
        Me.txtR2ul_adj_afterSpan.Name = "txtR2ul_adj_afterSpan"
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.Name = "Label67"
        '
        'txtR2ul_adj_beforeSpan
        '
        resources.ApplyResources(Me.txtR2ul_adj_beforeSpan, "txtR2ul_adj_beforeSpan")
        Me.txtR2ul_adj_beforeSpan.Name = "txtR2ul_adj_beforeSpan"
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.Name = "Label68"
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.Name = "Label69"
        '
        'txtR2uc_span_rev
        '
        resources.ApplyResources(Me.txtR2uc_span_rev, "txtR2uc_span_rev")
        Me.txtR2uc_span_rev.Name = "txtR2uc_span_rev"
        '
        'txtR2ul_span_margine
        '
        resources.ApplyResources(Me.txtR2ul_span_margine, "txtR2ul_span_margine")
        Me.txtR2ul_span_margine.Name = "txtR2ul_span_margine"
        '
        'txtR2ul_span_denst_min
        '
        resources.ApplyResources(Me.txtR2ul_span_denst_min, "txtR2ul_span_denst_min")
        Me.txtR2ul_span_denst_min.Name = "txtR2ul_span_denst_min"
        '
        'txtR2ul_span_denst_max
        '
        resources.ApplyResources(Me.txtR2ul_span_denst_max, "txtR2ul_span_denst_max")
        Me.txtR2ul_span_denst_max.Name = "txtR2ul_span_denst_max"
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.Name = "Label70"
        '
        'Label71
        '
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.Name = "Label71"
        '
        'txtR2ul_span_denst
        '
        resources.ApplyResources(Me.txtR2ul_span_denst, "txtR2ul_span_denst")
        Me.txtR2ul_span_denst.Name = "txtR2ul_span_denst"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.Name = "Label72"
        '
        'txtR2uc_adj_dateSpan
        '
        resources.ApplyResources(Me.txtR2uc_adj_dateSpan, "txtR2uc_adj_dateSpan")
        Me.txtR2uc_adj_dateSpan.Name = "txtR2uc_adj_dateSpan"
        '
        'txtR2fl_span_min1
        '
        resources.ApplyResources(Me.txtR2fl_span_min1, "txtR2fl_span_min1")
        Me.txtR2fl_span_min1.Name = "txtR2fl_span_min1"
        '
        'txtR2fl_span_min0
        '
        resources.ApplyResources(Me.txtR2fl_span_min0, "txtR2fl_span_min0")
        Me.txtR2fl_span_min0.Name = "txtR2fl_span_min0"
        '
        'txtR2fl_span_max1
        '
        resources.ApplyResources(Me.txtR2fl_span_max1, "txtR2fl_span_max1")
        Me.txtR2fl_span_max1.Name = "txtR2fl_span_max1"
        '
        'txtR2fl_span_max0
        '
        resources.ApplyResources(Me.txtR2fl_span_max0, "txtR2fl_span_max0")
        Me.txtR2fl_span_max0.Name = "txtR2fl_span_max0"
        '
        'Label73
        '
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.Name = "Label73"
        '
        'GroupBox20
        '
        resources.ApplyResources(Me.GroupBox20, "GroupBox20")
        Me.GroupBox20.Controls.Add(Me.Label102)
        Me.GroupBox20.Controls.Add(Me.Label103)
        Me.GroupBox20.Controls.Add(Me.txtR2uc_dot)
        Me.GroupBox20.Controls.Add(Me.Label104)
        Me.GroupBox20.Controls.Add(Me.Label105)
        Me.GroupBox20.Controls.Add(Me.Label106)
        Me.GroupBox20.Controls.Add(Me.Label107)
        Me.GroupBox20.Controls.Add(Me.txtR2uc_unit)
        Me.GroupBox20.Controls.Add(Me.txtR2us_ex_controls_denst)
        Me.GroupBox20.Controls.Add(Me.txtR2ul_digit)
        Me.GroupBox20.Controls.Add(Me.txtR2ul_minus_fs_denst)
        Me.GroupBox20.Controls.Add(Me.txtR2ul_fs_denst)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.TabStop = False
        '
        'Label102
        '
        resources.ApplyResources(Me.Label102, "Label102")
        Me.Label102.Name = "Label102"
        '
        'Label103
        '
        resources.ApplyResources(Me.Label103, "Label103")
        Me.Label103.Name = "Label103"
        '
        'txtR2uc_dot
        '
        resources.ApplyResources(Me.txtR2uc_dot, "txtR2uc_dot")
        Me.txtR2uc_dot.Name = "txtR2uc_dot"
        '
        'Label104
        '
        resources.ApplyResources(Me.Label104, "Label104")
        Me.Label104.Name = "Label104"
        '
        'Label105
        '
        resources.ApplyResources(Me.Label105, "Label105")
        Me.Label105.Name = "Label105"
        '
        'Label106
        '
        resources.ApplyResources(Me.Label106, "Label106")
        Me.Label106.Name = "Label106"
        '
        'Label107
        '
        resources.ApplyResources(Me.Label107, "Label107")
        Me.Label107.Name = "Label107"
        '
        'txtR2uc_unit
        '
        resources.ApplyResources(Me.txtR2uc_unit, "txtR2uc_unit")
        Me.txtR2uc_unit.Name = "txtR2uc_unit"
        '
        'txtR2us_ex_controls_denst
        '
        resources.ApplyResources(Me.txtR2us_ex_controls_denst, "txtR2us_ex_controls_denst")
        Me.txtR2us_ex_controls_denst.Name = "txtR2us_ex_controls_denst"
        '
        'txtR2ul_digit
        '
        resources.ApplyResources(Me.txtR2ul_digit, "txtR2ul_digit")
        Me.txtR2ul_digit.Name = "txtR2ul_digit"
        '
        'txtR2ul_minus_fs_denst
        '
        resources.ApplyResources(Me.txtR2ul_minus_fs_denst, "txtR2ul_minus_fs_denst")
        Me.txtR2ul_minus_fs_denst.Name = "txtR2ul_minus_fs_denst"
        '
        'txtR2ul_fs_denst
        '
        resources.ApplyResources(Me.txtR2ul_fs_denst, "txtR2ul_fs_denst")
        Me.txtR2ul_fs_denst.Name = "txtR2ul_fs_denst"
        '
        'GroupBox19
        '
        resources.ApplyResources(Me.GroupBox19, "GroupBox19")
        Me.GroupBox19.Controls.Add(Me.Label94)
        Me.GroupBox19.Controls.Add(Me.txtR2ul_stel_al_numRange)
        Me.GroupBox19.Controls.Add(Me.txtR2ul_1st_al_num)
        Me.GroupBox19.Controls.Add(Me.Label95)
        Me.GroupBox19.Controls.Add(Me.txtR2ul_twa_al_numRange)
        Me.GroupBox19.Controls.Add(Me.txtR2ul_2nd_al_num)
        Me.GroupBox19.Controls.Add(Me.txtR2uc_type)
        Me.GroupBox19.Controls.Add(Me.txtR2ul_2nd_al_numRange)
        Me.GroupBox19.Controls.Add(Me.txtR2ul_al_threshold_numMax)
        Me.GroupBox19.Controls.Add(Me.txtR2ul_al_threshold_numMin)
        Me.GroupBox19.Controls.Add(Me.txtR2ul_stel_al_num)
        Me.GroupBox19.Controls.Add(Me.txtR2ul_al_threshold_numMaxRange)
        Me.GroupBox19.Controls.Add(Me.Label96)
        Me.GroupBox19.Controls.Add(Me.txtR2ul_al_threshold_numMinRange)
        Me.GroupBox19.Controls.Add(Me.txtR2ul_twa_al_num)
        Me.GroupBox19.Controls.Add(Me.Label97)
        Me.GroupBox19.Controls.Add(Me.Label98)
        Me.GroupBox19.Controls.Add(Me.Label99)
        Me.GroupBox19.Controls.Add(Me.txtR2ul_1st_al_numRange)
        Me.GroupBox19.Controls.Add(Me.Label100)
        Me.GroupBox19.Controls.Add(Me.Label101)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.TabStop = False
        '
        'Label94
        '
        resources.ApplyResources(Me.Label94, "Label94")
        Me.Label94.Name = "Label94"
        '
        'txtR2ul_stel_al_numRange
        '
        resources.ApplyResources(Me.txtR2ul_stel_al_numRange, "txtR2ul_stel_al_numRange")
        Me.txtR2ul_stel_al_numRange.Name = "txtR2ul_stel_al_numRange"
        '
        'txtR2ul_1st_al_num
        '
        resources.ApplyResources(Me.txtR2ul_1st_al_num, "txtR2ul_1st_al_num")
        Me.txtR2ul_1st_al_num.Name = "txtR2ul_1st_al_num"
        '
        'Label95
        '
        resources.ApplyResources(Me.Label95, "Label95")
        Me.Label95.Name = "Label95"
        '
        'txtR2ul_twa_al_numRange
        '
        resources.ApplyResources(Me.txtR2ul_twa_al_numRange, "txtR2ul_twa_al_numRange")
        Me.txtR2ul_twa_al_numRange.Name = "txtR2ul_twa_al_numRange"
        '
        'txtR2ul_2nd_al_num
        '
        resources.ApplyResources(Me.txtR2ul_2nd_al_num, "txtR2ul_2nd_al_num")
        Me.txtR2ul_2nd_al_num.Name = "txtR2ul_2nd_al_num"
        '
        'txtR2uc_type
        '
        resources.ApplyResources(Me.txtR2uc_type, "txtR2uc_type")
        Me.txtR2uc_type.Name = "txtR2uc_type"
        '
        'txtR2ul_2nd_al_numRange
        '
        resources.ApplyResources(Me.txtR2ul_2nd_al_numRange, "txtR2ul_2nd_al_numRange")
        Me.txtR2ul_2nd_al_numRange.Name = "txtR2ul_2nd_al_numRange"
        '
        'txtR2ul_al_threshold_numMax
        '
        resources.ApplyResources(Me.txtR2ul_al_threshold_numMax, "txtR2ul_al_threshold_numMax")
        Me.txtR2ul_al_threshold_numMax.Name = "txtR2ul_al_threshold_numMax"
        '
        'txtR2ul_al_threshold_numMin
        '
        resources.ApplyResources(Me.txtR2ul_al_threshold_numMin, "txtR2ul_al_threshold_numMin")
        Me.txtR2ul_al_threshold_numMin.Name = "txtR2ul_al_threshold_numMin"
        '
        'txtR2ul_stel_al_num
        '
        resources.ApplyResources(Me.txtR2ul_stel_al_num, "txtR2ul_stel_al_num")
        Me.txtR2ul_stel_al_num.Name = "txtR2ul_stel_al_num"
        '
        'txtR2ul_al_threshold_numMaxRange
        '
        resources.ApplyResources(Me.txtR2ul_al_threshold_numMaxRange, "txtR2ul_al_threshold_numMaxRange")
        Me.txtR2ul_al_threshold_numMaxRange.Name = "txtR2ul_al_threshold_numMaxRange"
        '
        'Label96
        '
        resources.ApplyResources(Me.Label96, "Label96")
        Me.Label96.Name = "Label96"
        '
        'txtR2ul_al_threshold_numMinRange
        '
        resources.ApplyResources(Me.txtR2ul_al_threshold_numMinRange, "txtR2ul_al_threshold_numMinRange")
        Me.txtR2ul_al_threshold_numMinRange.Name = "txtR2ul_al_threshold_numMinRange"
        '
        'txtR2ul_twa_al_num
        '
        resources.ApplyResources(Me.txtR2ul_twa_al_num, "txtR2ul_twa_al_num")
        Me.txtR2ul_twa_al_num.Name = "txtR2ul_twa_al_num"
        '
        'Label97
        '
        resources.ApplyResources(Me.Label97, "Label97")
        Me.Label97.Name = "Label97"
        '
        'Label98
        '
        resources.ApplyResources(Me.Label98, "Label98")
        Me.Label98.Name = "Label98"
        '
        'Label99
        '
        resources.ApplyResources(Me.Label99, "Label99")
        Me.Label99.Name = "Label99"
        '
        'txtR2ul_1st_al_numRange
        '
        resources.ApplyResources(Me.txtR2ul_1st_al_numRange, "txtR2ul_1st_al_numRange")
        Me.txtR2ul_1st_al_numRange.Name = "txtR2ul_1st_al_numRange"
        '
        'Label100
        '
        resources.ApplyResources(Me.Label100, "Label100")
        Me.Label100.Name = "Label100"
        '
        'Label101
        '
        resources.ApplyResources(Me.Label101, "Label101")
        Me.Label101.Name = "Label101"
        '
        'GroupBox15
        '
        resources.ApplyResources(Me.GroupBox15, "GroupBox15")
        Me.GroupBox15.Controls.Add(Me.dgvR2CalCurve)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.TabStop = False
        '
        'dgvR2CalCurve
        '
        resources.ApplyResources(Me.dgvR2CalCurve, "dgvR2CalCurve")
        Me.dgvR2CalCurve.AllowUserToAddRows = False
        Me.dgvR2CalCurve.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR2CalCurve.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9})
        Me.dgvR2CalCurve.Name = "dgvR2CalCurve"
        Me.dgvR2CalCurve.RowHeadersVisible = False
        Me.dgvR2CalCurve.RowTemplate.Height = 21
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.DataGridViewTextBoxColumn7, "DataGridViewTextBoxColumn7")
        Me.DataGridViewTextBoxColumn7.MaxInputLength = 2
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.DataGridViewTextBoxColumn8, "DataGridViewTextBoxColumn8")
        Me.DataGridViewTextBoxColumn8.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.DataGridViewTextBoxColumn9, "DataGridViewTextBoxColumn9")
        Me.DataGridViewTextBoxColumn9.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox17
        '
        resources.ApplyResources(Me.GroupBox17, "GroupBox17")
        Me.GroupBox17.Controls.Add(Me.Label81)
        Me.GroupBox17.Controls.Add(Me.Label82)
        Me.GroupBox17.Controls.Add(Me.txtR2ul_adj_afterAir)
        Me.GroupBox17.Controls.Add(Me.txtR2ul_adj_beforeAir)
        Me.GroupBox17.Controls.Add(Me.Label83)
        Me.GroupBox17.Controls.Add(Me.txtR2fl_air_ad)
        Me.GroupBox17.Controls.Add(Me.txtR2fl_air_min)
        Me.GroupBox17.Controls.Add(Me.txtR2fl_air_max)
        Me.GroupBox17.Controls.Add(Me.Label85)
        Me.GroupBox17.Controls.Add(Me.Label86)
        Me.GroupBox17.Controls.Add(Me.txtR2uc_adj_dateAir)
        Me.GroupBox17.Controls.Add(Me.Label87)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.TabStop = False
        '
        'Label81
        '
        resources.ApplyResources(Me.Label81, "Label81")
        Me.Label81.Name = "Label81"
        '
        'Label82
        '
        resources.ApplyResources(Me.Label82, "Label82")
        Me.Label82.Name = "Label82"
        '
        'txtR2ul_adj_afterAir
        '
        resources.ApplyResources(Me.txtR2ul_adj_afterAir, "txtR2ul_adj_afterAir")
        Me.txtR2ul_adj_afterAir.Name = "txtR2ul_adj_afterAir"
        '
        'txtR2ul_adj_beforeAir
        '
        resources.ApplyResources(Me.txtR2ul_adj_beforeAir, "txtR2ul_adj_beforeAir")
        Me.txtR2ul_adj_beforeAir.Name = "txtR2ul_adj_beforeAir"
        '
        'Label83
        '
        resources.ApplyResources(Me.Label83, "Label83")
        Me.Label83.Name = "Label83"
        '
        'txtR2fl_air_ad
        '
        resources.ApplyResources(Me.txtR2fl_air_ad, "txtR2fl_air_ad")
        Me.txtR2fl_air_ad.Name = "txtR2fl_air_ad"
        '
        'txtR2fl_air_min
        '
        resources.ApplyResources(Me.txtR2fl_air_min, "txtR2fl_air_min")
        Me.txtR2fl_air_min.Name = "txtR2fl_air_min"
        '
        'txtR2fl_air_max
        '
        resources.ApplyResources(Me.txtR2fl_air_max, "txtR2fl_air_max")
        Me.txtR2fl_air_max.Name = "txtR2fl_air_max"
        '
        'Label85
        '
        resources.ApplyResources(Me.Label85, "Label85")
        Me.Label85.Name = "Label85"
        '
        'Label86
        '
        resources.ApplyResources(Me.Label86, "Label86")
        Me.Label86.Name = "Label86"
        '
        'txtR2uc_adj_dateAir
        '
        resources.ApplyResources(Me.txtR2uc_adj_dateAir, "txtR2uc_adj_dateAir")
        Me.txtR2uc_adj_dateAir.Name = "txtR2uc_adj_dateAir"
        '
        'Label87
        '
        resources.ApplyResources(Me.Label87, "Label87")
        Me.Label87.Name = "Label87"
        '
        'GroupBox16
        '
        resources.ApplyResources(Me.GroupBox16, "GroupBox16")
        Me.GroupBox16.Controls.Add(Me.Label74)
        Me.GroupBox16.Controls.Add(Me.Label75)
        Me.GroupBox16.Controls.Add(Me.Label77)
        Me.GroupBox16.Controls.Add(Me.txtR2ul_sup_minus_denst)
        Me.GroupBox16.Controls.Add(Me.txtR2ul_sup_denstMax)
        Me.GroupBox16.Controls.Add(Me.Label79)
        Me.GroupBox16.Controls.Add(Me.txtR2uc_suppress_onoff)
        Me.GroupBox16.Controls.Add(Me.txtR2ul_sup_denstMin)
        Me.GroupBox16.Controls.Add(Me.txtR2ul_off_denst)
        Me.GroupBox16.Controls.Add(Me.Label80)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.TabStop = False
        '
        'Label74
        '
        resources.ApplyResources(Me.Label74, "Label74")
        Me.Label74.Name = "Label74"
        '
        'Label75
        '
        resources.ApplyResources(Me.Label75, "Label75")
        Me.Label75.Name = "Label75"
        '
        'Label77
        '
        resources.ApplyResources(Me.Label77, "Label77")
        Me.Label77.Name = "Label77"
        '
        'txtR2ul_sup_minus_denst
        '
        resources.ApplyResources(Me.txtR2ul_sup_minus_denst, "txtR2ul_sup_minus_denst")
        Me.txtR2ul_sup_minus_denst.Name = "txtR2ul_sup_minus_denst"
        '
        'txtR2ul_sup_denstMax
        '
        resources.ApplyResources(Me.txtR2ul_sup_denstMax, "txtR2ul_sup_denstMax")
        Me.txtR2ul_sup_denstMax.Name = "txtR2ul_sup_denstMax"
        '
        'Label79
        '
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.Name = "Label79"
        '
        'txtR2uc_suppress_onoff
        '
        resources.ApplyResources(Me.txtR2uc_suppress_onoff, "txtR2uc_suppress_onoff")
        Me.txtR2uc_suppress_onoff.Name = "txtR2uc_suppress_onoff"
        '
        'txtR2ul_sup_denstMin
        '
        resources.ApplyResources(Me.txtR2ul_sup_denstMin, "txtR2ul_sup_denstMin")
        Me.txtR2ul_sup_denstMin.Name = "txtR2ul_sup_denstMin"
        '
        'txtR2ul_off_denst
        '
        resources.ApplyResources(Me.txtR2ul_off_denst, "txtR2ul_off_denst")
        Me.txtR2ul_off_denst.Name = "txtR2ul_off_denst"
        '
        'Label80
        '
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.Name = "Label80"
        '
        'TabPage8
        '
        resources.ApplyResources(Me.TabPage8, "TabPage8")
        Me.TabPage8.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage8.Controls.Add(Me.GroupBox26)
        Me.TabPage8.Controls.Add(Me.GroupBox27)
        Me.TabPage8.Controls.Add(Me.GroupBox25)
        Me.TabPage8.Controls.Add(Me.GroupBox23)
        Me.TabPage8.Controls.Add(Me.GroupBox24)
        Me.TabPage8.Controls.Add(Me.GroupBox22)
        Me.TabPage8.Name = "TabPage8"
        '
        'GroupBox26
        '
        resources.ApplyResources(Me.GroupBox26, "GroupBox26")
        Me.GroupBox26.Controls.Add(Me.Label78)
        Me.GroupBox26.Controls.Add(Me.Label84)
        Me.GroupBox26.Controls.Add(Me.Label120)
        Me.GroupBox26.Controls.Add(Me.Label121)
        Me.GroupBox26.Controls.Add(Me.txtR2fl_span_ad1CP)
        Me.GroupBox26.Controls.Add(Me.txtR2fl_span_ad0CP)
        Me.GroupBox26.Controls.Add(Me.txtR2uc_adj_afterSpanCP)
        Me.GroupBox26.Controls.Add(Me.Label122)
        Me.GroupBox26.Controls.Add(Me.txtR2uc_adj_beforeSpanCP)
        Me.GroupBox26.Controls.Add(Me.Label123)
        Me.GroupBox26.Controls.Add(Me.Label124)
        Me.GroupBox26.Controls.Add(Me.txtR2uc_span_revCP)
        Me.GroupBox26.Controls.Add(Me.txtR2ul_span_margineCP)
        Me.GroupBox26.Controls.Add(Me.txtR2ul_span_denst_minCP)
        Me.GroupBox26.Controls.Add(Me.txtR2ul_span_denst_maxCP)
        Me.GroupBox26.Controls.Add(Me.Label125)
        Me.GroupBox26.Controls.Add(Me.Label126)
        Me.GroupBox26.Controls.Add(Me.txtR2ul_span_denstCP)
        Me.GroupBox26.Controls.Add(Me.Label127)
        Me.GroupBox26.Controls.Add(Me.txtR2uc_adj_dateSpanCP)
        Me.GroupBox26.Controls.Add(Me.txtR2fl_span_min1CP)
        Me.GroupBox26.Controls.Add(Me.txtR2fl_span_min0CP)
        Me.GroupBox26.Controls.Add(Me.txtR2fl_span_max1CP)
        Me.GroupBox26.Controls.Add(Me.txtR2fl_span_max0CP)
        Me.GroupBox26.Controls.Add(Me.Label128)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.TabStop = False
        '
        'Label78
        '
        resources.ApplyResources(Me.Label78, "Label78")
        Me.Label78.Name = "Label78"
        '
        'Label84
        '
        resources.ApplyResources(Me.Label84, "Label84")
        Me.Label84.Name = "Label84"
        '
        'Label120
        '
        resources.ApplyResources(Me.Label120, "Label120")
        Me.Label120.Name = "Label120"
        '
        'Label121
        '
        resources.ApplyResources(Me.Label121, "Label121")
        Me.Label121.Name = "Label121"
        '
        'txtR2fl_span_ad1CP
        '
        resources.ApplyResources(Me.txtR2fl_span_ad1CP, "txtR2fl_span_ad1CP")
        Me.txtR2fl_span_ad1CP.Name = "txtR2fl_span_ad1CP"
        '
        'txtR2fl_span_ad0CP
        '
        resources.ApplyResources(Me.txtR2fl_span_ad0CP, "txtR2fl_span_ad0CP")
        Me.txtR2fl_span_ad0CP.Name = "txtR2fl_span_ad0CP"
        '
        'txtR2uc_adj_afterSpanCP
        '
        resources.ApplyResources(Me.txtR2uc_adj_afterSpanCP, "txtR2uc_adj_afterSpanCP")
        Me.txtR2uc_adj_afterSpanCP.Name = "txtR2uc_adj_afterSpanCP"
        '
        'Label122
        '
        resources.ApplyResources(Me.Label122, "Label122")
        Me.Label122.Name = "Label122"
        '
        'txtR2uc_adj_beforeSpanCP
        '
        resources.ApplyResources(Me.txtR2uc_adj_beforeSpanCP, "txtR2uc_adj_beforeSpanCP")
        Me.txtR2uc_adj_beforeSpanCP.Name = "txtR2uc_adj_beforeSpanCP"
        '
        'Label123
        '
        resources.ApplyResources(Me.Label123, "Label123")
        Me.Label123.Name = "Label123"
        '
        'Label124
        '
        resources.ApplyResources(Me.Label124, "Label124")
        Me.Label124.Name = "Label124"
        '
        'txtR2uc_span_revCP
        '
        resources.ApplyResources(Me.txtR2uc_span_revCP, "txtR2uc_span_revCP")
        Me.txtR2uc_span_revCP.Name = "txtR2uc_span_revCP"
        '
        'txtR2ul_span_margineCP
        '
        resources.ApplyResources(Me.txtR2ul_span_margineCP, "txtR2ul_span_margineCP")
        Me.txtR2ul_span_margineCP.Name = "txtR2ul_span_margineCP"
        '
        'txtR2ul_span_denst_minCP
        '
        resources.ApplyResources(Me.txtR2ul_span_denst_minCP, "txtR2ul_span_denst_minCP")
        Me.txtR2ul_span_denst_minCP.Name = "txtR2ul_span_denst_minCP"
        '
        'txtR2ul_span_denst_maxCP
        '
        resources.ApplyResources(Me.txtR2ul_span_denst_maxCP, "txtR2ul_span_denst_maxCP")
        Me.txtR2ul_span_denst_maxCP.Name = "txtR2ul_span_denst_maxCP"
        '
        'Label125
        '
        resources.ApplyResources(Me.Label125, "Label125")
        Me.Label125.Name = "Label125"
        '
        'Label126
        '
        resources.ApplyResources(Me.Label126, "Label126")
        Me.Label126.Name = "Label126"
        '
        'txtR2ul_span_denstCP
        '
        resources.ApplyResources(Me.txtR2ul_span_denstCP, "txtR2ul_span_denstCP")
        Me.txtR2ul_span_denstCP.Name = "txtR2ul_span_denstCP"
        '
        'Label127
        '
        resources.ApplyResources(Me.Label127, "Label127")
        Me.Label127.Name = "Label127"
        '
        'txtR2uc_adj_dateSpanCP
        '
        resources.ApplyResources(Me.txtR2uc_adj_dateSpanCP, "txtR2uc_adj_dateSpanCP")
        Me.txtR2uc_adj_dateSpanCP.Name = "txtR2uc_adj_dateSpanCP"
        '
        'txtR2fl_span_min1CP
        '
        resources.ApplyResources(Me.txtR2fl_span_min1CP, "txtR2fl_span_min1CP")
        Me.txtR2fl_span_min1CP.Name = "txtR2fl_span_min1CP"
        '
        'txtR2fl_span_min0CP
        '
        resources.ApplyResources(Me.txtR2fl_span_min0CP, "txtR2fl_span_min0CP")
        Me.txtR2fl_span_min0CP.Name = "txtR2fl_span_min0CP"
        '
        'txtR2fl_span_max1CP
        '
        resources.ApplyResources(Me.txtR2fl_span_max1CP, "txtR2fl_span_max1CP")
        Me.txtR2fl_span_max1CP.Name = "txtR2fl_span_max1CP"
        '
        'txtR2fl_span_max0CP
        '
        resources.ApplyResources(Me.txtR2fl_span_max0CP, "txtR2fl_span_max0CP")
        Me.txtR2fl_span_max0CP.Name = "txtR2fl_span_max0CP"
        '
        'Label128
        '
        resources.ApplyResources(Me.Label128, "Label128")
        Me.Label128.Name = "Label128"
        '
        'GroupBox27
        '
        resources.ApplyResources(Me.GroupBox27, "GroupBox27")
        Me.GroupBox27.Controls.Add(Me.Label130)
        Me.GroupBox27.Controls.Add(Me.Label131)
        Me.GroupBox27.Controls.Add(Me.txtR2uc_adj_afterAirCP)
        Me.GroupBox27.Controls.Add(Me.txtR2uc_adj_beforeAirCP)
        Me.GroupBox27.Controls.Add(Me.Label132)
        Me.GroupBox27.Controls.Add(Me.txtR2fl_air_adCP)
        Me.GroupBox27.Controls.Add(Me.txtR2fl_air_minCP)
        Me.GroupBox27.Controls.Add(Me.txtR2fl_air_maxCP)
        Me.GroupBox27.Controls.Add(Me.Label134)
        Me.GroupBox27.Controls.Add(Me.Label135)
        Me.GroupBox27.Controls.Add(Me.txtR2uc_adj_dateAirCP)
        Me.GroupBox27.Controls.Add(Me.Label136)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.TabStop = False
        '
        'Label130
        '
        resources.ApplyResources(Me.Label130, "Label130")
        Me.Label130.Name = "Label130"
        '
        'Label131
        '
        resources.ApplyResources(Me.Label131, "Label131")
        Me.Label131.Name = "Label131"
        '
        'txtR2uc_adj_afterAirCP
        '
        resources.ApplyResources(Me.txtR2uc_adj_afterAirCP, "txtR2uc_adj_afterAirCP")
        Me.txtR2uc_adj_afterAirCP.Name = "txtR2uc_adj_afterAirCP"
        '
        'txtR2uc_adj_beforeAirCP
        '
        resources.ApplyResources(Me.txtR2uc_adj_beforeAirCP, "txtR2uc_adj_beforeAirCP")
        Me.txtR2uc_adj_beforeAirCP.Name = "txtR2uc_adj_beforeAirCP"
        '
        'Label132
        '
        resources.ApplyResources(Me.Label132, "Label132")
        Me.Label132.Name = "Label132"
        '
        'txtR2fl_air_adCP
        '
        resources.ApplyResources(Me.txtR2fl_air_adCP, "txtR2fl_air_adCP")
        Me.txtR2fl_air_adCP.Name = "txtR2fl_air_adCP"
        '
        'txtR2fl_air_minCP
        '
        resources.ApplyResources(Me.txtR2fl_air_minCP, "txtR2fl_air_minCP")
        Me.txtR2fl_air_minCP.Name = "txtR2fl_air_minCP"
        '
        'txtR2fl_air_maxCP
        '
        resources.ApplyResources(Me.txtR2fl_air_maxCP, "txtR2fl_air_maxCP")
        Me.txtR2fl_air_maxCP.Name = "txtR2fl_air_maxCP"
        '
        'Label134
        '
        resources.ApplyResources(Me.Label134, "Label134")
        Me.Label134.Name = "Label134"
        '
        'Label135
        '
        resources.ApplyResources(Me.Label135, "Label135")
        Me.Label135.Name = "Label135"
        '
        'txtR2uc_adj_dateAirCP
        '
        resources.ApplyResources(Me.txtR2uc_adj_dateAirCP, "txtR2uc_adj_dateAirCP")
        Me.txtR2uc_adj_dateAirCP.Name = "txtR2uc_adj_dateAirCP"
        '
        'Label136
        '
        resources.ApplyResources(Me.Label136, "Label136")
        Me.Label136.Name = "Label136"
        '
        'GroupBox25
        '
        resources.ApplyResources(Me.GroupBox25, "GroupBox25")
        Me.GroupBox25.Controls.Add(Me.Label113)
        Me.GroupBox25.Controls.Add(Me.Label115)
        Me.GroupBox25.Controls.Add(Me.txtR2uc_dotCP)
        Me.GroupBox25.Controls.Add(Me.Label116)
        Me.GroupBox25.Controls.Add(Me.Label117)
        Me.GroupBox25.Controls.Add(Me.Label118)
        Me.GroupBox25.Controls.Add(Me.Label119)
        Me.GroupBox25.Controls.Add(Me.txtR2uc_unitCP)
        Me.GroupBox25.Controls.Add(Me.txtRus_ex_controls_denstCP)
        Me.GroupBox25.Controls.Add(Me.txtR2ul_digitCP)
        Me.GroupBox25.Controls.Add(Me.txtR2ul_minus_fs_denstCP)
        Me.GroupBox25.Controls.Add(Me.txtR2ul_fs_denstCP)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.TabStop = False
        '
        'Label113
        '
        resources.ApplyResources(Me.Label113, "Label113")
        Me.Label113.Name = "Label113"
        '
        'Label115
        '
        resources.ApplyResources(Me.Label115, "Label115")
        Me.Label115.Name = "Label115"
        '
        'txtR2uc_dotCP
        '
        resources.ApplyResources(Me.txtR2uc_dotCP, "txtR2uc_dotCP")
        Me.txtR2uc_dotCP.Name = "txtR2uc_dotCP"
        '
        'Label116
        '
        resources.ApplyResources(Me.Label116, "Label116")
        Me.Label116.Name = "Label116"
        '
        'Label117
        '
        resources.ApplyResources(Me.Label117, "Label117")
        Me.Label117.Name = "Label117"
        '
        'Label118
        '
        resources.ApplyResources(Me.Label118, "Label118")
        Me.Label118.Name = "Label118"
        '
        'Label119
        '
        resources.ApplyResources(Me.Label119, "Label119")
        Me.Label119.Name = "Label119"
        '
        'txtR2uc_unitCP
        '
        resources.ApplyResources(Me.txtR2uc_unitCP, "txtR2uc_unitCP")
        Me.txtR2uc_unitCP.Name = "txtR2uc_unitCP"
        '
        'txtRus_ex_controls_denstCP
        '
        resources.ApplyResources(Me.txtRus_ex_controls_denstCP, "txtRus_ex_controls_denstCP")
        Me.txtRus_ex_controls_denstCP.Name = "txtRus_ex_controls_denstCP"
        '
        'txtR2ul_digitCP
        '
        resources.ApplyResources(Me.txtR2ul_digitCP, "txtR2ul_digitCP")
        Me.txtR2ul_digitCP.Name = "txtR2ul_digitCP"
        '
        'txtR2ul_minus_fs_denstCP
        '
        resources.ApplyResources(Me.txtR2ul_minus_fs_denstCP, "txtR2ul_minus_fs_denstCP")
        Me.txtR2ul_minus_fs_denstCP.Name = "txtR2ul_minus_fs_denstCP"
        '
        'txtR2ul_fs_denstCP
        '
        resources.ApplyResources(Me.txtR2ul_fs_denstCP, "txtR2ul_fs_denstCP")
        Me.txtR2ul_fs_denstCP.Name = "txtR2ul_fs_denstCP"
        '
        'GroupBox23
        '
        resources.ApplyResources(Me.GroupBox23, "GroupBox23")
        Me.GroupBox23.Controls.Add(Me.TabCotrol5)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.TabStop = False
        '
        'TabCotrol5
        '
        resources.ApplyResources(Me.TabCotrol5, "TabCotrol5")
        Me.TabCotrol5.Controls.Add(Me.TabPage11)
        Me.TabCotrol5.Controls.Add(Me.TabPage12)
        Me.TabCotrol5.Controls.Add(Me.TabPage13)
        Me.TabCotrol5.Name = "TabCotrol5"
        Me.TabCotrol5.SelectedIndex = 0
        '
        'TabPage11
        '
        resources.ApplyResources(Me.TabPage11, "TabPage11")
        Me.TabPage11.Controls.Add(Me.dgvR2TempCompCPWE1)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'dgvR2TempCompCPWE1
        '
        resources.ApplyResources(Me.dgvR2TempCompCPWE1, "dgvR2TempCompCPWE1")
        Me.dgvR2TempCompCPWE1.AllowUserToAddRows = False
        Me.dgvR2TempCompCPWE1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR2TempCompCPWE1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20})
        Me.dgvR2TempCompCPWE1.Name = "dgvR2TempCompCPWE1"
        Me.dgvR2TempCompCPWE1.RowHeadersVisible = False
        Me.dgvR2TempCompCPWE1.RowTemplate.Height = 21
        '
        'DataGridViewTextBoxColumn18
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.DataGridViewTextBoxColumn18, "DataGridViewTextBoxColumn18")
        Me.DataGridViewTextBoxColumn18.MaxInputLength = 2
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn19
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.DataGridViewTextBoxColumn19, "DataGridViewTextBoxColumn19")
        Me.DataGridViewTextBoxColumn19.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn20
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.DataGridViewTextBoxColumn20, "DataGridViewTextBoxColumn20")
        Me.DataGridViewTextBoxColumn20.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage12
        '
        resources.ApplyResources(Me.TabPage12, "TabPage12")
        Me.TabPage12.Controls.Add(Me.dgvR2TempCompCPWE2)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'dgvR2TempCompCPWE2
        '
        resources.ApplyResources(Me.dgvR2TempCompCPWE2, "dgvR2TempCompCPWE2")
        Me.dgvR2TempCompCPWE2.AllowUserToAddRows = False
        Me.dgvR2TempCompCPWE2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR2TempCompCPWE2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23})
        Me.dgvR2TempCompCPWE2.Name = "dgvR2TempCompCPWE2"
        Me.dgvR2TempCompCPWE2.RowHeadersVisible = False
        Me.dgvR2TempCompCPWE2.RowTemplate.Height = 21
        '
        'DataGridViewTextBoxColumn21
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.DataGridViewTextBoxColumn21, "DataGridViewTextBoxColumn21")
        Me.DataGridViewTextBoxColumn21.MaxInputLength = 2
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        Me.DataGridViewTextBoxColumn21.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn22
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.DataGridViewTextBoxColumn22, "DataGridViewTextBoxColumn22")
        Me.DataGridViewTextBoxColumn22.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn23
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn23.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.DataGridViewTextBoxColumn23, "DataGridViewTextBoxColumn23")
        Me.DataGridViewTextBoxColumn23.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage13
        '
        resources.ApplyResources(Me.TabPage13, "TabPage13")
        Me.TabPage13.Controls.Add(Me.dgvR2TempCompCPSpan)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'dgvR2TempCompCPSpan
        '
        resources.ApplyResources(Me.dgvR2TempCompCPSpan, "dgvR2TempCompCPSpan")
        Me.dgvR2TempCompCPSpan.AllowUserToAddRows = False
        Me.dgvR2TempCompCPSpan.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR2TempCompCPSpan.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn24, Me.Column1, Me.Column2})
        Me.dgvR2TempCompCPSpan.Name = "dgvR2TempCompCPSpan"
        Me.dgvR2TempCompCPSpan.RowHeadersVisible = False
        Me.dgvR2TempCompCPSpan.RowTemplate.Height = 21
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.DataGridViewTextBoxColumn10, "DataGridViewTextBoxColumn10")
        Me.DataGridViewTextBoxColumn10.MaxInputLength = 2
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn11
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle15
        resources.ApplyResources(Me.DataGridViewTextBoxColumn11, "DataGridViewTextBoxColumn11")
        Me.DataGridViewTextBoxColumn11.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn24
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(Me.DataGridViewTextBoxColumn24, "DataGridViewTextBoxColumn24")
        Me.DataGridViewTextBoxColumn24.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column1
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle17
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle18
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        '
        'GroupBox24
        '
        resources.ApplyResources(Me.GroupBox24, "GroupBox24")
        Me.GroupBox24.Controls.Add(Me.tabControl3)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.TabStop = False
        '
        'tabControl3
        '
        resources.ApplyResources(Me.tabControl3, "tabControl3")
        Me.tabControl3.Controls.Add(Me.TabPage9)
        Me.tabControl3.Controls.Add(Me.TabPage10)
        Me.tabControl3.Name = "tabControl3"
        Me.tabControl3.SelectedIndex = 0
        '
        'TabPage9
        '
        resources.ApplyResources(Me.TabPage9, "TabPage9")
        Me.TabPage9.Controls.Add(Me.dgvR2CalCurveCPWE1)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'dgvR2CalCurveCPWE1
        '
        resources.ApplyResources(Me.dgvR2CalCurveCPWE1, "dgvR2CalCurveCPWE1")
        Me.dgvR2CalCurveCPWE1.AllowUserToAddRows = False
        Me.dgvR2CalCurveCPWE1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR2CalCurveCPWE1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14})
        Me.dgvR2CalCurveCPWE1.Name = "dgvR2CalCurveCPWE1"
        Me.dgvR2CalCurveCPWE1.RowHeadersVisible = False
        Me.dgvR2CalCurveCPWE1.RowTemplate.Height = 21
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle19
        resources.ApplyResources(Me.DataGridViewTextBoxColumn12, "DataGridViewTextBoxColumn12")
        Me.DataGridViewTextBoxColumn12.MaxInputLength = 2
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle20
        resources.ApplyResources(Me.DataGridViewTextBoxColumn13, "DataGridViewTextBoxColumn13")
        Me.DataGridViewTextBoxColumn13.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle21
        resources.ApplyResources(Me.DataGridViewTextBoxColumn14, "DataGridViewTextBoxColumn14")
        Me.DataGridViewTextBoxColumn14.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage10
        '
        resources.ApplyResources(Me.TabPage10, "TabPage10")
        Me.TabPage10.Controls.Add(Me.dgvR2CalCurveCPWE2)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'dgvR2CalCurveCPWE2
        '
        resources.ApplyResources(Me.dgvR2CalCurveCPWE2, "dgvR2CalCurveCPWE2")
        Me.dgvR2CalCurveCPWE2.AllowUserToAddRows = False
        Me.dgvR2CalCurveCPWE2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR2CalCurveCPWE2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17})
        Me.dgvR2CalCurveCPWE2.Name = "dgvR2CalCurveCPWE2"
        Me.dgvR2CalCurveCPWE2.RowHeadersVisible = False
        Me.dgvR2CalCurveCPWE2.RowTemplate.Height = 21
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle22
        resources.ApplyResources(Me.DataGridViewTextBoxColumn15, "DataGridViewTextBoxColumn15")
        Me.DataGridViewTextBoxColumn15.MaxInputLength = 2
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle23
        resources.ApplyResources(Me.DataGridViewTextBoxColumn16, "DataGridViewTextBoxColumn16")
        Me.DataGridViewTextBoxColumn16.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn17
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle24
        resources.ApplyResources(Me.DataGridViewTextBoxColumn17, "DataGridViewTextBoxColumn17")
        Me.DataGridViewTextBoxColumn17.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox22
        '
        resources.ApplyResources(Me.GroupBox22, "GroupBox22")
        Me.GroupBox22.Controls.Add(Me.Label129)
        Me.GroupBox22.Controls.Add(Me.txtR2bl_cal_flagCP)
        Me.GroupBox22.Controls.Add(Me.Label112)
        Me.GroupBox22.Controls.Add(Me.txtR2nc_disp_nameCP)
        Me.GroupBox22.Controls.Add(Me.txtR2nc_nameCP)
        Me.GroupBox22.Controls.Add(Me.Label114)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.TabStop = False
        '
        'Label129
        '
        resources.ApplyResources(Me.Label129, "Label129")
        Me.Label129.Name = "Label129"
        '
        'txtR2bl_cal_flagCP
        '
        resources.ApplyResources(Me.txtR2bl_cal_flagCP, "txtR2bl_cal_flagCP")
        Me.txtR2bl_cal_flagCP.Name = "txtR2bl_cal_flagCP"
        '
        'Label112
        '
        resources.ApplyResources(Me.Label112, "Label112")
        Me.Label112.Name = "Label112"
        '
        'txtR2nc_disp_nameCP
        '
        resources.ApplyResources(Me.txtR2nc_disp_nameCP, "txtR2nc_disp_nameCP")
        Me.txtR2nc_disp_nameCP.Name = "txtR2nc_disp_nameCP"
        '
        'txtR2nc_nameCP
        '
        resources.ApplyResources(Me.txtR2nc_nameCP, "txtR2nc_nameCP")
        Me.txtR2nc_nameCP.Name = "txtR2nc_nameCP"
        '
        'Label114
        '
        resources.ApplyResources(Me.Label114, "Label114")
        Me.Label114.Name = "Label114"
        '
        'cms_dgvTrouble
        '
        resources.ApplyResources(Me.cms_dgvTrouble, "cms_dgvTrouble")
        Me.cms_dgvTrouble.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHex, Me.tsmiUI, Me.tsmiUL, Me.tsmiFloat, Me.tsmiUI2})
        Me.cms_dgvTrouble.Name = "cms_dgvTrouble"
        Me.cms_dgvTrouble.ShowCheckMargin = True
        Me.cms_dgvTrouble.ShowImageMargin = False
        '
        'tsmiHex
        '
        resources.ApplyResources(Me.tsmiHex, "tsmiHex")
        Me.tsmiHex.Name = "tsmiHex"
        '
        'tsmiUI
        '
        resources.ApplyResources(Me.tsmiUI, "tsmiUI")
        Me.tsmiUI.Name = "tsmiUI"
        '
        'tsmiUL
        '
        resources.ApplyResources(Me.tsmiUL, "tsmiUL")
        Me.tsmiUL.Name = "tsmiUL"
        '
        'tsmiFloat
        '
        resources.ApplyResources(Me.tsmiFloat, "tsmiFloat")
        Me.tsmiFloat.Name = "tsmiFloat"
        '
        'tsmiUI2
        '
        resources.ApplyResources(Me.tsmiUI2, "tsmiUI2")
        Me.tsmiUI2.Name = "tsmiUI2"
        '
        'ofdFile
        '
        Me.ofdFile.FileName = "OpenFileDialog1"
        resources.ApplyResources(Me.ofdFile, "ofdFile")
        '
        'sfdFile
        '
        resources.ApplyResources(Me.sfdFile, "sfdFile")
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'frmTOX
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.tabR2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmTOX"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.tabR2.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage15.ResumeLayout(False)
        CType(Me.dgvR2TempCompZero, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage14.ResumeLayout(False)
        CType(Me.dgvR2TempCompSpan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        CType(Me.dgvR2CalCurve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.TabCotrol5.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        CType(Me.dgvR2TempCompCPWE1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        CType(Me.dgvR2TempCompCPWE2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage13.ResumeLayout(False)
        CType(Me.dgvR2TempCompCPSpan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox24.ResumeLayout(False)
        Me.tabControl3.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        CType(Me.dgvR2CalCurveCPWE1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        CType(Me.dgvR2CalCurveCPWE2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.cms_dgvTrouble.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
