' Copies what the user typed on the R2 screen into the m_toxic record, so the record matches the
' screen, and returns True once every value has been converted. The text boxes and grids are read
' in sections: basic info and ranges, alarms, suppression, air and span adjustment, bump,
' temperature compensation, calibration curve, then the second-name, range, air, span, temperature
' and curve data for the CP part. Fixed-width names become space-padded ASCII byte arrays, numbers
' are parsed from text, and dates are split into two-digit bytes. m_toxic is the form's shared
' record, and it is written to in place as the method runs.
Option Explicit On

Imports System.Text

Partial Public Class frmTOX
    Inherits System.Windows.Forms.Form

#Region " 型宣言 "

#End Region

#Region " 極性データ(再)設定 "

    ''======================================================================
    '''<summary>
    ''' 極性データ設定
    ''' </summary>
    ''' <remarks></remarks>
    ''>======================================================================
    Friend Function disp2BufR2() As Boolean
        ' idx is a 1-based character position for Mid, which counts from 1. Each date loop resets
        ' it to 1 and moves it forward two characters per byte.
        Dim idx As Integer = 1

        ' A failed conversion jumps to the Catch, which logs and shows the error, and the result stays
        ' False. Values above the failing field already hold the new input and values below keep
        ' their old contents, so the record can end up half updated.
        Try
            ': 1. CONTROLS_TOC
            m_toxic.uc_spec_number = System.Text.Encoding.ASCII.GetBytes(Mid(txtR2uc_spec_number.Text, 1, m_toxic.uc_spec_number.Length).PadRight(m_toxic.uc_spec_number.Length))
            ' CType parses the text. Empty, non-numeric or out-of-range text (for example "-1" for
            ' an unsigned type) throws, and control jumps to the Catch.
            m_toxic.st_info.us_gas_comb = CType(txtR2us_gas_comb.Text, UInteger)
            ' Assignments without CType use VB's implicit conversion from the text to whatever
            ' type the field has, so text that will not convert also ends in the Catch.
            m_toxic.st_info.uc_unit_type = txtR2uc_unit_type.Text
            m_toxic.st_info.uc_follower_onoff = txtR2uc_follower_onoff.Text
            ' Names are fixed width. Mid keeps at most Length characters and PadRight fills the
            ' rest with spaces. With Length 8, "CO" becomes "CO" plus six spaces, giving exactly 8
            ' ASCII bytes. Characters outside ASCII are encoded as '?'.
            m_toxic.st_info.st_name.nc_disp_name = System.Text.Encoding.ASCII.GetBytes(Mid(txtR2nc_disp_name.Text, 1, m_toxic.st_info.st_name.nc_disp_name.Length).PadRight(m_toxic.st_info.st_name.nc_disp_name.Length))
            m_toxic.st_info.st_name.nc_name = System.Text.Encoding.ASCII.GetBytes(Mid(txtR2nc_name.Text, 1, m_toxic.st_info.st_name.nc_name.Length).PadRight(m_toxic.st_info.st_name.nc_name.Length))
            m_toxic.st_info.uc_o2_flag = txtR2uc_o2_flag.Text
            m_toxic.st_range.ul_fs_denst = CType(txtR2ul_fs_denst.Text, ULong)
            m_toxic.st_range.ul_minus_fs_denst = CType(txtR2ul_minus_fs_denst.Text, ULong)
            m_toxic.st_range.ul_digit = CType(txtR2ul_digit.Text, ULong)
            m_toxic.st_range.us_ex_controls_denst = CType(txtR2us_ex_controls_denst.Text, ULong)
            m_toxic.st_range.uc_unit = txtR2uc_unit.Text
            m_toxic.st_range.uc_dot = txtR2uc_dot.Text
            m_toxic.st_alarm.ul_1st_al_num = CType(txtR2ul_1st_al_num.Text, ULong)
            m_toxic.st_alarm.uc_1st_al_range = txtR2ul_1st_al_numRange.Text
            m_toxic.st_alarm.ul_2nd_al_num = CType(txtR2ul_2nd_al_num.Text, ULong)
            m_toxic.st_alarm.uc_2nd_al_range = txtR2ul_2nd_al_numRange.Text
            m_toxic.st_alarm.ul_stel_al_num = CType(txtR2ul_stel_al_num.Text, ULong)
            m_toxic.st_alarm.uc_stel_al_range = txtR2ul_stel_al_numRange.Text
            m_toxic.st_alarm.ul_twa_al_num = CType(txtR2ul_twa_al_num.Text, ULong)
            m_toxic.st_alarm.uc_twa_al_range = txtR2ul_twa_al_numRange.Text
            ' The threshold pair is stored as index 0 from the Min box and index 1 from the Max
            ' box, each with its own range value.
            m_toxic.st_alarm.ul_al_threshold_num(0) = CType(txtR2ul_al_threshold_numMin.Text, ULong)
            m_toxic.st_alarm.uc_al_threshold_range(0) = txtR2ul_al_threshold_numMinRange.Text
            m_toxic.st_alarm.ul_al_threshold_num(1) = CType(txtR2ul_al_threshold_numMax.Text, ULong)
            m_toxic.st_alarm.uc_al_threshold_range(1) = txtR2ul_al_threshold_numMaxRange.Text
            m_toxic.st_alarm.uc_type = txtR2uc_type.Text
            m_toxic.st_sup.uc_suppress_onoff = txtR2uc_suppress_onoff.Text
            m_toxic.st_sup.ul_off_denst = CType(txtR2ul_off_denst.Text, ULong)
            m_toxic.st_sup.ul_sup_denst(0) = CType(txtR2ul_sup_denstMin.Text, ULong)
            m_toxic.st_sup.ul_sup_denst(1) = CType(txtR2ul_sup_denstMax.Text, ULong)
            m_toxic.st_sup.ul_sup_minus_denst = CType(txtR2ul_sup_minus_denst.Text, ULong)
            m_toxic.st_air.fl_air_ad = txtR2fl_air_ad.Text
            m_toxic.st_air.fl_air_min = txtR2fl_air_min.Text
            m_toxic.st_air.fl_air_max = txtR2fl_air_max.Text
            idx = 1
            ' The date text is read as consecutive two-digit fields. With Length 3, "240315" gives
            ' bytes 24, 3 and 15. Text shorter than 2×Length runs out: Mid then returns an empty
            ' string, which cannot convert to Byte and throws. Characters beyond 2×Length are
            ' ignored.
            For idx1 As Integer = 0 To m_toxic.st_air.st_air_date.uc_adj_date.Length - 1
                m_toxic.st_air.st_air_date.uc_adj_date(idx1) = CType(Mid(txtR2uc_adj_dateAir.Text, idx, 2), Byte)
                idx = idx + 2
            Next
            ' These before/after values are read after the date bytes, so a bad date leaves them
            ' at their old values.
            m_toxic.st_air.st_air_date.ul_adj_before = CType(txtR2ul_adj_beforeAir.Text, ULong)
            m_toxic.st_air.st_air_date.ul_adj_after = CType(txtR2ul_adj_afterAir.Text, ULong)

            ': 2. CONTROLS_SPAN
            m_toxic.st_span.fl_span_ad(0) = txtR2fl_span_ad0.Text
            m_toxic.st_span.fl_span_ad(1) = txtR2fl_span_ad1.Text
            m_toxic.st_span.fl_span_min(0) = txtR2fl_span_min0.Text
            m_toxic.st_span.fl_span_min(1) = txtR2fl_span_min1.Text
            m_toxic.st_span.fl_span_max(0) = txtR2fl_span_max0.Text
            m_toxic.st_span.fl_span_max(1) = txtR2fl_span_max1.Text
            m_toxic.st_span.ul_span_denst = CType(txtR2ul_span_denst.Text, ULong)
            m_toxic.st_span.ul_span_denst_min = CType(txtR2ul_span_denst_min.Text, ULong)
            m_toxic.st_span.ul_span_denst_max = CType(txtR2ul_span_denst_max.Text, ULong)
            m_toxic.st_span.ul_span_margine = CType(txtR2ul_span_margine.Text, ULong)
            m_toxic.st_span.uc_span_rev = txtR2uc_span_rev.Text
            idx = 1
            ' The span date is split the same way as the air date, starting again at the first
            ' character of its own text box.
            For idx2 As Integer = 0 To m_toxic.st_span.st_span_date.uc_adj_date.Length - 1
                m_toxic.st_span.st_span_date.uc_adj_date(idx2) = CType(Mid(txtR2uc_adj_dateSpan.Text, idx, 2), Byte)
                idx = idx + 2
            Next
            m_toxic.st_span.st_span_date.ul_adj_before = CType(txtR2ul_adj_beforeSpan.Text, ULong)
            m_toxic.st_span.st_span_date.ul_adj_after = CType(txtR2ul_adj_afterSpan.Text, ULong)

            ': 3. CONTROLS_BUMP
            idx = 1
            ' The bump date uses the same two-characters-per-byte split. Bump has no other fields
            ' on this screen besides the date and the before/after values.
            For idx3 As Integer = 0 To m_toxic.st_bump.st_bump_date.uc_adj_date.Length - 1
                m_toxic.st_bump.st_bump_date.uc_adj_date(idx3) = CType(Mid(txtR2uc_adj_dateBump.Text, idx, 2), Byte)
                idx = idx + 2
            Next
            m_toxic.st_bump.st_bump_date.ul_adj_before = CType(txtR2ul_adj_beforeBump.Text, ULong)
            m_toxic.st_bump.st_bump_date.ul_adj_after = CType(txtR2ul_adj_afterBump.Text, ULong)

            ': 4. CONTROLS_TEMP
            For idx4 As Integer = 0 To 4
                ' Only grid column 1 is read, for rows 0 to 4. The grid must have at least five
                ' rows, or Item throws. Each cell's Value is converted implicitly to the array's
                ' element type.
                m_toxic.st_temp.fl_temp_zero_data(idx4) = dgvR2TempCompZero.Item(1, idx4).Value
            Next

            '' 温度オフセットの二回目カラムへの設定
            For idx5 As Integer = 0 To 4
                ' The span temperature table uses the same layout: column 1, rows 0 to 4.
                m_toxic.st_temp.fl_temp_span_data(idx5) = dgvR2TempCompSpan.Item(1, idx5).Value
            Next

            ': 5. CONTROLS_CURVE
            For idx6 As Integer = 0 To 10
                ' Each of the 11 curve rows gives a voltage from column 1 and a density from
                ' column 2, kept at the same array index so the pairs stay matched.
                m_toxic.st_curve.ss_curve_voltage_data(idx6) = dgvR2CalCurve.Item(1, idx6).Value
                m_toxic.st_curve.ss_curve_denst_data(idx6) = dgvR2CalCurve.Item(2, idx6).Value
            Next

            ': 6. 2ND_INFO
            m_toxic.st_info.bl_cal_flag = txtR2bl_cal_flagCP.Text
            ' The second name is packed the same way as the main name: truncated or space-padded
            ' to the array length, then ASCII-encoded.
            m_toxic.st_info.st_cp_2nd_name.nc_disp_name = System.Text.Encoding.ASCII.GetBytes(Mid(txtR2nc_disp_nameCP.Text, 1, m_toxic.st_info.st_cp_2nd_name.nc_disp_name.Length).PadRight(m_toxic.st_info.st_cp_2nd_name.nc_disp_name.Length))
            m_toxic.st_info.st_cp_2nd_name.nc_name = System.Text.Encoding.ASCII.GetBytes(Mid(txtR2nc_nameCP.Text, 1, m_toxic.st_info.st_cp_2nd_name.nc_name.Length).PadRight(m_toxic.st_info.st_cp_2nd_name.nc_name.Length))

            ': 7. CP_RANGE
            m_toxic.st_cp_h2_range.uc_dot = txtR2uc_dotCP.Text
            m_toxic.st_cp_h2_range.uc_unit = txtR2uc_unitCP.Text
            m_toxic.st_cp_h2_range.us_ex_controls_denst = CType(txtRus_ex_controls_denstCP.Text, ULong)
            m_toxic.st_cp_h2_range.ul_digit = CType(txtR2ul_digitCP.Text, ULong)
            m_toxic.st_cp_h2_range.ul_minus_fs_denst = CType(txtR2ul_minus_fs_denstCP.Text, ULong)
            m_toxic.st_cp_h2_range.ul_fs_denst = CType(txtR2ul_fs_denstCP.Text, ULong)

            ': 8. CP_AIR
            m_toxic.st_cp_h2_air.st_air_date.ul_adj_after = CType(txtR2uc_adj_afterAirCP.Text, ULong)
            m_toxic.st_cp_h2_air.st_air_date.ul_adj_before = CType(txtR2uc_adj_beforeAirCP.Text, ULong)
            m_toxic.st_cp_h2_air.fl_air_ad = txtR2fl_air_adCP.Text
            m_toxic.st_cp_h2_air.fl_air_min = txtR2fl_air_minCP.Text
            m_toxic.st_cp_h2_air.fl_air_max = txtR2fl_air_maxCP.Text

            ' idx must be reset here, because the previous date loop left it past the end of the
            ' span date text.
            idx = 1
            ' st_air_dateをコピー
            For idx7 As Integer = 0 To m_toxic.st_cp_h2_air.st_air_date.uc_adj_date.Length - 1
                m_toxic.st_cp_h2_air.st_air_date.uc_adj_date(idx7) = CType(Mid(txtR2uc_adj_dateAirCP.Text, idx, 2), Byte)
                idx = idx + 2
            Next

            ': 9. CP_SPAN
            m_toxic.st_cp_h2_span.fl_span_ad(1) = txtR2fl_span_ad1CP.Text
            m_toxic.st_cp_h2_span.fl_span_ad(0) = txtR2fl_span_ad0CP.Text

            m_toxic.st_cp_h2_span.st_span_date.ul_adj_after = CType(txtR2uc_adj_afterSpanCP.Text, ULong)
            m_toxic.st_cp_h2_span.st_span_date.ul_adj_before = CType(txtR2uc_adj_beforeSpanCP.Text, ULong)
            m_toxic.st_cp_h2_span.uc_span_rev = txtR2uc_span_revCP.Text
            m_toxic.st_cp_h2_span.ul_span_margine = CType(txtR2ul_span_margineCP.Text, ULong)
            m_toxic.st_cp_h2_span.ul_span_denst_min = CType(txtR2ul_span_denst_minCP.Text, ULong)
            m_toxic.st_cp_h2_span.ul_span_denst_max = CType(txtR2ul_span_denst_maxCP.Text, ULong)
            m_toxic.st_cp_h2_span.ul_span_denst = CType(txtR2ul_span_denstCP.Text, ULong)

            ' idx is reset again for the CP span date text.
            idx = 1
            ' st_span_dateをコピー
            For idx8 As Integer = 0 To m_toxic.st_cp_h2_span.st_span_date.uc_adj_date.Length - 1
                m_toxic.st_cp_h2_span.st_span_date.uc_adj_date(idx8) = CType(Mid(txtR2uc_adj_dateSpanCP.Text, idx, 2), Byte)
                idx = idx + 2
            Next

            ' The min/max pairs follow the same scheme: the box ending in 0 goes to index 0 and
            ' the box ending in 1 goes to index 1.
            m_toxic.st_cp_h2_span.fl_span_min(1) = txtR2fl_span_min1CP.Text
            m_toxic.st_cp_h2_span.fl_span_min(0) = txtR2fl_span_min0CP.Text
            m_toxic.st_cp_h2_span.fl_span_max(1) = txtR2fl_span_max1CP.Text
            m_toxic.st_cp_h2_span.fl_span_max(0) = txtR2fl_span_max0CP.Text

            ': 10. CP_TEMP
            For idx9 As Integer = 0 To 14
                ' The zero data is an array of two arrays. Element 0 is filled from grid column 1
                ' and element 1 from column 2, for 15 rows (0 to 14).
                m_toxic.st_cp_temp.ss_temp_we1_zero_data(0)(idx9) = dgvR2TempCompCPWE1.Item(1, idx9).Value
                m_toxic.st_cp_temp.ss_temp_we1_zero_data(1)(idx9) = dgvR2TempCompCPWE1.Item(2, idx9).Value
            Next
            For idx10 As Integer = 0 To 14
                ' WE2 is filled the same way as WE1, from its own grid.
                m_toxic.st_cp_temp.ss_temp_we2_zero_data(0)(idx10) = dgvR2TempCompCPWE2.Item(1, idx10).Value
                m_toxic.st_cp_temp.ss_temp_we2_zero_data(1)(idx10) = dgvR2TempCompCPWE2.Item(2, idx10).Value
            Next

            ' The outer loop starts at 1 because grid column 0 is not read. Column k goes to array
            ' k−1, so columns 1–4 fill indexes 0–3, each over rows 0–4.
            For idx11 As Integer = 1 To 4
                For idx12 As Integer = 0 To 4
                    m_toxic.st_cp_temp.fl_temp_cp_span_data(idx11 - 1)(idx12) = dgvR2TempCompCPSpan.Item(idx11, idx12).Value
                Next
            Next


            ': 11. CP_KEISU
            For idx13 As Integer = 0 To 21
                ' Curve 0 is filled from the WE1 grid and curve 1 from the WE2 grid. Each has 22
                ' rows (0 to 21), with voltage in column 1 and density in column 2.
                m_toxic.st_cp_curve(0).ss_curve_voltage_data(idx13) = dgvR2CalCurveCPWE1.Item(1, idx13).Value
                m_toxic.st_cp_curve(0).ss_curve_denst_data(idx13) = dgvR2CalCurveCPWE1.Item(2, idx13).Value
            Next

            For idx14 As Integer = 0 To 21
                m_toxic.st_cp_curve(1).ss_curve_voltage_data(idx14) = dgvR2CalCurveCPWE2.Item(1, idx14).Value
                m_toxic.st_cp_curve(1).ss_curve_denst_data(idx14) = dgvR2CalCurveCPWE2.Item(2, idx14).Value
            Next
            ' This line is reached only when every conversion above has succeeded.
            disp2BufR2 = True
        Catch ex As Exception
            ' The exception's message and stack trace are logged, and the user sees only a generic
            ' message. The exception is not rethrown, so the caller learns of the failure only
            ' from the False result.
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "TOX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

End Class
