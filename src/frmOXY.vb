' Designer-generated half of a Windows Form that declares its controls: text boxes for threshold,
' span, bump-adjustment and suppression values, two DataGridViews with their text columns, labels
' and a panel. It also declares a few size constants and one data field. Every control is a Friend
' WithEvents field, so event handlers elsewhere in the partial class can attach through Handles
' clauses. Dispose releases the designer's component container before the base form is torn down.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOXY
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed even if releasing the component
        ' container throws.
        Try
            ' disposing is False when called from a finalizer, where managed objects must not be
            ' touched, so the container is released only on an explicit Dispose; it can be Nothing
            ' when the designer created no non-visual components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form disposes its window handle and child controls, so the fields below
            ' need no separate cleanup here.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets a method in this class handle this control's events through a Handles
    ''' clause, and Friend lets any code in the same assembly read or set the control.
    ''' </summary>
    Friend WithEvents txtR1ul_al_threshold_numMax As System.Windows.Forms.TextBox
    Friend WithEvents txtR1ul_al_threshold_numMaxRange As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtR1fl_span_ad As System.Windows.Forms.TextBox
    Friend WithEvents txtR1ul_adj_afterSpan As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtR1ul_adj_beforeSpan As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtR1ul_span_margine As System.Windows.Forms.TextBox
    Friend WithEvents txtR1ul_span_denst_min As System.Windows.Forms.TextBox
    Friend WithEvents txtR1ul_span_denst_max As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txtR1ul_span_denst As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtR1uc_adj_dateSpan As System.Windows.Forms.TextBox
    Friend WithEvents txtR1fl_span_min As System.Windows.Forms.TextBox
    Friend WithEvents txtR1fl_span_max As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents txtR1ul_adj_afterBump As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtR1uc_adj_dateBump As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents txtR1ul_adj_beforeBump As System.Windows.Forms.TextBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents txtR1ul_sup_minus_denst As System.Windows.Forms.TextBox
    Friend WithEvents txtR1ul_sup_air_denstMin As System.Windows.Forms.TextBox
    Friend WithEvents txtR1ul_sup_air_denstMax As System.Windows.Forms.TextBox
    Friend WithEvents txtR1ul_sup_denstMax As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents txtR1uc_suppress_onoff As System.Windows.Forms.TextBox
    Friend WithEvents txtR1ul_sup_denstMin As System.Windows.Forms.TextBox
    Friend WithEvents txtR1ul_off_denst As System.Windows.Forms.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each grid pairs with its own column fields: No, DataGridViewTextBoxColumn1 and
    ''' DataGridViewTextBoxColumn2, and DataGridViewTextBoxColumn3 and DataGridViewTextBoxColumn4,
    ''' which the designer attaches when it builds the layout.
    ''' </summary>
    Friend WithEvents dgvR1CalCurve As System.Windows.Forms.DataGridView
    Friend WithEvents dgvR1TempComp As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtR1uc_spec_number As System.Windows.Forms.TextBox
    Friend WithEvents No As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlData As System.Windows.Forms.Panel

#Region " Code generate OXY Control Block"

    ''' <summary>
    ''' Compile-time Friend constants, so other code in the assembly can use them as fixed entry
    ''' counts or array bounds without creating a form.
    ''' </summary>
    Friend Const CONTROLESROXYGEN_CURVE_TABLE_NUM As Integer = 11
    Friend Const CONTROLESROXYGEN_SPAN_TEMP_TABLE_NUM As Integer = 5
    ''' <summary>
    ''' With no As clause these two constants take the type of their integer literals.
    ''' </summary>
    Friend Const CONTROLESROXYGEN_DISP_NAME_NUM = 3
    Friend Const CONTROLESROXYGEN_GAS_NAME_NUM = 10                             ' 10byte
    Friend Const CONTROLESROXYGEN_SPEC_SIZE As Integer = 10


    ''' <summary>
    ''' Single Friend instance field, so every method of this partial class and any assembly code
    ''' holding the form reads and writes the same value.
    ''' </summary>
    Friend m_oxygen As ST_CONTROLESROXYGEN_DENST_DATA
#End Region

End Class
