' Copies the R2 toxic sensor record in m_toxic onto the form's text boxes and grids, or blanks all
' of them, through Buff2DispR2. The clear branch and the fill branch visit the same controls in
' the same order. Each branch has a standard sensor section and a CP sensor section, and the CP
' section has separate grids for the first and second working electrodes. m_toxic must be loaded
' before a call with clear set to False. Any exception is logged and shown to the user in a
' message box, and is not passed back to the caller.
Imports System.Text
Imports Config9000.General


Partial Public Class frmTOX
  Inherits Form

#Region "SubRoutine"
  '------------------------------------------------------------
  '  file sub
  '------------------------------------------------------------
#Region "file sub"

  '------------------------------------------------------------
  '  Function ..: Buff2DispR2 
  '  Date ......: 2014/03/26
  '  Comment ...: R2 Toxic data load to display
  '  Argument ..: clear - True / False
  '  Bug Fixed..: #114 display is not clear after machine type changed - 2016/7/22
  '------------------------------------------------------------
  Friend Sub Buff2DispR2(ByVal clear As Boolean)
    ' An exception in either branch stops the copy where it happens. Controls written before that
    ' point keep their new text, so the screen can show a mix of new values and old ones.
    Try
      Dim ss As Integer
      ' m picks the data column (1 to 4) of the CP span temperature grid. ss is the row index
      ' reused by every grid loop.
      Dim m As Integer

      ' True blanks the display and False loads it from m_toxic. Each control the Else branch
      ' fills has a matching blank here, so a new field must be added to both branches or clearing
      ' will leave its old value on screen.
      If (clear = True) Then
        '----------------------------------
        '  Toxi STD Sensor
        '----------------------------------
        '------Information-----
        Me.txtR2nc_disp_name.Text = ""
        Me.txtR2nc_name.Text = ""
        Me.txtR2uc_o2_flag.Text = ""
        Me.txtR2uc_follower_onoff.Text = ""
        Me.txtR2uc_unit_type.Text = ""
        Me.txtR2us_gas_comb.Text = ""

        '------Range-----
        Me.txtR2uc_dot.Text = ""
        Me.txtR2uc_unit.Text = ""
        Me.txtR2us_ex_controls_denst.Text = ""
        Me.txtR2ul_digit.Text = ""
        Me.txtR2ul_minus_fs_denst.Text = ""
        Me.txtR2ul_fs_denst.Text = ""

        '------Alarm-----
        Me.txtR2ul_stel_al_numRange.Text = ""
        Me.txtR2ul_1st_al_num.Text = ""

        Me.txtR2ul_twa_al_numRange.Text = ""
        Me.txtR2ul_2nd_al_num.Text = ""

        Me.txtR2uc_type.Text = ""
        Me.txtR2ul_2nd_al_numRange.Text = ""

        Me.txtR2ul_al_threshold_numMax.Text = ""
        Me.txtR2ul_al_threshold_numMin.Text = ""

        Me.txtR2ul_stel_al_num.Text = ""
        Me.txtR2ul_al_threshold_numMaxRange.Text = ""
        Me.txtR2ul_al_threshold_numMinRange.Text = ""

        Me.txtR2ul_twa_al_num.Text = ""
        Me.txtR2ul_1st_al_numRange.Text = ""

        '------Suppressure-----
        Me.txtR2ul_sup_minus_denst.Text = ""
        Me.txtR2ul_sup_denstMax.Text = ""
        Me.txtR2uc_suppress_onoff.Text = ""
        Me.txtR2ul_sup_denstMin.Text = ""
        Me.txtR2ul_off_denst.Text = ""

        '------Zero-----
        Me.txtR2ul_adj_afterAir.Text = ""
        Me.txtR2ul_adj_beforeAir.Text = ""
        Me.txtR2fl_air_ad.Text = ""
        Me.txtR2fl_air_min.Text = ""
        Me.txtR2fl_air_max.Text = ""
        Me.txtR2uc_adj_dateAir.Text = ""

        '------SPAN-----
        Me.txtR2fl_span_ad1.Text = ""
        Me.txtR2fl_span_ad0.Text = ""
        Me.txtR2ul_adj_afterSpan.Text = ""
        Me.txtR2ul_adj_beforeSpan.Text = ""


        Me.txtR2uc_span_rev.Text = ""
        Me.txtR2ul_span_margine.Text = ""
        Me.txtR2ul_span_denst_min.Text = ""
        Me.txtR2ul_span_denst_max.Text = ""
        Me.txtR2ul_span_denst.Text = ""

        Me.txtR2uc_adj_dateSpan.Text = ""
        Me.txtR2fl_span_min1.Text = ""
        Me.txtR2fl_span_min0.Text = ""
        Me.txtR2fl_span_max1.Text = ""
        Me.txtR2fl_span_max0.Text = ""

        '------Sensitivity-----
        Me.txtR2ul_adj_afterBump.Text = ""
        Me.txtR2uc_adj_dateBump.Text = ""
        Me.txtR2ul_adj_beforeBump.Text = ""

        '------Zero Temp-----
        '  setting row count
        dgvR2TempCompZero.RowCount = CONTROLESRTOXIC_ZERO_TEMP_TABLE_NUM

        ' The loop writes rows 0 to 4 whatever the constant is, so the constant must give at least
        ' five rows. Otherwise Item throws and control goes to the Catch. Column 0 shows the
        ' 1-based row number, so row index 0 shows 1.
        For ss = 0 To 4
          dgvR2TempCompZero.Item(0, ss).Value = ss + 1
          dgvR2TempCompZero.Item(1, ss).Value = ""
        Next

        '------Span Temp-----
        dgvR2TempCompSpan.RowCount = CONTROLESRTOXIC_SPAN_TEMP_TABLE_NUM
        For ss = 0 To 4
          dgvR2TempCompSpan.Item(0, ss).Value = ss + 1
          dgvR2TempCompSpan.Item(1, ss).Value = ""
        Next

        '------Curve-----
        dgvR2CalCurve.RowCount = CONTROLESRTOXIC_CURVE_TABLE_NUM
        ' The calibration curve grid uses 11 rows (0 to 10). Column 1 is cleared for voltage and
        ' column 2 for density, matching the columns the fill branch writes.
        For ss = 0 To 10
          dgvR2CalCurve.Item(0, ss).Value = ss + 1
          dgvR2CalCurve.Item(1, ss).Value = ""
          dgvR2CalCurve.Item(2, ss).Value = ""
        Next


        '----------------------------------
        '  Toxi CP Sensor
        '----------------------------------
        '------Information-----
        Me.txtR2uc_spec_number.Text = ""
        Me.txtR2bl_cal_flagCP.Text = ""
        Me.txtR2nc_disp_nameCP.Text = ""
        Me.txtR2nc_nameCP.Text = ""

        '------Range-----
        Me.txtR2uc_dotCP.Text = ""
        Me.txtR2uc_unitCP.Text = ""
        Me.txtRus_ex_controls_denstCP.Text = ""
        Me.txtR2ul_digitCP.Text = ""
        Me.txtR2ul_minus_fs_denstCP.Text = ""
        Me.txtR2ul_fs_denstCP.Text = ""

        '------Zero-----
        Me.txtR2uc_adj_afterAirCP.Text = ""
        Me.txtR2uc_adj_beforeAirCP.Text = ""
        Me.txtR2fl_air_adCP.Text = ""
        Me.txtR2fl_air_minCP.Text = ""
        Me.txtR2fl_air_maxCP.Text = ""
        Me.txtR2uc_adj_dateAirCP.Text = ""

        '------SPAN-----
        Me.txtR2fl_span_ad1CP.Text = ""
        Me.txtR2fl_span_ad0CP.Text = ""
        Me.txtR2uc_adj_afterSpanCP.Text = ""
        Me.txtR2uc_adj_beforeSpanCP.Text = ""


        Me.txtR2uc_span_revCP.Text = ""
        Me.txtR2ul_span_margineCP.Text = ""
        Me.txtR2ul_span_denst_minCP.Text = ""
        Me.txtR2ul_span_denst_maxCP.Text = ""
        Me.txtR2ul_span_denstCP.Text = ""

        Me.txtR2uc_adj_dateSpanCP.Text = ""
        Me.txtR2fl_span_min1CP.Text = ""
        Me.txtR2fl_span_min0CP.Text = ""
        Me.txtR2fl_span_max1CP.Text = ""
        Me.txtR2fl_span_max0CP.Text = ""

        '------Zero Temp WE1-----
        '  setting row count
        dgvR2TempCompCPWE1.RowCount = CONTROLESRTOXIC_CP_ZERO_TEMP_TABLE_NUM
        ' ColumnCount is forced to 3 so the index column and both data columns exist before the
        ' loop writes columns 1 and 2 on all 15 rows.
        dgvR2TempCompCPWE1.ColumnCount = 3

        For ss = 0 To 14
          dgvR2TempCompCPWE1.Item(0, ss).Value = ss + 1
          dgvR2TempCompCPWE1.Item(1, ss).Value = ""
          dgvR2TempCompCPWE1.Item(2, ss).Value = ""
        Next

        '------Zero Temp WE2-----
        '  setting row count
        dgvR2TempCompCPWE2.RowCount = CONTROLESRTOXIC_CP_ZERO_TEMP_TABLE_NUM
        dgvR2TempCompCPWE2.ColumnCount = 3

        For ss = 0 To 14
          dgvR2TempCompCPWE2.Item(0, ss).Value = ss + 1
          dgvR2TempCompCPWE2.Item(1, ss).Value = ""
          dgvR2TempCompCPWE2.Item(2, ss).Value = ""
        Next

        '------Span Temp-----
        dgvR2TempCompCPSpan.RowCount = CONTROLESRTOXIC_CP_SPAN_TEMP_TABLE_NUM
        ' Five columns are set: the row number plus four data columns, one per CP span data set.
        dgvR2TempCompCPSpan.ColumnCount = 5

        ' The outer loop walks data columns 1 to 4. Column 0 gets the same row number again on
        ' each pass, so repeating it has no visible effect.
        For m = 1 To 4
          For ss = 0 To 4
            dgvR2TempCompCPSpan.Item(0, ss).Value = ss + 1
            dgvR2TempCompCPSpan.Item(m, ss).Value = ""
          Next
        Next

        '------Curve-----
        dgvR2CalCurveCPWE1.RowCount = CONTROLESRTOXIC_CURVE_CP_TABLE_NUM
        ' Both CP curve grids use 22 rows (0 to 21), twice the standard curve's 11.
        For ss = 0 To 21
          dgvR2CalCurveCPWE1.Item(0, ss).Value = ss + 1
          dgvR2CalCurveCPWE1.Item(1, ss).Value = ""
          dgvR2CalCurveCPWE1.Item(2, ss).Value = ""
        Next

        dgvR2CalCurveCPWE2.RowCount = CONTROLESRTOXIC_CURVE_CP_TABLE_NUM
        For ss = 0 To 21
          dgvR2CalCurveCPWE2.Item(0, ss).Value = ss + 1
          dgvR2CalCurveCPWE2.Item(1, ss).Value = ""
          dgvR2CalCurveCPWE2.Item(2, ss).Value = ""
        Next
      Else
        '----------------------------------
        '  Toxi STD Sensor
        '----------------------------------
        '------Information-----
        Me.txtR2nc_disp_name.Text = Encoding.ASCII.GetString(m_toxic.st_info.st_name.nc_disp_name, 0, m_toxic.st_info.st_name.nc_disp_name.Length)
        Me.txtR2nc_name.Text = Encoding.ASCII.GetString(m_toxic.st_info.st_name.nc_name, 0, m_toxic.st_info.st_name.nc_name.Length)
        ' CStr turns the numeric fields into text using the current culture, so the screen shows
        ' the raw stored number with no scaling or unit applied.
        Me.txtR2uc_o2_flag.Text = CStr(m_toxic.st_info.uc_o2_flag)
        Me.txtR2uc_follower_onoff.Text = CStr(m_toxic.st_info.uc_follower_onoff)
        Me.txtR2uc_unit_type.Text = CStr(m_toxic.st_info.uc_unit_type)
        Me.txtR2us_gas_comb.Text = CStr(m_toxic.st_info.us_gas_comb)

        '------Range-----
        Me.txtR2uc_dot.Text = CStr(m_toxic.st_range.uc_dot)
        Me.txtR2uc_unit.Text = CStr(m_toxic.st_range.uc_unit)
        Me.txtR2us_ex_controls_denst.Text = CStr(m_toxic.st_range.us_ex_controls_denst)
        Me.txtR2ul_digit.Text = CStr(m_toxic.st_range.ul_digit)
        Me.txtR2ul_minus_fs_denst.Text = CStr(m_toxic.st_range.ul_minus_fs_denst)
        Me.txtR2ul_fs_denst.Text = CStr(m_toxic.st_range.ul_fs_denst)

        '------Alarm-----
        Me.txtR2ul_stel_al_numRange.Text = CStr(m_toxic.st_alarm.uc_stel_al_range)
        Me.txtR2ul_1st_al_num.Text = CStr(m_toxic.st_alarm.ul_1st_al_num)

        Me.txtR2ul_twa_al_numRange.Text = CStr(m_toxic.st_alarm.uc_twa_al_range)
        Me.txtR2ul_2nd_al_num.Text = CStr(m_toxic.st_alarm.ul_2nd_al_num)

        Me.txtR2uc_type.Text = CStr(m_toxic.st_alarm.uc_type)
        Me.txtR2ul_2nd_al_numRange.Text = CStr(m_toxic.st_alarm.uc_2nd_al_range)

        ' For two-element arrays, index 1 goes to the Max box and index 0 to the Min box. The
        ' suppression density and span arrays below follow the same 1/0 pairing.
        Me.txtR2ul_al_threshold_numMax.Text = CStr(m_toxic.st_alarm.ul_al_threshold_num(1))
        Me.txtR2ul_al_threshold_numMin.Text = CStr(m_toxic.st_alarm.ul_al_threshold_num(0))

        Me.txtR2ul_stel_al_num.Text = CStr(m_toxic.st_alarm.ul_stel_al_num)
        Me.txtR2ul_al_threshold_numMaxRange.Text = CStr(m_toxic.st_alarm.uc_al_threshold_range(1))
        Me.txtR2ul_al_threshold_numMinRange.Text = CStr(m_toxic.st_alarm.uc_al_threshold_range(0))

        Me.txtR2ul_twa_al_num.Text = CStr(m_toxic.st_alarm.ul_twa_al_num)
        Me.txtR2ul_1st_al_numRange.Text = CStr(m_toxic.st_alarm.uc_1st_al_range)

        '------Suppressure-----
        Me.txtR2ul_sup_minus_denst.Text = CStr(m_toxic.st_sup.ul_sup_minus_denst)
        ' ul_sup_denst follows the same pattern: element 1 is shown as Max and element 0 as Min.
        Me.txtR2ul_sup_denstMax.Text = CStr(m_toxic.st_sup.ul_sup_denst(1))
        Me.txtR2uc_suppress_onoff.Text = CStr(m_toxic.st_sup.uc_suppress_onoff)
        Me.txtR2ul_sup_denstMin.Text = CStr(m_toxic.st_sup.ul_sup_denst(0))
        Me.txtR2ul_off_denst.Text = CStr(m_toxic.st_sup.ul_off_denst)

        '------Zero-----
        Me.txtR2ul_adj_afterAir.Text = CStr(m_toxic.st_air.st_air_date.ul_adj_after)
        Me.txtR2ul_adj_beforeAir.Text = CStr(m_toxic.st_air.st_air_date.ul_adj_before)
        ' The fl_ values are floating point, so CStr writes them with the current culture's
        ' decimal separator. For example, 1.5 shows as "1,5" under a comma-decimal culture.
        Me.txtR2fl_air_ad.Text = CStr(m_toxic.st_air.fl_air_ad)
        Me.txtR2fl_air_min.Text = CStr(m_toxic.st_air.fl_air_min)
        Me.txtR2fl_air_max.Text = CStr(m_toxic.st_air.fl_air_max)
        ' The date bytes are turned into text by binDate, not CStr. Each adjustment block (air,
        ' span, bump) is handled the same way.
        Me.txtR2uc_adj_dateAir.Text = binDate(m_toxic.st_air.st_air_date.uc_adj_date)

        '------SPAN-----
        Me.txtR2fl_span_ad1.Text = CStr(m_toxic.st_span.fl_span_ad(1))
        Me.txtR2fl_span_ad0.Text = CStr(m_toxic.st_span.fl_span_ad(0))
        Me.txtR2ul_adj_afterSpan.Text = CStr(m_toxic.st_span.st_span_date.ul_adj_after)
        Me.txtR2ul_adj_beforeSpan.Text = CStr(m_toxic.st_span.st_span_date.ul_adj_before)


        Me.txtR2uc_span_rev.Text = CStr(m_toxic.st_span.uc_span_rev)
        Me.txtR2ul_span_margine.Text = CStr(m_toxic.st_span.ul_span_margine)
        Me.txtR2ul_span_denst_min.Text = CStr(m_toxic.st_span.ul_span_denst_min)
        Me.txtR2ul_span_denst_max.Text = CStr(m_toxic.st_span.ul_span_denst_max)
        Me.txtR2ul_span_denst.Text = CStr(m_toxic.st_span.ul_span_denst)

        Me.txtR2uc_adj_dateSpan.Text = binDate(m_toxic.st_span.st_span_date.uc_adj_date)
        Me.txtR2fl_span_min1.Text = CStr(m_toxic.st_span.fl_span_min(1))
        Me.txtR2fl_span_min0.Text = CStr(m_toxic.st_span.fl_span_min(0))
        Me.txtR2fl_span_max1.Text = CStr(m_toxic.st_span.fl_span_max(1))
        Me.txtR2fl_span_max0.Text = CStr(m_toxic.st_span.fl_span_max(0))

        '------Sensitivity-----

        Me.txtR2ul_adj_afterBump.Text = CStr(m_toxic.st_bump.st_bump_date.ul_adj_after)
        ' Only the adjustment record of the bump block is shown: the after value, the date and the
        ' before value.
        Me.txtR2uc_adj_dateBump.Text = binDate(m_toxic.st_bump.st_bump_date.uc_adj_date)
        Me.txtR2ul_adj_beforeBump.Text = CStr(m_toxic.st_bump.st_bump_date.ul_adj_before)

        '------Zero Temp-----
        '  setting row count
        dgvR2TempCompZero.RowCount = CONTROLESRTOXIC_ZERO_TEMP_TABLE_NUM

        For ss = 0 To 4
          dgvR2TempCompZero.Item(0, ss).Value = ss + 1
          ' Cell values are set to the raw numbers rather than strings, so the grid's own cell
          ' formatting decides how they look. The clear branch puts "" in the same cells.
          dgvR2TempCompZero.Item(1, ss).Value = m_toxic.st_temp.fl_temp_zero_data(ss)
        Next

        '------Span Temp-----
        dgvR2TempCompSpan.RowCount = CONTROLESRTOXIC_SPAN_TEMP_TABLE_NUM
        For ss = 0 To 4
          dgvR2TempCompSpan.Item(0, ss).Value = ss + 1
          dgvR2TempCompSpan.Item(1, ss).Value = m_toxic.st_temp.fl_temp_span_data(ss)
        Next

        '------Curve-----
        dgvR2CalCurve.RowCount = CONTROLESRTOXIC_CURVE_TABLE_NUM
        For ss = 0 To 10
          dgvR2CalCurve.Item(0, ss).Value = ss + 1
          ' Each curve row pairs a voltage (column 1) with the density at that voltage (column 2),
          ' both taken from the same index ss.
          dgvR2CalCurve.Item(1, ss).Value = m_toxic.st_curve.ss_curve_voltage_data(ss)
          dgvR2CalCurve.Item(2, ss).Value = m_toxic.st_curve.ss_curve_denst_data(ss)
        Next

        '----------------------------------
        '  Toxi CP Sensor
        '----------------------------------
        '------Information-----
        Me.txtR2uc_spec_number.Text = Encoding.ASCII.GetString(m_toxic.uc_spec_number)
        Me.txtR2bl_cal_flagCP.Text = CStr(m_toxic.st_info.bl_cal_flag)
        Me.txtR2nc_disp_nameCP.Text = Encoding.ASCII.GetString(m_toxic.st_info.st_cp_2nd_name.nc_disp_name, 0, m_toxic.st_info.st_cp_2nd_name.nc_disp_name.Length)
        Me.txtR2nc_nameCP.Text = Encoding.ASCII.GetString(m_toxic.st_info.st_cp_2nd_name.nc_name, 0, m_toxic.st_info.st_cp_2nd_name.nc_name.Length)

        '------Range-----
        Me.txtR2uc_dotCP.Text = CStr(m_toxic.st_cp_h2_range.uc_dot)
        Me.txtR2uc_unitCP.Text = CStr(m_toxic.st_cp_h2_range.uc_unit)
        Me.txtRus_ex_controls_denstCP.Text = CStr(m_toxic.st_cp_h2_range.us_ex_controls_denst)
        Me.txtR2ul_digitCP.Text = CStr(m_toxic.st_cp_h2_range.ul_digit)
        Me.txtR2ul_minus_fs_denstCP.Text = CStr(m_toxic.st_cp_h2_range.ul_minus_fs_denst)
        Me.txtR2ul_fs_denstCP.Text = CStr(m_toxic.st_cp_h2_range.ul_fs_denst)
        '------Zero-----
        Me.txtR2uc_adj_afterAirCP.Text = CStr(m_toxic.st_cp_h2_air.st_air_date.ul_adj_after)
        Me.txtR2uc_adj_beforeAirCP.Text = CStr(m_toxic.st_cp_h2_air.st_air_date.ul_adj_before)
        Me.txtR2fl_air_adCP.Text = CStr(m_toxic.st_cp_h2_air.fl_air_ad)
        Me.txtR2fl_air_minCP.Text = CStr(m_toxic.st_cp_h2_air.fl_air_min)
        Me.txtR2fl_air_maxCP.Text = CStr(m_toxic.st_cp_h2_air.fl_air_max)
        Me.txtR2uc_adj_dateAirCP.Text = binDate(m_toxic.st_cp_h2_air.st_air_date.uc_adj_date)

        '------SPAN-----
        Me.txtR2fl_span_ad1CP.Text = CStr(m_toxic.st_cp_h2_span.fl_span_ad(1))
        Me.txtR2fl_span_ad0CP.Text = CStr(m_toxic.st_cp_h2_span.fl_span_ad(0))
        Me.txtR2uc_adj_afterSpanCP.Text = CStr(m_toxic.st_cp_h2_span.st_span_date.ul_adj_after)
        Me.txtR2uc_adj_beforeSpanCP.Text = CStr(m_toxic.st_cp_h2_span.st_span_date.ul_adj_before)

        Me.txtR2uc_span_revCP.Text = CStr(m_toxic.st_cp_h2_span.uc_span_rev)
        Me.txtR2ul_span_margineCP.Text = CStr(m_toxic.st_cp_h2_span.ul_span_margine)
        Me.txtR2ul_span_denst_minCP.Text = CStr(m_toxic.st_cp_h2_span.ul_span_denst_min)
        Me.txtR2ul_span_denst_maxCP.Text = CStr(m_toxic.st_cp_h2_span.ul_span_denst_max)
        Me.txtR2ul_span_denstCP.Text = CStr(m_toxic.st_cp_h2_span.ul_span_denst)

        Me.txtR2uc_adj_dateSpanCP.Text = binDate(m_toxic.st_cp_h2_span.st_span_date.uc_adj_date)
        Me.txtR2fl_span_min1CP.Text = CStr(m_toxic.st_cp_h2_span.fl_span_min(1))
        Me.txtR2fl_span_min0CP.Text = CStr(m_toxic.st_cp_h2_span.fl_span_min(0))
        Me.txtR2fl_span_max1CP.Text = CStr(m_toxic.st_cp_h2_span.fl_span_max(1))
        Me.txtR2fl_span_max0CP.Text = CStr(m_toxic.st_cp_h2_span.fl_span_max(0))

        '------Zero Temp WE1-----
        '  setting row count
        dgvR2TempCompCPWE1.RowCount = CONTROLESRTOXIC_CP_ZERO_TEMP_TABLE_NUM
        dgvR2TempCompCPWE1.ColumnCount = 3

        For ss = 0 To 14
          dgvR2TempCompCPWE1.Item(0, ss).Value = ss + 1
          ' The first index picks the data set and the second the row. Set 0 fills column 1 and
          ' set 1 fills column 2, so row 3, column 2 shows ss_temp_we1_zero_data(1)(3).
          dgvR2TempCompCPWE1.Item(1, ss).Value = m_toxic.st_cp_temp.ss_temp_we1_zero_data(0)(ss)
          dgvR2TempCompCPWE1.Item(2, ss).Value = m_toxic.st_cp_temp.ss_temp_we1_zero_data(1)(ss)

        Next

        '------Zero Temp WE2-----
        '  setting row count
        dgvR2TempCompCPWE2.RowCount = CONTROLESRTOXIC_CP_ZERO_TEMP_TABLE_NUM
        dgvR2TempCompCPWE2.ColumnCount = 3

        For ss = 0 To 14
          dgvR2TempCompCPWE2.Item(0, ss).Value = ss + 1
          ' WE2 uses the same layout as WE1, read from ss_temp_we2_zero_data.
          dgvR2TempCompCPWE2.Item(1, ss).Value = m_toxic.st_cp_temp.ss_temp_we2_zero_data(0)(ss)
          dgvR2TempCompCPWE2.Item(2, ss).Value = m_toxic.st_cp_temp.ss_temp_we2_zero_data(1)(ss)
        Next

        '------Span Temp-----
        dgvR2TempCompCPSpan.RowCount = CONTROLESRTOXIC_CP_SPAN_TEMP_TABLE_NUM
        dgvR2TempCompCPSpan.ColumnCount = 5

        For m = 1 To 4
          For ss = 0 To 4
            dgvR2TempCompCPSpan.Item(0, ss).Value = ss + 1
            ' m - 1 maps the grid column to the data set. Column 1 shows set 0 and column 4 shows
            ' set 3, each for rows 0 to 4.
            dgvR2TempCompCPSpan.Item(m, ss).Value = m_toxic.st_cp_temp.fl_temp_cp_span_data(m - 1)(ss)
          Next
        Next

        '------Curve-----
        dgvR2CalCurveCPWE1.RowCount = CONTROLESRTOXIC_CURVE_CP_TABLE_NUM
        For ss = 0 To 21
          dgvR2CalCurveCPWE1.Item(0, ss).Value = ss + 1
          ' st_cp_curve(0) feeds the WE1 curve grid and st_cp_curve(1) feeds the WE2 grid. Each
          ' needs at least 22 points for this loop.
          dgvR2CalCurveCPWE1.Item(1, ss).Value = m_toxic.st_cp_curve(0).ss_curve_voltage_data(ss)
          dgvR2CalCurveCPWE1.Item(2, ss).Value = m_toxic.st_cp_curve(0).ss_curve_denst_data(ss)
        Next

        dgvR2CalCurveCPWE2.RowCount = CONTROLESRTOXIC_CURVE_CP_TABLE_NUM
        For ss = 0 To 21
          dgvR2CalCurveCPWE2.Item(0, ss).Value = ss + 1
          dgvR2CalCurveCPWE2.Item(1, ss).Value = m_toxic.st_cp_curve(1).ss_curve_voltage_data(ss)
          dgvR2CalCurveCPWE2.Item(2, ss).Value = m_toxic.st_cp_curve(1).ss_curve_denst_data(ss)

        Next
      End If

    Catch ex As Exception
      ' The message and stack trace go to the release log, and the user sees a generic error from
      ' the message table. The exception is not rethrown, so the caller carries on unaware that
      ' the display may be only partly updated.
      g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
      MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "TOX", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

#End Region

#End Region

End Class
