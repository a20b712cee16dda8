Partial Class frmOXY
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOXY))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.tmpRepeat = New System.Windows.Forms.Timer(Me.components)
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtR1uc_spec_number = New System.Windows.Forms.TextBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.dgvR1TempComp = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.txtR1fl_span_ad = New System.Windows.Forms.TextBox
        Me.txtR1ul_adj_afterSpan = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.txtR1ul_adj_beforeSpan = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.txtR1ul_span_margine = New System.Windows.Forms.TextBox
        Me.txtR1ul_span_denst_min = New System.Windows.Forms.TextBox
        Me.txtR1ul_span_denst_max = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtR1ul_span_denst = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtR1uc_adj_dateSpan = New System.Windows.Forms.TextBox
        Me.txtR1fl_span_min = New System.Windows.Forms.TextBox
        Me.txtR1fl_span_max = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.dgvR1CalCurve = New System.Windows.Forms.DataGridView
        Me.No = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.txtR1ul_sup_minus_denst = New System.Windows.Forms.TextBox
        Me.txtR1ul_sup_air_denstMin = New System.Windows.Forms.TextBox
        Me.txtR1ul_sup_air_denstMax = New System.Windows.Forms.TextBox
        Me.txtR1ul_sup_denstMax = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.txtR1uc_suppress_onoff = New System.Windows.Forms.TextBox
        Me.txtR1ul_sup_denstMin = New System.Windows.Forms.TextBox
        Me.txtR1ul_off_denst = New System.Windows.Forms.TextBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtR1ul_adj_afterAir = New System.Windows.Forms.TextBox
        Me.txtR1ul_adj_beforeAir = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtR1fl_air_ad = New System.Windows.Forms.TextBox
        Me.txtR1fl_air_min = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtR1fl_air_max = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtR1fl_air_temp = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtR1uc_adj_dateAir = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.grpOXY_INFO_DATA = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtR1uc_o2_flag = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtR1nc_name = New System.Windows.Forms.TextBox
        Me.txtR1nc_disp_name = New System.Windows.Forms.TextBox
        Me.txtR1uc_follower_onoff = New System.Windows.Forms.TextBox
        Me.txtR1uc_unit_type = New System.Windows.Forms.TextBox
        Me.txtR1us_gas_comb = New System.Windows.Forms.TextBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.txtR1ul_stel_al_numRange = New System.Windows.Forms.TextBox
        Me.txtR1ul_1st_al_num = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtR1ul_twa_al_numRange = New System.Windows.Forms.TextBox
        Me.txtR1ul_2nd_al_num = New System.Windows.Forms.TextBox
        Me.txtR1uc_type = New System.Windows.Forms.TextBox
        Me.txtR1ul_2nd_al_numRange = New System.Windows.Forms.TextBox
        Me.txtR1ul_al_threshold_numMax = New System.Windows.Forms.TextBox
        Me.txtR1ul_al_threshold_numMin = New System.Windows.Forms.TextBox
        Me.txtR1ul_stel_al_num = New System.Windows.Forms.TextBox
        Me.txtR1ul_al_threshold_numMaxRange = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtR1ul_al_threshold_numMinRange = New System.Windows.Forms.TextBox
        Me.txtR1ul_twa_al_num = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtR1ul_1st_al_numRange = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtR1uc_dot = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtR1uc_unit = New System.Windows.Forms.TextBox
        Me.txtR1ul_export_control_denst = New System.Windows.Forms.TextBox
        Me.txtR1ul_digit = New System.Windows.Forms.TextBox
        Me.txtR1ul_minus_fs_denst = New System.Windows.Forms.TextBox
        Me.txtR1ul_fs_denst = New System.Windows.Forms.TextBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.txtR1ul_adj_afterBump = New System.Windows.Forms.TextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.txtR1uc_adj_dateBump = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtR1ul_adj_beforeBump = New System.Windows.Forms.TextBox
        Me.cms_dgvTrouble = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiHex = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiUI = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiUL = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiFloat = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiUI2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ofdFile = New System.Windows.Forms.OpenFileDialog
        Me.sfdFile = New System.Windows.Forms.SaveFileDialog
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlData = New System.Windows.Forms.Panel
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.dgvR1TempComp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.dgvR1CalCurve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.grpOXY_INFO_DATA.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.cms_dgvTrouble.SuspendLayout()
        Me.pnlData.SuspendLayout()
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
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'txtR1uc_spec_number
        '
        resources.ApplyResources(Me.txtR1uc_spec_number, "txtR1uc_spec_number")
        Me.txtR1uc_spec_number.Name = "txtR1uc_spec_number"
        '
        'GroupBox11
        '
        resources.ApplyResources(Me.GroupBox11, "GroupBox11")
        Me.GroupBox11.Controls.Add(Me.dgvR1TempComp)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.TabStop = False
        '
        'dgvR1TempComp
        '
        resources.ApplyResources(Me.dgvR1TempComp, "dgvR1TempComp")
        Me.dgvR1TempComp.AllowUserToAddRows = False
        Me.dgvR1TempComp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR1TempComp.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.dgvR1TempComp.Name = "dgvR1TempComp"
        Me.dgvR1TempComp.RowHeadersVisible = False
        Me.dgvR1TempComp.RowTemplate.Height = 21
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.MaxInputLength = 2
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox9
        '
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Controls.Add(Me.Label51)
        Me.GroupBox9.Controls.Add(Me.Label48)
        Me.GroupBox9.Controls.Add(Me.Label50)
        Me.GroupBox9.Controls.Add(Me.txtR1fl_span_ad)
        Me.GroupBox9.Controls.Add(Me.txtR1ul_adj_afterSpan)
        Me.GroupBox9.Controls.Add(Me.Label47)
        Me.GroupBox9.Controls.Add(Me.txtR1ul_adj_beforeSpan)
        Me.GroupBox9.Controls.Add(Me.Label40)
        Me.GroupBox9.Controls.Add(Me.Label49)
        Me.GroupBox9.Controls.Add(Me.txtR1ul_span_margine)
        Me.GroupBox9.Controls.Add(Me.txtR1ul_span_denst_min)
        Me.GroupBox9.Controls.Add(Me.txtR1ul_span_denst_max)
        Me.GroupBox9.Controls.Add(Me.Label41)
        Me.GroupBox9.Controls.Add(Me.Label46)
        Me.GroupBox9.Controls.Add(Me.txtR1ul_span_denst)
        Me.GroupBox9.Controls.Add(Me.Label43)
        Me.GroupBox9.Controls.Add(Me.txtR1uc_adj_dateSpan)
        Me.GroupBox9.Controls.Add(Me.txtR1fl_span_min)
        Me.GroupBox9.Controls.Add(Me.txtR1fl_span_max)
        Me.GroupBox9.Controls.Add(Me.Label44)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        '
        'txtR1fl_span_ad
        '
        resources.ApplyResources(Me.txtR1fl_span_ad, "txtR1fl_span_ad")
        Me.txtR1fl_span_ad.Name = "txtR1fl_span_ad"
        '
        'txtR1ul_adj_afterSpan
        '
        resources.ApplyResources(Me.txtR1ul_adj_afterSpan, "txtR1ul_adj_afterSpan")
        Me.txtR1ul_adj_afterSpan.Name = "txtR1ul_adj_afterSpan"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'txtR1ul_adj_beforeSpan
        '
        resources.ApplyResources(Me.txtR1ul_adj_beforeSpan, "txtR1ul_adj_beforeSpan")
        Me.txtR1ul_adj_beforeSpan.Name = "txtR1ul_adj_beforeSpan"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'txtR1ul_span_margine
        '
        resources.ApplyResources(Me.txtR1ul_span_margine, "txtR1ul_span_margine")
        Me.txtR1ul_span_margine.Name = "txtR1ul_span_margine"
        '
        'txtR1ul_span_denst_min
        '
        resources.ApplyResources(Me.txtR1ul_span_denst_min, "txtR1ul_span_denst_min")
        Me.txtR1ul_span_denst_min.Name = "txtR1ul_span_denst_min"
        '
        'txtR1ul_span_denst_max
        '
        resources.ApplyResources(Me.txtR1ul_span_denst_max, "txtR1ul_span_denst_max")
        Me.txtR1ul_span_denst_max.Name = "txtR1ul_span_denst_max"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'txtR1ul_span_denst
        '
        resources.ApplyResources(Me.txtR1ul_span_denst, "txtR1ul_span_denst")
        Me.txtR1ul_span_denst.Name = "txtR1ul_span_denst"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'txtR1uc_adj_dateSpan
        '
        resources.ApplyResources(Me.txtR1uc_adj_dateSpan, "txtR1uc_adj_dateSpan")
        Me.txtR1uc_adj_dateSpan.Name = "txtR1uc_adj_dateSpan"
        '
        'txtR1fl_span_min
        '
        resources.ApplyResources(Me.txtR1fl_span_min, "txtR1fl_span_min")
        Me.txtR1fl_span_min.Name = "txtR1fl_span_min"
        '
        'txtR1fl_span_max
        '
        resources.ApplyResources(Me.txtR1fl_span_max, "txtR1fl_span_max")
        Me.txtR1fl_span_max.Name = "txtR1fl_span_max"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'GroupBox12
        '
        resources.ApplyResources(Me.GroupBox12, "GroupBox12")
        Me.GroupBox12.Controls.Add(Me.dgvR1CalCurve)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.TabStop = False
        '
        'dgvR1CalCurve
        '
        resources.ApplyResources(Me.dgvR1CalCurve, "dgvR1CalCurve")
        Me.dgvR1CalCurve.AllowUserToAddRows = False
        Me.dgvR1CalCurve.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvR1CalCurve.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.No, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.dgvR1CalCurve.Name = "dgvR1CalCurve"
        Me.dgvR1CalCurve.RowHeadersVisible = False
        Me.dgvR1CalCurve.RowTemplate.Height = 21
        '
        'No
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.No.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.No, "No")
        Me.No.MaxInputLength = 2
        Me.No.Name = "No"
        Me.No.ReadOnly = True
        Me.No.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox7
        '
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Controls.Add(Me.Label62)
        Me.GroupBox7.Controls.Add(Me.Label57)
        Me.GroupBox7.Controls.Add(Me.Label61)
        Me.GroupBox7.Controls.Add(Me.Label56)
        Me.GroupBox7.Controls.Add(Me.txtR1ul_sup_minus_denst)
        Me.GroupBox7.Controls.Add(Me.txtR1ul_sup_air_denstMin)
        Me.GroupBox7.Controls.Add(Me.txtR1ul_sup_air_denstMax)
        Me.GroupBox7.Controls.Add(Me.txtR1ul_sup_denstMax)
        Me.GroupBox7.Controls.Add(Me.Label60)
        Me.GroupBox7.Controls.Add(Me.Label58)
        Me.GroupBox7.Controls.Add(Me.txtR1uc_suppress_onoff)
        Me.GroupBox7.Controls.Add(Me.txtR1ul_sup_denstMin)
        Me.GroupBox7.Controls.Add(Me.txtR1ul_off_denst)
        Me.GroupBox7.Controls.Add(Me.Label59)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.Name = "Label62"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.Name = "Label61"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        '
        'txtR1ul_sup_minus_denst
        '
        resources.ApplyResources(Me.txtR1ul_sup_minus_denst, "txtR1ul_sup_minus_denst")
        Me.txtR1ul_sup_minus_denst.Name = "txtR1ul_sup_minus_denst"
        '
        'txtR1ul_sup_air_denstMin
        '
        resources.ApplyResources(Me.txtR1ul_sup_air_denstMin, "txtR1ul_sup_air_denstMin")
        Me.txtR1ul_sup_air_denstMin.Name = "txtR1ul_sup_air_denstMin"
        '
        'txtR1ul_sup_air_denstMax
        '
        resources.ApplyResources(Me.txtR1ul_sup_air_denstMax, "txtR1ul_sup_air_denstMax")
        Me.txtR1ul_sup_air_denstMax.Name = "txtR1ul_sup_air_denstMax"
        '
        'txtR1ul_sup_denstMax
        '
        resources.ApplyResources(Me.txtR1ul_sup_denstMax, "txtR1ul_sup_denstMax")
        Me.txtR1ul_sup_denstMax.Name = "txtR1ul_sup_denstMax"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        '
        'txtR1uc_suppress_onoff
        '
        resources.ApplyResources(Me.txtR1uc_suppress_onoff, "txtR1uc_suppress_onoff")
        Me.txtR1uc_suppress_onoff.Name = "txtR1uc_suppress_onoff"
        '
        'txtR1ul_sup_denstMin
        '
        resources.ApplyResources(Me.txtR1ul_sup_denstMin, "txtR1ul_sup_denstMin")
        Me.txtR1ul_sup_denstMin.Name = "txtR1ul_sup_denstMin"
        '
        'txtR1ul_off_denst
        '
        resources.ApplyResources(Me.txtR1ul_off_denst, "txtR1ul_off_denst")
        Me.txtR1ul_off_denst.Name = "txtR1ul_off_denst"
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'GroupBox8
        '
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Controls.Add(Me.Label33)
        Me.GroupBox8.Controls.Add(Me.Label32)
        Me.GroupBox8.Controls.Add(Me.txtR1ul_adj_afterAir)
        Me.GroupBox8.Controls.Add(Me.txtR1ul_adj_beforeAir)
        Me.GroupBox8.Controls.Add(Me.Label31)
        Me.GroupBox8.Controls.Add(Me.txtR1fl_air_ad)
        Me.GroupBox8.Controls.Add(Me.txtR1fl_air_min)
        Me.GroupBox8.Controls.Add(Me.Label30)
        Me.GroupBox8.Controls.Add(Me.txtR1fl_air_max)
        Me.GroupBox8.Controls.Add(Me.Label29)
        Me.GroupBox8.Controls.Add(Me.txtR1fl_air_temp)
        Me.GroupBox8.Controls.Add(Me.Label28)
        Me.GroupBox8.Controls.Add(Me.txtR1uc_adj_dateAir)
        Me.GroupBox8.Controls.Add(Me.Label27)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'txtR1ul_adj_afterAir
        '
        resources.ApplyResources(Me.txtR1ul_adj_afterAir, "txtR1ul_adj_afterAir")
        Me.txtR1ul_adj_afterAir.Name = "txtR1ul_adj_afterAir"
        '
        'txtR1ul_adj_beforeAir
        '
        resources.ApplyResources(Me.txtR1ul_adj_beforeAir, "txtR1ul_adj_beforeAir")
        Me.txtR1ul_adj_beforeAir.Name = "txtR1ul_adj_beforeAir"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'txtR1fl_air_ad
        '
        resources.ApplyResources(Me.txtR1fl_air_ad, "txtR1fl_air_ad")
        Me.txtR1fl_air_ad.Name = "txtR1fl_air_ad"
        '
        'txtR1fl_air_min
        '
        resources.ApplyResources(Me.txtR1fl_air_min, "txtR1fl_air_min")
        Me.txtR1fl_air_min.Name = "txtR1fl_air_min"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'txtR1fl_air_max
        '
        resources.ApplyResources(Me.txtR1fl_air_max, "txtR1fl_air_max")
        Me.txtR1fl_air_max.Name = "txtR1fl_air_max"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'txtR1fl_air_temp
        '
        resources.ApplyResources(Me.txtR1fl_air_temp, "txtR1fl_air_temp")
        Me.txtR1fl_air_temp.Name = "txtR1fl_air_temp"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'txtR1uc_adj_dateAir
        '
        resources.ApplyResources(Me.txtR1uc_adj_dateAir, "txtR1uc_adj_dateAir")
        Me.txtR1uc_adj_dateAir.Name = "txtR1uc_adj_dateAir"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'grpOXY_INFO_DATA
        '
        resources.ApplyResources(Me.grpOXY_INFO_DATA, "grpOXY_INFO_DATA")
        Me.grpOXY_INFO_DATA.Controls.Add(Me.Label20)
        Me.grpOXY_INFO_DATA.Controls.Add(Me.Label19)
        Me.grpOXY_INFO_DATA.Controls.Add(Me.txtR1uc_o2_flag)
        Me.grpOXY_INFO_DATA.Controls.Add(Me.Label18)
        Me.grpOXY_INFO_DATA.Controls.Add(Me.Label17)
        Me.grpOXY_INFO_DATA.Controls.Add(Me.Label16)
        Me.grpOXY_INFO_DATA.Controls.Add(Me.Label15)
        Me.grpOXY_INFO_DATA.Controls.Add(Me.txtR1nc_name)
        Me.grpOXY_INFO_DATA.Controls.Add(Me.txtR1nc_disp_name)
        Me.grpOXY_INFO_DATA.Controls.Add(Me.txtR1uc_follower_onoff)
        Me.grpOXY_INFO_DATA.Controls.Add(Me.txtR1uc_unit_type)
        Me.grpOXY_INFO_DATA.Controls.Add(Me.txtR1us_gas_comb)
        Me.grpOXY_INFO_DATA.Name = "grpOXY_INFO_DATA"
        Me.grpOXY_INFO_DATA.TabStop = False
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'txtR1uc_o2_flag
        '
        resources.ApplyResources(Me.txtR1uc_o2_flag, "txtR1uc_o2_flag")
        Me.txtR1uc_o2_flag.Name = "txtR1uc_o2_flag"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'txtR1nc_name
        '
        resources.ApplyResources(Me.txtR1nc_name, "txtR1nc_name")
        Me.txtR1nc_name.Name = "txtR1nc_name"
        '
        'txtR1nc_disp_name
        '
        resources.ApplyResources(Me.txtR1nc_disp_name, "txtR1nc_disp_name")
        Me.txtR1nc_disp_name.Name = "txtR1nc_disp_name"
        '
        'txtR1uc_follower_onoff
        '
        resources.ApplyResources(Me.txtR1uc_follower_onoff, "txtR1uc_follower_onoff")
        Me.txtR1uc_follower_onoff.Name = "txtR1uc_follower_onoff"
        '
        'txtR1uc_unit_type
        '
        resources.ApplyResources(Me.txtR1uc_unit_type, "txtR1uc_unit_type")
        Me.txtR1uc_unit_type.Name = "txtR1uc_unit_type"
        '
        'txtR1us_gas_comb
        '
        resources.ApplyResources(Me.txtR1us_gas_comb, "txtR1us_gas_comb")
        Me.txtR1us_gas_comb.Name = "txtR1us_gas_comb"
        '
        'GroupBox6
        '
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Controls.Add(Me.Label45)
        Me.GroupBox6.Controls.Add(Me.txtR1ul_stel_al_numRange)
        Me.GroupBox6.Controls.Add(Me.txtR1ul_1st_al_num)
        Me.GroupBox6.Controls.Add(Me.Label38)
        Me.GroupBox6.Controls.Add(Me.txtR1ul_twa_al_numRange)
        Me.GroupBox6.Controls.Add(Me.txtR1ul_2nd_al_num)
        Me.GroupBox6.Controls.Add(Me.txtR1uc_type)
        Me.GroupBox6.Controls.Add(Me.txtR1ul_2nd_al_numRange)
        Me.GroupBox6.Controls.Add(Me.txtR1ul_al_threshold_numMax)
        Me.GroupBox6.Controls.Add(Me.txtR1ul_al_threshold_numMin)
        Me.GroupBox6.Controls.Add(Me.txtR1ul_stel_al_num)
        Me.GroupBox6.Controls.Add(Me.txtR1ul_al_threshold_numMaxRange)
        Me.GroupBox6.Controls.Add(Me.Label37)
        Me.GroupBox6.Controls.Add(Me.txtR1ul_al_threshold_numMinRange)
        Me.GroupBox6.Controls.Add(Me.txtR1ul_twa_al_num)
        Me.GroupBox6.Controls.Add(Me.Label39)
        Me.GroupBox6.Controls.Add(Me.Label42)
        Me.GroupBox6.Controls.Add(Me.Label36)
        Me.GroupBox6.Controls.Add(Me.txtR1ul_1st_al_numRange)
        Me.GroupBox6.Controls.Add(Me.Label35)
        Me.GroupBox6.Controls.Add(Me.Label34)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'txtR1ul_stel_al_numRange
        '
        resources.ApplyResources(Me.txtR1ul_stel_al_numRange, "txtR1ul_stel_al_numRange")
        Me.txtR1ul_stel_al_numRange.Name = "txtR1ul_stel_al_numRange"
        '
        'txtR1ul_1st_al_num
        '
        resources.ApplyResources(Me.txtR1ul_1st_al_num, "txtR1ul_1st_al_num")
        Me.txtR1ul_1st_al_num.Name = "txtR1ul_1st_al_num"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'txtR1ul_twa_al_numRange
        '
        resources.ApplyResources(Me.txtR1ul_twa_al_numRange, "txtR1ul_twa_al_numRange")
        Me.txtR1ul_twa_al_numRange.Name = "txtR1ul_twa_al_numRange"
        '
        'txtR1ul_2nd_al_num
        '
        resources.ApplyResources(Me.txtR1ul_2nd_al_num, "txtR1ul_2nd_al_num")
        Me.txtR1ul_2nd_al_num.Name = "txtR1ul_2nd_al_num"
        '
        'txtR1uc_type
        '
        resources.ApplyResources(Me.txtR1uc_type, "txtR1uc_type")
        Me.txtR1uc_type.Name = "txtR1uc_type"
        '
        'txtR1ul_2nd_al_numRange
        '
        resources.ApplyResources(Me.txtR1ul_2nd_al_numRange, "txtR1ul_2nd_al_numRange")
        Me.txtR1ul_2nd_al_numRange.Name = "txtR1ul_2nd_al_numRange"
        '
        'txtR1ul_al_threshold_numMax
        '
        resources.ApplyResources(Me.txtR1ul_al_threshold_numMax, "txtR1ul_al_threshold_numMax")
        Me.txtR1ul_al_threshold_numMax.Name = "txtR1ul_al_threshold_numMax"
        '
        'txtR1ul_al_threshold_numMin
        '
        resources.ApplyResources(Me.txtR1ul_al_threshold_numMin, "txtR1ul_al_threshold_numMin")
        Me.txtR1ul_al_threshold_numMin.Name = "txtR1ul_al_threshold_numMin"
        '
        'txtR1ul_stel_al_num
        '
        resources.ApplyResources(Me.txtR1ul_stel_al_num, "txtR1ul_stel_al_num")
        Me.txtR1ul_stel_al_num.Name = "txtR1ul_stel_al_num"
        '
        'txtR1ul_al_threshold_numMaxRange
        '
        resources.ApplyResources(Me.txtR1ul_al_threshold_numMaxRange, "txtR1ul_al_threshold_numMaxRange")
        Me.txtR1ul_al_threshold_numMaxRange.Name = "txtR1ul_al_threshold_numMaxRange"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'txtR1ul_al_threshold_numMinRange
        '
        resources.ApplyResources(Me.txtR1ul_al_threshold_numMinRange, "txtR1ul_al_threshold_numMinRange")
        Me.txtR1ul_al_threshold_numMinRange.Name = "txtR1ul_al_threshold_numMinRange"
        '
        'txtR1ul_twa_al_num
        '
        resources.ApplyResources(Me.txtR1ul_twa_al_num, "txtR1ul_twa_al_num")
        Me.txtR1ul_twa_al_num.Name = "txtR1ul_twa_al_num"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'txtR1ul_1st_al_numRange
        '
        resources.ApplyResources(Me.txtR1ul_1st_al_numRange, "txtR1ul_1st_al_numRange")
        Me.txtR1ul_1st_al_numRange.Name = "txtR1ul_1st_al_numRange"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.txtR1uc_dot)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.txtR1uc_unit)
        Me.GroupBox5.Controls.Add(Me.txtR1ul_export_control_denst)
        Me.GroupBox5.Controls.Add(Me.txtR1ul_digit)
        Me.GroupBox5.Controls.Add(Me.txtR1ul_minus_fs_denst)
        Me.GroupBox5.Controls.Add(Me.txtR1ul_fs_denst)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'txtR1uc_dot
        '
        resources.ApplyResources(Me.txtR1uc_dot, "txtR1uc_dot")
        Me.txtR1uc_dot.Name = "txtR1uc_dot"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'txtR1uc_unit
        '
        resources.ApplyResources(Me.txtR1uc_unit, "txtR1uc_unit")
        Me.txtR1uc_unit.Name = "txtR1uc_unit"
        '
        'txtR1ul_export_control_denst
        '
        resources.ApplyResources(Me.txtR1ul_export_control_denst, "txtR1ul_export_control_denst")
        Me.txtR1ul_export_control_denst.Name = "txtR1ul_export_control_denst"
        '
        'txtR1ul_digit
        '
        resources.ApplyResources(Me.txtR1ul_digit, "txtR1ul_digit")
        Me.txtR1ul_digit.Name = "txtR1ul_digit"
        '
        'txtR1ul_minus_fs_denst
        '
        resources.ApplyResources(Me.txtR1ul_minus_fs_denst, "txtR1ul_minus_fs_denst")
        Me.txtR1ul_minus_fs_denst.Name = "txtR1ul_minus_fs_denst"
        '
        'txtR1ul_fs_denst
        '
        resources.ApplyResources(Me.txtR1ul_fs_denst, "txtR1ul_fs_denst")
        Me.txtR1ul_fs_denst.Name = "txtR1ul_fs_denst"
        '
        'GroupBox10
        '
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Controls.Add(Me.Label54)
        Me.GroupBox10.Controls.Add(Me.txtR1ul_adj_afterBump)
        Me.GroupBox10.Controls.Add(Me.Label53)
        Me.GroupBox10.Controls.Add(Me.txtR1uc_adj_dateBump)
        Me.GroupBox10.Controls.Add(Me.Label52)
        Me.GroupBox10.Controls.Add(Me.txtR1ul_adj_beforeBump)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'txtR1ul_adj_afterBump
        '
        resources.ApplyResources(Me.txtR1ul_adj_afterBump, "txtR1ul_adj_afterBump")
        Me.txtR1ul_adj_afterBump.Name = "txtR1ul_adj_afterBump"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'txtR1uc_adj_dateBump
        '
        resources.ApplyResources(Me.txtR1uc_adj_dateBump, "txtR1uc_adj_dateBump")
        Me.txtR1uc_adj_dateBump.Name = "txtR1uc_adj_dateBump"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'txtR1ul_adj_beforeBump
        '
        resources.ApplyResources(Me.txtR1ul_adj_beforeBump, "txtR1ul_adj_beforeBump")
        Me.txtR1ul_adj_beforeBump.Name = "txtR1ul_adj_beforeBump"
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
        'pnlData
        '
        resources.ApplyResources(Me.pnlData, "pnlData")
        Me.pnlData.Controls.Add(Me.Label14)
        Me.pnlData.Controls.Add(Me.grpOXY_INFO_DATA)
        Me.pnlData.Controls.Add(Me.txtR1uc_spec_number)
        Me.pnlData.Controls.Add(Me.GroupBox5)
        Me.pnlData.Controls.Add(Me.GroupBox11)
        Me.pnlData.Controls.Add(Me.GroupBox6)
        Me.pnlData.Controls.Add(Me.GroupBox9)
        Me.pnlData.Controls.Add(Me.GroupBox10)
        Me.pnlData.Controls.Add(Me.GroupBox12)
        Me.pnlData.Controls.Add(Me.GroupBox8)
        Me.pnlData.Controls.Add(Me.GroupBox7)
        Me.pnlData.Name = "pnlData"
        '
        'frmOXY
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOXY"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.dgvR1TempComp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        CType(Me.dgvR1CalCurve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.grpOXY_INFO_DATA.ResumeLayout(False)
        Me.grpOXY_INFO_DATA.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.cms_dgvTrouble.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
