' Declares, as one partial part of the frmTOX form class, the controls the form holds plus a set
' of shared count constants and one per-form data field. Every control is a Friend WithEvents
' field, so handlers in any part of the class can attach to it through Handles clauses, and each
' field stays Nothing until setup code assigns it. The controls are timers, file and folder
' dialogs, context menus with their items, tab controls and pages, data grids with text box
' columns, and group boxes of labels and text boxes whose names carry the R2 prefix. The Integer
' constants give fixed counts named for tables, types, names and a spec size, readable across the
' assembly. m_toxic holds one ST_CONTROLESRTOXIC_DENST_DATA value for each form instance.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTOX
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because the timers are WithEvents fields, assigning a new Timer to one of them detaches its
    ''' Handles-bound Tick handlers from the old object and attaches them to the new one, so
    ''' handlers follow the field rather than a particular instance.
    ''' </summary>
    Friend WithEvents tmrTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Kept as a field, the dialog keeps its SelectedPath between showings, so a later browse
    ''' starts from the folder last chosen instead of a fresh default.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Declaring the item here does not put it in any menu; it shows only once it is added to a
    ''' strip's Items collection.
    ''' </summary>
    Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmpRepeat As System.Windows.Forms.Timer
    ''' <summary>
    ''' The open and save dialogs are separate objects with their own FileName and Filter, so a path
    ''' picked for loading does not carry over into saving, and the reverse.
    ''' </summary>
    Friend WithEvents ofdFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfdFile As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' Each of the five items below is its own WithEvents field, so one handler can list several of
    ''' them in a single Handles clause, or each can have a handler of its own.
    ''' </summary>
    Friend WithEvents cms_dgvTrouble As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiHex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFloat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUI2 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so Tick handlers may read and write
    ''' these controls directly without Invoke, but a long handler blocks the form while it runs.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A grid column object can belong to only one DataGridView at a time; adding a column field
    ''' such as DataGridViewTextBoxColumn5 to a second grid while it is still in the first raises an
    ''' exception.
    ''' </summary>
    Friend WithEvents dgvR2TempCompSpan As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox values are plain strings with no numeric check, so any code that turns these entries
    ''' into numbers must itself handle an empty box or text that does not parse.
    ''' </summary>
    Friend WithEvents txtR2fl_span_ad0 As System.Windows.Forms.TextBox
    Friend WithEvents txtR2ul_adj_afterSpan As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents txtR2ul_adj_beforeSpan As System.Windows.Forms.TextBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents txtR2ul_span_margine As System.Windows.Forms.TextBox
    Friend WithEvents txtR2ul_span_denst_min As System.Windows.Forms.TextBox
    Friend WithEvents txtR2ul_span_denst_max As System.Windows.Forms.TextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents txtR2ul_span_denst As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents txtR2uc_adj_dateSpan As System.Windows.Forms.TextBox
    Friend WithEvents txtR2fl_span_min0 As System.Windows.Forms.TextBox
    Friend WithEvents txtR2fl_span_max0 As System.Windows.Forms.TextBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These grids use text box columns, so a cell's Value holds whatever the code or the user puts
    ''' in it and is not held to a number type by the grid.
    ''' </summary>
    Friend WithEvents dgvR2CalCurve As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents txtR2ul_sup_minus_denst As System.Windows.Forms.TextBox
    Friend WithEvents txtR2ul_sup_denstMax As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents txtR2uc_suppress_onoff As System.Windows.Forms.TextBox
    Friend WithEvents txtR2ul_sup_denstMin As System.Windows.Forms.TextBox
    Friend WithEvents txtR2ul_off_denst As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents txtR2ul_adj_afterAir As System.Windows.Forms.TextBox
    Friend WithEvents txtR2ul_adj_beforeAir As System.Windows.Forms.TextBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents txtR2fl_air_ad As System.Windows.Forms.TextBox
    Friend WithEvents txtR2fl_air_min As System.Windows.Forms.TextBox
    Friend WithEvents txtR2fl_air_max As System.Windows.Forms.TextBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents txtR2uc_adj_dateAir As System.Windows.Forms.TextBox
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents txtR2uc_o2_flag As System.Windows.Forms.TextBox
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents txtR2uc_follower_onoff As System.Windows.Forms.TextBox
    Friend WithEvents txtR2uc_unit_type As System.Windows.Forms.TextBox
    Friend WithEvents txtR2us_gas_comb As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents txtR2ul_stel_al_numRange As System.Windows.Forms.TextBox
    Friend WithEvents txtR2ul_1st_al_num As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Only the selected tab page is shown, but controls on the other pages still exist and keep
    ''' their values, so code can read or write any grid or box whatever tab is selected.
    ''' </summary>
    Friend WithEvents tabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents dgvR2CalCurveCPWE2 As System.Windows.Forms.DataGridView
    Friend WithEvents TabCotrol5 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents dgvR2TempCompCPWE1 As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents dgvR2TempCompCPWE2 As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents dgvR2TempCompCPSpan As System.Windows.Forms.DataGridView
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtR2uc_spec_number As System.Windows.Forms.TextBox
    Friend WithEvents txtR2fl_span_ad1 As System.Windows.Forms.TextBox
    Friend WithEvents txtR2fl_span_min1 As System.Windows.Forms.TextBox
    Friend WithEvents txtR2fl_span_max1 As System.Windows.Forms.TextBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents txtR2uc_span_rev As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    ''' <summary>
    ''' The fields with a CP suffix are separate controls from their namesakes without it, so
    ''' writing txtR2fl_span_ad1CP never changes txtR2fl_span_ad1, and each pair must be filled or
    ''' read on its own.
    ''' </summary>
    Friend WithEvents txtR2fl_span_ad1CP As System.Windows.Forms.TextBox
    Friend WithEvents txtR2fl_span_ad0CP As System.Windows.Forms.TextBox
    Friend WithEvents txtR2uc_adj_afterSpanCP As System.Windows.Forms.TextBox
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents txtR2uc_adj_beforeSpanCP As System.Windows.Forms.TextBox
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents txtR2uc_span_revCP As System.Windows.Forms.TextBox
    Friend WithEvents txtR2ul_span_margineCP As System.Windows.Forms.TextBox
    Friend WithEvents txtR2ul_span_denst_minCP As System.Windows.Forms.TextBox
    Friend WithEvents txtR2ul_span_denst_maxCP As System.Windows.Forms.TextBox
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents txtR2ul_span_denstCP As System.Windows.Forms.TextBox
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents txtR2uc_adj_dateSpanCP As System.Windows.Forms.TextBox
    Friend WithEvents txtR2fl_span_min1CP As System.Windows.Forms.TextBox
    Friend WithEvents txtR2fl_span_min0CP As System.Windows.Forms.TextBox
    Friend WithEvents txtR2fl_span_max1CP As System.Windows.Forms.TextBox
    Friend WithEvents txtR2fl_span_max0CP As System.Windows.Forms.TextBox
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabControl4 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents dgvR2TempCompZero As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents txtR2bl_cal_flagCP As System.Windows.Forms.TextBox
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn

#Region " 共有定数 "
    ''' <summary>
    ''' A Const is implicitly Shared, so other code in the assembly reads these as
    ''' frmTOX.CONTROLESRTOXIC_CURVE_TABLE_NUM without a form instance. In Visual Basic the bound in
    ''' Dim a(CONTROLESRTOXIC_CURVE_TABLE_NUM) is an upper index, giving 12 elements from 0 to 11,
    ''' while New Integer(CONTROLESRTOXIC_CURVE_TABLE_NUM - 1) {} gives 11.
    ''' </summary>
    Friend Const CONTROLESRTOXIC_CURVE_TABLE_NUM As Integer = 11
    Friend Const CONTROLESRTOXIC_ZERO_TEMP_TABLE_NUM As Integer = 5
    Friend Const CONTROLESRTOXIC_SPAN_TEMP_TABLE_NUM As Integer = 5
    Friend Const CONTROLESRTOXIC_CURVE_CP_TABLE_NUM As Integer = 22
    Friend Const CONTROLESRTOXIC_CP_ZERO_TEMP_TABLE_NUM As Integer = 15
    Friend Const CONTROLESRTOXIC_CP_ZERO_TEMP_TYPE_NUM As Integer = 2
    ''' <summary>
    ''' Const values are copied into the using code at compile time rather than read at run time, so
    ''' changing one here takes effect everywhere it is used only after the whole assembly is
    ''' rebuilt.
    ''' </summary>
    Friend Const CONTROLESRTOXIC_CP_SPAN_TEMP_TABLE_NUM As Integer = 5
    Friend Const CONTROLESRTOXIC_CP_SPAN_TEMP_TYPE_NUM As Integer = 4
    Friend Const CONTROLESRTOXIC_CP_WE_NUM As Integer = 2
    Friend Const CONTROLESRTOXIC_SPEC_SIZE As Integer = 10
    Friend Const CONTROLESRTOXIC_DISP_NAME_NUM As Integer = 3
    Friend Const CONTROLESRTOXIC_GAS_NAME_NUM As Integer = 10
#End Region

#Region " 共有変数 "
    ''' <summary>
    ''' As an instance field, m_toxic gives each open frmTOX its own copy; Friend access lets other
    ''' code in the assembly read or replace it directly, and since it is a plain field, no event
    ''' tells the form's controls that it changed.
    ''' </summary>
    Friend m_toxic As ST_CONTROLESRTOXIC_DENST_DATA
#End Region

End Class
