' Moves one channel's oxygen settings record, m_oxygen, between this form's text boxes and its two
' grids, in both directions. Buff2DispR1 either blanks every control or fills each one from the
' matching field of m_oxygen. disp2BufR1 reads the same controls back into m_oxygen in the same
' order, so the two methods must name the same box for each field. Both methods share only
' m_oxygen and the controls. Byte-array names are shown as ASCII text, numbers as text, adjustment
' dates through mdlMain.binDate, and the two tables as grid rows.
Partial Class frmOXY
    Inherits System.Windows.Forms.Form

    '当チャンネルのコントロールに対応したバッファの宣言

    Friend Sub Buff2DispR1(ByVal clear As Boolean)

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer

        ' The Catch below is empty. Any exception ends the fill at the control that failed, with
        ' no log or message, and every control after it keeps its previous text.
        Try

            ' With clear True, the boxes and grid cells are emptied but m_oxygen is left
            ' unchanged. Calling disp2BufR1 straight after this throws at the first blank numeric
            ' box.
            If clear Then
                txtR1uc_spec_number.Text = ""
                txtR1us_gas_comb.Text = ""
                txtR1uc_unit_type.Text = ""
                txtR1uc_follower_onoff.Text = ""
                txtR1nc_disp_name.Text = ""
                txtR1nc_name.Text = ""
                txtR1uc_o2_flag.Text = ""

                txtR1ul_fs_denst.Text = ""
                txtR1ul_minus_fs_denst.Text = ""
                txtR1ul_digit.Text = ""
                txtR1ul_export_control_denst.Text = ""
                txtR1uc_unit.Text = ""
                txtR1uc_dot.Text = ""

                txtR1ul_1st_al_num.Text = ""
                txtR1ul_1st_al_numRange.Text = ""
                txtR1ul_2nd_al_num.Text = ""
                txtR1ul_2nd_al_numRange.Text = ""
                txtR1ul_stel_al_num.Text = ""
                txtR1ul_stel_al_numRange.Text = ""
                txtR1ul_twa_al_num.Text = ""
                txtR1ul_twa_al_numRange.Text = ""
                txtR1ul_al_threshold_numMin.Text = ""
                txtR1ul_al_threshold_numMinRange.Text = ""
                txtR1ul_al_threshold_numMax.Text = ""
                txtR1ul_al_threshold_numMaxRange.Text = ""
                txtR1uc_type.Text = ""

                txtR1uc_suppress_onoff.Text = ""
                txtR1ul_off_denst.Text = ""
                txtR1ul_sup_denstMin.Text = ""
                txtR1ul_sup_denstMax.Text = ""
                txtR1ul_sup_air_denstMin.Text = ""
                txtR1ul_sup_air_denstMax.Text = ""
                txtR1ul_sup_minus_denst.Text = ""

                txtR1fl_air_ad.Text = ""
                txtR1fl_air_min.Text = ""
                txtR1fl_air_max.Text = ""
                txtR1fl_air_temp.Text = ""
                txtR1uc_adj_dateAir.Text = ""
                txtR1ul_adj_beforeAir.Text = ""
                txtR1ul_adj_afterAir.Text = ""

                txtR1fl_span_ad.Text = ""
                txtR1fl_span_min.Text = ""
                txtR1fl_span_max.Text = ""
                txtR1ul_span_denst.Text = ""
                txtR1ul_span_denst_min.Text = ""
                txtR1ul_span_denst_max.Text = ""
                txtR1ul_span_margine.Text = ""
                txtR1uc_adj_dateSpan.Text = ""
                txtR1ul_adj_beforeSpan.Text = ""
                txtR1ul_adj_afterSpan.Text = ""

                txtR1uc_adj_dateBump.Text = ""
                txtR1ul_adj_beforeBump.Text = ""
                txtR1ul_adj_afterBump.Text = ""

                ' The row count is set before the cells are written, so that Item(column, row) has
                ' rows to address.
                dgvR1TempComp.RowCount = CONTROLESROXYGEN_SPAN_TEMP_TABLE_NUM
                ' The loop writes exactly rows 0 to 4, whatever the constant's value. Column 0
                ' gets the 1-based row number as a label, so row 0 shows 1. Column 1 is the value
                ' cell that disp2BufR1 reads back.
                For i = 0 To 4
                    dgvR1TempComp.Item(0, i).Value = i + 1
                    dgvR1TempComp.Item(1, i).Value = ""
                Next

                ' Unlike the temperature grid, this loop is bounded by the same constant as the
                ' row count. Columns 1 and 2 are the two value columns.
                dgvR1CalCurve.RowCount = CONTROLESROXYGEN_CURVE_TABLE_NUM
                For j = 0 To CONTROLESROXYGEN_CURVE_TABLE_NUM - 1
                    dgvR1CalCurve.Item(0, j).Value = j + 1
                    dgvR1CalCurve.Item(1, j).Value = ""
                    dgvR1CalCurve.Item(2, j).Value = ""
                Next

            Else

                ' The whole byte array is decoded, so any padding spaces or zero bytes in the
                ' field appear in the box too. Bytes above 127 decode as '?'. disp2BufR1 writes
                ' this text back padded to the same length.
                txtR1uc_spec_number.Text = System.Text.Encoding.ASCII.GetString(m_oxygen.uc_spec_number, 0, m_oxygen.uc_spec_number.Length)
                txtR1us_gas_comb.Text = CStr(m_oxygen.st_info.us_gas_comb)
                txtR1uc_unit_type.Text = CStr(m_oxygen.st_info.uc_unit_type)
                txtR1uc_follower_onoff.Text = CStr(m_oxygen.st_info.uc_follower_onoff)
                txtR1nc_disp_name.Text = System.Text.Encoding.ASCII.GetString(m_oxygen.st_info.st_name.nc_disp_name, 0, m_oxygen.st_info.st_name.nc_disp_name.Length)
                txtR1nc_name.Text = System.Text.Encoding.ASCII.GetString(m_oxygen.st_info.st_name.nc_name, 0, m_oxygen.st_info.st_name.nc_name.Length)
                txtR1uc_o2_flag.Text = CStr(m_oxygen.st_info.uc_o2_flag)

                txtR1ul_fs_denst.Text = CStr(m_oxygen.st_range.ul_fs_denst)
                txtR1ul_minus_fs_denst.Text = CStr(m_oxygen.st_range.ul_minus_fs_denst)
                txtR1ul_digit.Text = CStr(m_oxygen.st_range.ul_digit)
                txtR1ul_export_control_denst.Text = CStr(m_oxygen.st_range.ul_export_control_denst)
                txtR1uc_unit.Text = CStr(m_oxygen.st_range.uc_unit)
                txtR1uc_dot.Text = CStr(m_oxygen.st_range.uc_dot)

                txtR1ul_1st_al_num.Text = CStr(m_oxygen.st_alarm.ul_1st_al_num)
                ' Each alarm level is shown as a pair of boxes: the number and its range byte. The
                ' box named ...numRange holds the uc_..._range byte, and disp2BufR1 reads that
                ' same box back into the same byte.
                txtR1ul_1st_al_numRange.Text = CStr(m_oxygen.st_alarm.uc_1st_al_range)
                txtR1ul_2nd_al_num.Text = CStr(m_oxygen.st_alarm.ul_2nd_al_num)
                txtR1ul_2nd_al_numRange.Text = CStr(m_oxygen.st_alarm.uc_2nd_al_range)
                txtR1ul_stel_al_num.Text = CStr(m_oxygen.st_alarm.ul_stel_al_num)
                txtR1ul_stel_al_numRange.Text = CStr(m_oxygen.st_alarm.uc_stel_al_range)
                txtR1ul_twa_al_num.Text = CStr(m_oxygen.st_alarm.ul_twa_al_num)
                txtR1ul_twa_al_numRange.Text = CStr(m_oxygen.st_alarm.uc_twa_al_range)
                ' Element 0 of both threshold arrays goes to the ...Min boxes and element 1 to the
                ' ...Max boxes. disp2BufR1 keeps the same pairing.
                txtR1ul_al_threshold_numMin.Text = CStr(m_oxygen.st_alarm.ul_al_threshold_num(0))
                txtR1ul_al_threshold_numMinRange.Text = CStr(m_oxygen.st_alarm.uc_al_threshold_range(0))
                txtR1ul_al_threshold_numMax.Text = CStr(m_oxygen.st_alarm.ul_al_threshold_num(1))
                txtR1ul_al_threshold_numMaxRange.Text = CStr(m_oxygen.st_alarm.uc_al_threshold_range(1))
                txtR1uc_type.Text = CStr(m_oxygen.st_alarm.uc_type)

                txtR1uc_suppress_onoff.Text = CStr(m_oxygen.st_sup.uc_suppress_onoff)
                txtR1ul_off_denst.Text = CStr(m_oxygen.st_sup.ul_off_denst)
                ' For both suppression arrays, element 0 is shown as Min and element 1 as Max. The
                ' order matches disp2BufR1.
                txtR1ul_sup_denstMin.Text = CStr(m_oxygen.st_sup.ul_sup_denst(0))
                txtR1ul_sup_denstMax.Text = CStr(m_oxygen.st_sup.ul_sup_denst(1))
                txtR1ul_sup_air_denstMin.Text = CStr(m_oxygen.st_sup.ul_sup_air_denst(0))
                txtR1ul_sup_air_denstMax.Text = CStr(m_oxygen.st_sup.ul_sup_air_denst(1))
                txtR1ul_sup_minus_denst.Text = CStr(m_oxygen.st_sup.ul_sup_minus_denst)

                ' Single values are formatted by CStr in the current culture. CSng in disp2BufR1
                ' parses them back in that same culture.
                txtR1fl_air_ad.Text = CStr(m_oxygen.st_air.fl_air_ad)
                txtR1fl_air_min.Text = CStr(m_oxygen.st_air.fl_air_min)
                txtR1fl_air_max.Text = CStr(m_oxygen.st_air.fl_air_max)
                txtR1fl_air_temp.Text = CStr(m_oxygen.st_air.fl_air_temp)
                ' disp2BufR1 parses this box two characters per byte, using CByte on each pair.
                ' For a three-byte date field, the text 230415 becomes the bytes 23, 4 and 15.
                txtR1uc_adj_dateAir.Text = mdlMain.binDate(m_oxygen.st_air.st_air_date.uc_adj_date)
                txtR1ul_adj_beforeAir.Text = CStr(m_oxygen.st_air.st_air_date.ul_adj_before)
                txtR1ul_adj_afterAir.Text = CStr(m_oxygen.st_air.st_air_date.ul_adj_after)

                txtR1fl_span_ad.Text = CStr(m_oxygen.st_span.fl_span_ad)
                txtR1fl_span_min.Text = CStr(m_oxygen.st_span.fl_span_min)
                txtR1fl_span_max.Text = CStr(m_oxygen.st_span.fl_span_max)
                txtR1ul_span_denst.Text = CStr(m_oxygen.st_span.ul_span_denst)
                txtR1ul_span_denst_min.Text = CStr(m_oxygen.st_span.ul_span_denst_min)
                txtR1ul_span_denst_max.Text = CStr(m_oxygen.st_span.ul_span_denst_max)
                txtR1ul_span_margine.Text = CStr(m_oxygen.st_span.ul_span_margine)
                txtR1uc_adj_dateSpan.Text = mdlMain.binDate(m_oxygen.st_span.st_span_date.uc_adj_date)
                txtR1ul_adj_beforeSpan.Text = CStr(m_oxygen.st_span.st_span_date.ul_adj_before)
                txtR1ul_adj_afterSpan.Text = CStr(m_oxygen.st_span.st_span_date.ul_adj_after)

                txtR1uc_adj_dateBump.Text = mdlMain.binDate(m_oxygen.st_bump.st_bump_date.uc_adj_date)
                txtR1ul_adj_beforeBump.Text = CStr(m_oxygen.st_bump.st_bump_date.ul_adj_before)
                txtR1ul_adj_afterBump.Text = CStr(m_oxygen.st_bump.st_bump_date.ul_adj_after)

                ' Five temperature values are read, from indexes 0 to 4, so fl_temp_span_data
                ' needs at least five elements. A shorter array throws, and the fill stops there.
                dgvR1TempComp.RowCount = CONTROLESROXYGEN_SPAN_TEMP_TABLE_NUM
                For k = 0 To 4
                    dgvR1TempComp.Item(0, k).Value = k + 1
                    dgvR1TempComp.Item(1, k).Value = m_oxygen.st_temp.fl_temp_span_data(k)
                Next

                dgvR1CalCurve.RowCount = CONTROLESROXYGEN_CURVE_TABLE_NUM
                ' Each row shows a voltage value and a concentration value from the same index l
                ' of the two curve arrays.
                For l = 0 To CONTROLESROXYGEN_CURVE_TABLE_NUM - 1
                    dgvR1CalCurve.Item(0, l).Value = l + 1
                    dgvR1CalCurve.Item(1, l).Value = m_oxygen.st_curve.us_curve_voltage_data(l)
                    dgvR1CalCurve.Item(2, l).Value = m_oxygen.st_curve.us_curve_denst_data(l)
                Next

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the on-screen fields back into m_oxygen in the order written. Each conversion throws
    ''' on blank, non-numeric or out-of-range text, and the Catch then ends the copy there, logs the
    ''' error and shows it. Fields already assigned keep their new values and the rest keep their
    ''' old ones. Right after Buff2DispR1(True), only uc_spec_number is rewritten, to all spaces,
    ''' before the blank gas combination text throws. The result is True only when every field was
    ''' copied.
    ''' </summary>
    Friend Function disp2BufR1() As Boolean

        ' ccnt is the 1-based character position passed to Mid when each date text is cut into
        ' two-character pieces. It is reset to 1 before each of the three date loops.
        Dim ccnt = 1
        Dim i, j, k As Integer


        Try

            ' The text is padded with spaces to the current field length before encoding, so a
            ' short entry still fills the whole field. Text longer than the field is cut to its
            ' length. Characters outside ASCII are stored as '?'.
            m_oxygen.uc_spec_number = System.Text.Encoding.ASCII.GetBytes(Mid(txtR1uc_spec_number.Text, 1, m_oxygen.uc_spec_number.Length).PadRight(m_oxygen.uc_spec_number.Length))
            ' CUInt and the other integer conversions parse the text as a number and round any
            ' fraction to even. For example, 2.5 becomes 2 and 3.5 becomes 4. Negative values or
            ' values past the target type's range throw.
            m_oxygen.st_info.us_gas_comb = CUInt(txtR1us_gas_comb.Text)
            ' CByte accepts only 0 to 255. An entry of 256 throws an OverflowException, which
            ' stops the copy at this field.
            m_oxygen.st_info.uc_unit_type = CByte(txtR1uc_unit_type.Text)
            m_oxygen.st_info.uc_follower_onoff = CByte(txtR1uc_follower_onoff.Text)
            ' This uses the same fixed-length rule as uc_spec_number: cut to the array length,
            ' padded with spaces, and encoded as ASCII. An empty box gives an array of all spaces,
            ' not zeros.
            m_oxygen.st_info.st_name.nc_disp_name = System.Text.Encoding.ASCII.GetBytes(Mid(txtR1nc_disp_name.Text, 1, m_oxygen.st_info.st_name.nc_disp_name.Length).PadRight(m_oxygen.st_info.st_name.nc_disp_name.Length))
            m_oxygen.st_info.st_name.nc_name = System.Text.Encoding.ASCII.GetBytes(Mid(txtR1nc_name.Text, 1, m_oxygen.st_info.st_name.nc_name.Length).PadRight(m_oxygen.st_info.st_name.nc_name.Length))
            m_oxygen.st_info.uc_o2_flag = CByte(txtR1uc_o2_flag.Text)

            ' These ul_ fields are converted with CULng, so only non-negative whole numbers are
            ' accepted.
            m_oxygen.st_range.ul_fs_denst = CULng(txtR1ul_fs_denst.Text)
            m_oxygen.st_range.ul_minus_fs_denst = CULng(txtR1ul_minus_fs_denst.Text)
            m_oxygen.st_range.ul_digit = CULng(txtR1ul_digit.Text)
            m_oxygen.st_range.ul_export_control_denst = CULng(txtR1ul_export_control_denst.Text)
            m_oxygen.st_range.uc_unit = CByte(txtR1uc_unit.Text)
            m_oxygen.st_range.uc_dot = CByte(txtR1uc_dot.Text)

            m_oxygen.st_alarm.ul_1st_al_num = CULng(txtR1ul_1st_al_num.Text)
            m_oxygen.st_alarm.uc_1st_al_range = CByte(txtR1ul_1st_al_numRange.Text)
            m_oxygen.st_alarm.ul_2nd_al_num = CULng(txtR1ul_2nd_al_num.Text)
            m_oxygen.st_alarm.uc_2nd_al_range = CByte(txtR1ul_2nd_al_numRange.Text)
            m_oxygen.st_alarm.ul_stel_al_num = CULng(txtR1ul_stel_al_num.Text)
            m_oxygen.st_alarm.uc_stel_al_range = CByte(txtR1ul_stel_al_numRange.Text)
            m_oxygen.st_alarm.ul_twa_al_num = CULng(txtR1ul_twa_al_num.Text)
            m_oxygen.st_alarm.uc_twa_al_range = CByte(txtR1ul_twa_al_numRange.Text)
            m_oxygen.st_alarm.ul_al_threshold_num(0) = CULng(txtR1ul_al_threshold_numMin.Text)
            m_oxygen.st_alarm.uc_al_threshold_range(0) = CByte(txtR1ul_al_threshold_numMinRange.Text)
            m_oxygen.st_alarm.ul_al_threshold_num(1) = CULng(txtR1ul_al_threshold_numMax.Text)
            m_oxygen.st_alarm.uc_al_threshold_range(1) = CByte(txtR1ul_al_threshold_numMaxRange.Text)
            m_oxygen.st_alarm.uc_type = CByte(txtR1uc_type.Text)

            m_oxygen.st_sup.uc_suppress_onoff = CByte(txtR1uc_suppress_onoff.Text)
            m_oxygen.st_sup.ul_off_denst = CULng(txtR1ul_off_denst.Text)
            m_oxygen.st_sup.ul_sup_denst(0) = CULng(txtR1ul_sup_denstMin.Text)
            m_oxygen.st_sup.ul_sup_denst(1) = CULng(txtR1ul_sup_denstMax.Text)
            m_oxygen.st_sup.ul_sup_air_denst(0) = CULng(txtR1ul_sup_air_denstMin.Text)
            m_oxygen.st_sup.ul_sup_air_denst(1) = CULng(txtR1ul_sup_air_denstMax.Text)
            m_oxygen.st_sup.ul_sup_minus_denst = CULng(txtR1ul_sup_minus_denst.Text)

            ' CSng reads the text in the current culture, matching how Buff2DispR1 formatted the
            ' value.
            m_oxygen.st_air.fl_air_ad = CSng(txtR1fl_air_ad.Text)
            m_oxygen.st_air.fl_air_min = CSng(txtR1fl_air_min.Text)
            m_oxygen.st_air.fl_air_max = CSng(txtR1fl_air_max.Text)
            m_oxygen.st_air.fl_air_temp = CSng(txtR1fl_air_temp.Text)
            ccnt = 1
            ' Byte i comes from characters 2i+1 and 2i+2 of the text. If the text is too short for
            ' the array, Mid returns an empty string for the missing pair, CByte throws, and the
            ' copy stops with the earlier date bytes already overwritten.
            For i = 0 To m_oxygen.st_air.st_air_date.uc_adj_date.Length - 1
                m_oxygen.st_air.st_air_date.uc_adj_date(i) = CByte(Mid(txtR1uc_adj_dateAir.Text, ccnt, 2))
                ccnt += 2
            Next
            m_oxygen.st_air.st_air_date.ul_adj_before = CULng(txtR1ul_adj_beforeAir.Text)
            m_oxygen.st_air.st_air_date.ul_adj_after = CULng(txtR1ul_adj_afterAir.Text)

            m_oxygen.st_span.fl_span_ad = CSng(txtR1fl_span_ad.Text)
            m_oxygen.st_span.fl_span_min = CSng(txtR1fl_span_min.Text)
            m_oxygen.st_span.fl_span_max = CSng(txtR1fl_span_max.Text)
            m_oxygen.st_span.ul_span_denst = CULng(txtR1ul_span_denst.Text)
            m_oxygen.st_span.ul_span_denst_min = CULng(txtR1ul_span_denst_min.Text)
            m_oxygen.st_span.ul_span_denst_max = CULng(txtR1ul_span_denst_max.Text)
            m_oxygen.st_span.ul_span_margine = CULng(txtR1ul_span_margine.Text)
            ccnt = 1
            ' This is the same two-characters-per-byte parse, applied to the span adjustment date.
            For i = 0 To m_oxygen.st_span.st_span_date.uc_adj_date.Length - 1
                m_oxygen.st_span.st_span_date.uc_adj_date(i) = CByte(Mid(txtR1uc_adj_dateSpan.Text, ccnt, 2))
                ccnt += 2
            Next
            m_oxygen.st_span.st_span_date.ul_adj_before = CULng(txtR1ul_adj_beforeSpan.Text)
            m_oxygen.st_span.st_span_date.ul_adj_after = CULng(txtR1ul_adj_afterSpan.Text)

            ccnt = 1
            ' This is the same parse again, for the bump adjustment date. After it, the adjustment
            ' before and after values follow, as in the other two sections.
            For i = 0 To m_oxygen.st_bump.st_bump_date.uc_adj_date.Length - 1
                m_oxygen.st_bump.st_bump_date.uc_adj_date(i) = CByte(Mid(txtR1uc_adj_dateBump.Text, ccnt, 2))
                ccnt += 2
            Next
            m_oxygen.st_bump.st_bump_date.ul_adj_before = CULng(txtR1ul_adj_beforeBump.Text)
            m_oxygen.st_bump.st_bump_date.ul_adj_after = CULng(txtR1ul_adj_afterBump.Text)

            ' Only grid rows 0 to 4 are read, matching the five rows that Buff2DispR1 writes. A
            ' cell still holding the empty string left by a clear throws.
            For j = 0 To 4
                m_oxygen.st_temp.fl_temp_span_data(j) = CSng(dgvR1TempComp.Item(1, j).Value)
            Next

            ' Each row is converted with CUShort, so both columns must hold whole numbers from 0
            ' to 65535. The voltage and concentration for index k are written before row k+1 is
            ' read.
            For k = 0 To CONTROLESROXYGEN_CURVE_TABLE_NUM - 1
                m_oxygen.st_curve.us_curve_voltage_data(k) = CUShort(dgvR1CalCurve.Item(1, k).Value)
                m_oxygen.st_curve.us_curve_denst_data(k) = CUShort(dgvR1CalCurve.Item(2, k).Value)
            Next
            ' This line is reached only when every conversion above has succeeded. On any failure
            ' the function keeps the Boolean default of False.
            disp2BufR1 = True

        Catch ex As Exception
            ' The exception text and stack trace are logged first. Then the user sees the stored
            ' message "Message000", titled "OXY", rather than the exception text.
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "OXY", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

End Class
