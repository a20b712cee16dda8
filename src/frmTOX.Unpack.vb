' Decodes the received byte buffer LABuf into the nested fields of m_toxic, one field at a time in
' a fixed order. LARsetTox moves through the buffer with a single running offset that starts at 0
' and grows by each field's width: 1 for a byte, 2 for a 16-bit integer, 4 for a 32-bit integer or
' single. Multi-byte values are read with BitConverter, so they use the host's byte order. Many
' loops take their count from the target array's Length, so how m_toxic's arrays were sized before
' the call decides the byte layout. A buffer too short for that layout makes a read past its end
' throw.
Partial Public Class frmTOX
    Inherits System.Windows.Forms.Form

    '***************************************************************************************************************
    '　機能　　：　通信データをフォームにセットする。
    '          ：　通信データをセットする構想体を作成する。
    '***************************************************************************************************************

    Friend Sub LARsetTox()

        ' i indexes arrays whose length bounds the loop; j serves the fixed two-element loops and
        ' the inner index of the nested tables.
        Dim i, j As Integer  'カウント用
        ' Read cursor into LABuf. Each read is followed by an advance of exactly that field's
        ' width, so the next field starts where the previous one ended.
        Dim nCnt As Integer  ' Counter

        '共通部
        nCnt = 0
        ' Two bytes at offsets 0 and 1 form one 16-bit value in host order; on a little-endian
        ' machine the bytes 0x34, 0x12 give 0x1234. The unit type then sits at offset 2, the
        ' follower flag at 3 and the calibration flag at 4.
        m_toxic.st_info.us_gas_comb = BitConverter.ToUInt16(LABuf, nCnt)  'ガス種番号
        nCnt += 2
        m_toxic.st_info.uc_unit_type = LABuf(nCnt) '単位
        nCnt += 1
        m_toxic.st_info.uc_follower_onoff = LABuf(nCnt)   '精度チェック有無
        nCnt += 1

        m_toxic.st_info.bl_cal_flag = LABuf(nCnt) ' 2005/03/09 Add
        nCnt += 1

        ' Copies byte by byte, as many bytes as uc_dumy1 holds. The array must already exist: a
        ' Nothing array has no Length, and reading it throws before any byte is copied.
        For i = 0 To m_toxic.st_info.uc_dumy1.Length - 1
            m_toxic.st_info.uc_dumy1(i) = LABuf(nCnt)
            nCnt += 1
        Next
        ' The two name blocks below have the same shape (display text, name, padding), each copied
        ' raw with no text decoding, so their lengths set where the later numeric fields begin.
        For i = 0 To m_toxic.st_info.st_name.nc_disp_name.Length - 1  '表示文字
            m_toxic.st_info.st_name.nc_disp_name(i) = LABuf(nCnt)
            nCnt += 1
        Next
        For i = 0 To m_toxic.st_info.st_name.nc_name.Length - 1  'ガス種名称
            m_toxic.st_info.st_name.nc_name(i) = LABuf(nCnt)
            nCnt += 1
        Next
        For i = 0 To m_toxic.st_info.st_name.uc_dummy1.Length - 1  'ダミー
            m_toxic.st_info.st_name.uc_dummy1(i) = LABuf(nCnt)
            nCnt += 1
        Next
        For i = 0 To m_toxic.st_info.st_cp_2nd_name.nc_disp_name.Length - 1 ' OP表示文字(CO2)
            m_toxic.st_info.st_cp_2nd_name.nc_disp_name(i) = LABuf(nCnt)
            nCnt += 1
        Next
        For i = 0 To m_toxic.st_info.st_cp_2nd_name.nc_name.Length - 1  'ガス種名称
            m_toxic.st_info.st_cp_2nd_name.nc_name(i) = LABuf(nCnt)
            nCnt += 1
        Next
        For i = 0 To m_toxic.st_info.st_cp_2nd_name.uc_dummy1.Length - 1  'ダミー
            m_toxic.st_info.st_cp_2nd_name.uc_dummy1(i) = LABuf(nCnt)
            nCnt += 1
        Next

        ' Single flag byte; the padding array that follows is skipped into its own storage so the
        ' range block starts at the expected offset.
        m_toxic.st_info.uc_o2_flag = LABuf(nCnt)  '酸素補正 2005/02/21 Add
        nCnt += 1

        For i = 0 To m_toxic.st_info.uc_dummy.Length - 1 ' ダミー
            m_toxic.st_info.uc_dummy(i) = LABuf(nCnt)
            nCnt += 1
        Next
        ' The first range block takes 20 bytes: three 32-bit values (12), one 16-bit value (2),
        ' then six single bytes for padding, unit, decimal position and padding.
        m_toxic.st_range.ul_fs_denst = BitConverter.ToUInt32(LABuf, nCnt) '濃度
        nCnt += 4
        m_toxic.st_range.ul_minus_fs_denst = BitConverter.ToUInt32(LABuf, nCnt) '(-)濃度
        nCnt += 4
        m_toxic.st_range.ul_digit = BitConverter.ToUInt32(LABuf, nCnt) '桁数
        nCnt += 4
        m_toxic.st_range.us_ex_controls_denst = BitConverter.ToUInt16(LABuf, nCnt) '対外濃度
        nCnt += 2
        m_toxic.st_range.uc_dummy2(0) = LABuf(nCnt) 'ダミー
        nCnt += 1
        m_toxic.st_range.uc_dummy2(1) = LABuf(nCnt) 'ダミー
        nCnt += 1
        m_toxic.st_range.uc_unit = LABuf(nCnt) '単位
        nCnt += 1
        m_toxic.st_range.uc_dot = LABuf(nCnt) '小数点位置
        nCnt += 1
        m_toxic.st_range.uc_dummy3(0) = LABuf(nCnt) 'ダミー
        nCnt += 1
        m_toxic.st_range.uc_dummy3(1) = LABuf(nCnt) 'ダミー
        nCnt += 1

        '２成分目レンジ  'CO2
        m_toxic.st_cp_h2_range.ul_fs_denst = BitConverter.ToUInt32(LABuf, nCnt) '濃度
        ' The second range block uses the same 20-byte layout as the first, in the same field
        ' order.
        nCnt += 4
        m_toxic.st_cp_h2_range.ul_minus_fs_denst = BitConverter.ToUInt32(LABuf, nCnt) '(-)濃度
        nCnt += 4
        m_toxic.st_cp_h2_range.ul_digit = BitConverter.ToUInt32(LABuf, nCnt) '桁数
        nCnt += 4
        m_toxic.st_cp_h2_range.us_ex_controls_denst = BitConverter.ToUInt16(LABuf, nCnt)
        nCnt += 2
        m_toxic.st_cp_h2_range.uc_dummy2(0) = LABuf(nCnt) 'ダミー
        nCnt += 1
        m_toxic.st_cp_h2_range.uc_dummy2(1) = LABuf(nCnt) 'ダミー
        nCnt += 1
        m_toxic.st_cp_h2_range.uc_unit = LABuf(nCnt)      '単位
        nCnt += 1
        m_toxic.st_cp_h2_range.uc_dot = LABuf(nCnt)       '小数点位置
        nCnt += 1
        m_toxic.st_cp_h2_range.uc_dummy3(0) = LABuf(nCnt) 'ダミー
        nCnt += 1
        m_toxic.st_cp_h2_range.uc_dummy3(1) = LABuf(nCnt) 'ダミー
        nCnt += 1

        ' The alarm block takes 32 bytes: four 32-bit set values (16), four range bytes (4), two
        ' 32-bit thresholds (8), two threshold range bytes, the type byte and one padding byte
        ' (4).
        m_toxic.st_alarm.ul_1st_al_num = BitConverter.ToUInt32(LABuf, nCnt) ' 1st警報設定値
        nCnt += 4
        m_toxic.st_alarm.ul_2nd_al_num = BitConverter.ToUInt32(LABuf, nCnt) ' 2nd警報設定値
        nCnt += 4
        m_toxic.st_alarm.ul_stel_al_num = BitConverter.ToUInt32(LABuf, nCnt) ' STEL警報設定値
        nCnt += 4
        m_toxic.st_alarm.ul_twa_al_num = BitConverter.ToUInt32(LABuf, nCnt) ' TWA警報設定値
        nCnt += 4
        m_toxic.st_alarm.uc_1st_al_range = LABuf(nCnt) ' 1st警報設定範囲
        nCnt += 1
        m_toxic.st_alarm.uc_2nd_al_range = LABuf(nCnt) ' 2nd警報設定範囲
        nCnt += 1
        m_toxic.st_alarm.uc_stel_al_range = LABuf(nCnt) ' STEL警報設定範囲
        nCnt += 1
        m_toxic.st_alarm.uc_twa_al_range = LABuf(nCnt) ' TWA警報設定範囲
        nCnt += 1

        ' Index 0 holds the TWA threshold and index 1 the STEL threshold, the reverse of the order
        ' of the set values above, which run STEL then TWA.
        m_toxic.st_alarm.ul_al_threshold_num(0) = BitConverter.ToUInt32(LABuf, nCnt) 'ＴＷＡしきい値
        nCnt += 4
        m_toxic.st_alarm.ul_al_threshold_num(1) = BitConverter.ToUInt32(LABuf, nCnt) 'ＳＴＥＬしきい値
        nCnt += 4
        m_toxic.st_alarm.uc_al_threshold_range(0) = LABuf(nCnt) ' TWA しきい値
        nCnt += 1
        m_toxic.st_alarm.uc_al_threshold_range(1) = LABuf(nCnt) ' ＳＴＥＬ しきい値
        nCnt += 1
        m_toxic.st_alarm.uc_type = LABuf(nCnt) '警報種類
        nCnt += 1
        m_toxic.st_alarm.uc_dummy = LABuf(nCnt) 'ダミー  ※ＶＥ的にＯＦＦディレイが使われていた（廃止になった）【039対応】
        nCnt += 1

        'サプレス
        m_toxic.st_sup.uc_suppress_onoff = LABuf(nCnt) ' サプレッサOnOff  '2002/07追加
        ' One on/off byte, then padding whose length comes from uc_dummy, which shifts where the
        ' 32-bit suppression values begin.
        nCnt += 1
        For i = 0 To m_toxic.st_sup.uc_dummy.Length - 1
            m_toxic.st_sup.uc_dummy(i) = LABuf(nCnt)
            nCnt += 1
        Next
        m_toxic.st_sup.ul_off_denst = BitConverter.ToUInt32(LABuf, nCnt)
        nCnt += 4
        ' One 4-byte value per element of ul_sup_denst; with three elements this loop would
        ' advance the cursor by 12.
        For i = 0 To m_toxic.st_sup.ul_sup_denst.Length - 1
            m_toxic.st_sup.ul_sup_denst(i) = BitConverter.ToUInt32(LABuf, nCnt)
            nCnt += 4
        Next
        m_toxic.st_sup.ul_sup_minus_denst = BitConverter.ToUInt32(LABuf, nCnt)
        nCnt += 4

        'AIR
        m_toxic.st_air.fl_air_ad = BitConverter.ToSingle(LABuf, nCnt) 'a/d値
        ' Each AIR block starts with three singles (12 bytes), then the adjustment date bytes and
        ' padding, then two 32-bit before and after values (8 bytes).
        nCnt += 4
        m_toxic.st_air.fl_air_min = BitConverter.ToSingle(LABuf, nCnt) '下限値
        nCnt += 4
        m_toxic.st_air.fl_air_max = BitConverter.ToSingle(LABuf, nCnt) '上限値
        nCnt += 4
        ' The date is copied as raw bytes and not converted to a date type, so its meaning depends
        ' on how the sender packed it.
        For i = 0 To m_toxic.st_air.st_air_date.uc_adj_date.Length - 1
            m_toxic.st_air.st_air_date.uc_adj_date(i) = LABuf(nCnt)
            nCnt += 1
        Next
        For i = 0 To m_toxic.st_air.st_air_date.uc_dummy.Length - 1
            m_toxic.st_air.st_air_date.uc_dummy(i) = LABuf(nCnt)
            nCnt += 1
        Next
        m_toxic.st_air.st_air_date.ul_adj_before = BitConverter.ToUInt32(LABuf, nCnt)   'AIR調整前値
        nCnt += 4
        m_toxic.st_air.st_air_date.ul_adj_after = BitConverter.ToUInt32(LABuf, nCnt) ' AIR調整後値
        nCnt += 4

        '２成分目AIR  'CO2
        m_toxic.st_cp_h2_air.fl_air_ad = BitConverter.ToSingle(LABuf, nCnt) 'a/d値
        ' The second AIR block repeats the first block's layout, reading into st_cp_h2_air.
        nCnt += 4
        m_toxic.st_cp_h2_air.fl_air_min = BitConverter.ToSingle(LABuf, nCnt) '下限値
        nCnt += 4
        m_toxic.st_cp_h2_air.fl_air_max = BitConverter.ToSingle(LABuf, nCnt) '上限値
        nCnt += 4
        For i = 0 To m_toxic.st_cp_h2_air.st_air_date.uc_adj_date.Length - 1
            m_toxic.st_cp_h2_air.st_air_date.uc_adj_date(i) = LABuf(nCnt)
            nCnt += 1
        Next
        For i = 0 To m_toxic.st_cp_h2_air.st_air_date.uc_dummy.Length - 1
            m_toxic.st_cp_h2_air.st_air_date.uc_dummy(i) = LABuf(nCnt)
            nCnt += 1
        Next
        m_toxic.st_cp_h2_air.st_air_date.ul_adj_before = BitConverter.ToUInt32(LABuf, nCnt)   'AIR調整前値
        nCnt += 4
        m_toxic.st_cp_h2_air.st_air_date.ul_adj_after = BitConverter.ToUInt32(LABuf, nCnt) ' AIR調整後値
        nCnt += 4

        'SPAN
        For j = 0 To 1
            ' The span block stores each of its three float pairs as two consecutive singles: the
            ' a/d values first, then the lower limits, then the upper limits, 24 bytes in all.
            m_toxic.st_span.fl_span_ad(j) = BitConverter.ToSingle(LABuf, nCnt) 'a/d値
            nCnt += 4
        Next
        For j = 0 To 1
            m_toxic.st_span.fl_span_min(j) = BitConverter.ToSingle(LABuf, nCnt) ' 下限値
            nCnt += 4
        Next
        For j = 0 To 1
            m_toxic.st_span.fl_span_max(j) = BitConverter.ToSingle(LABuf, nCnt) ' 上限値
            nCnt += 4
        Next

        ' Four 32-bit concentration values (16 bytes) follow, then the reverse flag byte and the
        ' padding that comes before the date.
        m_toxic.st_span.ul_span_denst = BitConverter.ToUInt32(LABuf, nCnt)    'SPAN濃度
        nCnt += 4
        m_toxic.st_span.ul_span_denst_min = BitConverter.ToUInt32(LABuf, nCnt)    'SPAN濃度(下限)
        nCnt += 4
        m_toxic.st_span.ul_span_denst_max = BitConverter.ToUInt32(LABuf, nCnt)    'SPAN濃度(上限)
        nCnt += 4
        m_toxic.st_span.ul_span_margine = BitConverter.ToUInt32(LABuf, nCnt)    'SPAN許容誤差
        nCnt += 4
        m_toxic.st_span.uc_span_rev = LABuf(nCnt)                       'SPANリバース(OFF/ON)
        nCnt += 1
        For i = 0 To m_toxic.st_span.uc_dummy.Length - 1
            m_toxic.st_span.uc_dummy(i) = LABuf(nCnt)
            nCnt += 1
        Next
        For i = 0 To m_toxic.st_span.st_span_date.uc_adj_date.Length - 1
            m_toxic.st_span.st_span_date.uc_adj_date(i) = LABuf(nCnt)
            nCnt += 1
        Next
        For i = 0 To m_toxic.st_span.st_span_date.uc_dummy.Length - 1
            m_toxic.st_span.st_span_date.uc_dummy(i) = LABuf(nCnt)
            nCnt += 1
        Next

        ' The before and after adjustment values close the block as two 32-bit fields.
        m_toxic.st_span.st_span_date.ul_adj_before = BitConverter.ToUInt32(LABuf, nCnt)   'SPAN調整前値
        nCnt += 4
        m_toxic.st_span.st_span_date.ul_adj_after = BitConverter.ToUInt32(LABuf, nCnt) ' SPAN調整後値
        nCnt += 4

        '２成分目SPAN　【CO2】
        For j = 0 To 1
            ' The second span block reads the same sequence into st_cp_h2_span.
            m_toxic.st_cp_h2_span.fl_span_ad(j) = BitConverter.ToSingle(LABuf, nCnt) 'a/d値
            nCnt += 4
        Next
        For j = 0 To 1
            m_toxic.st_cp_h2_span.fl_span_min(j) = BitConverter.ToSingle(LABuf, nCnt) ' 下限値
            nCnt += 4
        Next
        For j = 0 To 1
            m_toxic.st_cp_h2_span.fl_span_max(j) = BitConverter.ToSingle(LABuf, nCnt) ' 上限値
            nCnt += 4
        Next

        m_toxic.st_cp_h2_span.ul_span_denst = BitConverter.ToUInt32(LABuf, nCnt)    'SPAN濃度
        nCnt += 4
        m_toxic.st_cp_h2_span.ul_span_denst_min = BitConverter.ToUInt32(LABuf, nCnt)    'SPAN濃度(下限)
        nCnt += 4
        m_toxic.st_cp_h2_span.ul_span_denst_max = BitConverter.ToUInt32(LABuf, nCnt)    'SPAN濃度(上限)
        nCnt += 4
        m_toxic.st_cp_h2_span.ul_span_margine = BitConverter.ToUInt32(LABuf, nCnt)    'SPAN許容誤差
        nCnt += 4
        m_toxic.st_cp_h2_span.uc_span_rev = LABuf(nCnt)                       'SPANリバース(OFF/ON)
        nCnt += 1
        ' The counts in this loop and the two below come from st_span's arrays, while the bytes
        ' are written into st_cp_h2_span's arrays. The cursor therefore moves by st_span's
        ' lengths.
        For i = 0 To m_toxic.st_span.uc_dummy.Length - 1
            m_toxic.st_cp_h2_span.uc_dummy(i) = LABuf(nCnt)
            nCnt += 1
        Next
        For i = 0 To m_toxic.st_span.st_span_date.uc_adj_date.Length - 1
            m_toxic.st_cp_h2_span.st_span_date.uc_adj_date(i) = LABuf(nCnt)
            nCnt += 1
        Next
        For i = 0 To m_toxic.st_span.st_span_date.uc_dummy.Length - 1
            m_toxic.st_cp_h2_span.st_span_date.uc_dummy(i) = LABuf(nCnt)
            nCnt += 1
        Next

        m_toxic.st_cp_h2_span.st_span_date.ul_adj_before = BitConverter.ToUInt32(LABuf, nCnt)   'SPAN調整前値
        nCnt += 4
        m_toxic.st_cp_h2_span.st_span_date.ul_adj_after = BitConverter.ToUInt32(LABuf, nCnt) ' SPAN調整後値
        nCnt += 4

        'BUMP
        For i = 0 To m_toxic.st_bump.st_bump_date.uc_adj_date.Length - 1
            ' The bump block holds only date bytes, padding and a before/after pair, with no a/d
            ' or limit values.
            m_toxic.st_bump.st_bump_date.uc_adj_date(i) = LABuf(nCnt)
            nCnt += 1
        Next
        For i = 0 To m_toxic.st_bump.st_bump_date.uc_dummy.Length - 1
            m_toxic.st_bump.st_bump_date.uc_dummy(i) = LABuf(nCnt)
            nCnt += 1
        Next
        m_toxic.st_bump.st_bump_date.ul_adj_before = BitConverter.ToUInt32(LABuf, nCnt) 'BUMP調整前
        nCnt += 4
        m_toxic.st_bump.st_bump_date.ul_adj_after = BitConverter.ToUInt32(LABuf, nCnt) 'BUMP調整後
        nCnt += 4

        'TEMPERATURE
        For i = 0 To m_toxic.st_temp.fl_temp_zero_data.Length - 1
            ' Both temperature arrays are read as singles, 4 bytes per element, with counts taken
            ' from their own lengths.
            m_toxic.st_temp.fl_temp_zero_data(i) = BitConverter.ToSingle(LABuf, nCnt) 'TEMP ZERO DATA
            nCnt += 4
        Next
        For i = 0 To m_toxic.st_temp.fl_temp_span_data.Length - 1 'TEMP SPAN DATA
            m_toxic.st_temp.fl_temp_span_data(i) = BitConverter.ToSingle(LABuf, nCnt)
            nCnt += 4
        Next

        '２成分目TEMPERATURE　【CO2】
        'WE1 ZERO
        For i = 0 To 1
            ' Fixed 2 by 15 jagged table of signed 16-bit values, 60 bytes. Each inner array must
            ' already hold at least 15 elements, because the bounds are literals and not lengths.
            For j = 0 To 14
                m_toxic.st_cp_temp.ss_temp_we1_zero_data(i)(j) = BitConverter.ToInt16(LABuf, nCnt) ' TEMP ZERO DATA
                nCnt += 2
            Next
        Next

        'WE2 ZERO
        For i = 0 To 1
            ' Same 60-byte shape as the WE1 table, read directly after it.
            For j = 0 To 14
                m_toxic.st_cp_temp.ss_temp_we2_zero_data(i)(j) = BitConverter.ToInt16(LABuf, nCnt) ' TEMP ZERO DATA
                nCnt += 2
            Next
        Next

        'SPAN データ
        For i = 0 To 3
            ' Fixed 4 by 5 table of singles, 20 values at 4 bytes each, so this block takes 80
            ' bytes.
            For j = 0 To 4
                m_toxic.st_cp_temp.fl_temp_cp_span_data(i)(j) = BitConverter.ToSingle(LABuf, nCnt) ' TEMP SPAN DATA
                nCnt += 4
            Next
        Next

        'CURVE
        For i = 0 To m_toxic.st_curve.ss_curve_voltage_data.Length - 1  'カーブ電圧値データ
            ' Voltage points come first, then concentration points, each as signed 16-bit values;
            ' the two arrays are read one after the other, not interleaved.
            m_toxic.st_curve.ss_curve_voltage_data(i) = BitConverter.ToInt16(LABuf, nCnt)
            nCnt += 2
        Next
        For i = 0 To m_toxic.st_curve.ss_curve_denst_data.Length - 1
            m_toxic.st_curve.ss_curve_denst_data(i) = BitConverter.ToInt16(LABuf, nCnt)
            nCnt += 2
        Next

        '２成分目ＣURVE
        For i = 0 To 1               ' [2]

            ' st_cp_curve(0) and st_cp_curve(1) are read in turn, each with its voltage array
            ' first and then its concentration array, and with counts taken from that element's
            ' own arrays.
            For j = 0 To m_toxic.st_cp_curve(i).ss_curve_voltage_data.Length - 1
                m_toxic.st_cp_curve(i).ss_curve_voltage_data(j) = BitConverter.ToInt16(LABuf, nCnt)
                nCnt += 2
            Next
            For j = 0 To m_toxic.st_cp_curve(i).ss_curve_denst_data.Length - 1
                m_toxic.st_cp_curve(i).ss_curve_denst_data(j) = BitConverter.ToInt16(LABuf, nCnt)
                nCnt += 2
            Next
        Next

        'SPEC NUMBER AND SIZE,sum
        For i = 0 To m_toxic.uc_spec_number.Length - 1  'スペック番号
            ' Raw spec-number bytes, then padding, lead into the two trailing 16-bit fields.
            m_toxic.uc_spec_number(i) = LABuf(nCnt)
            nCnt += 1
        Next
        For i = 0 To m_toxic.uc_dummy2.Length - 1
            m_toxic.uc_dummy2(i) = LABuf(nCnt)
            nCnt += 1
        Next
        ' The size is stored as read; this method does not compare it against the number of bytes
        ' it consumed.
        m_toxic.us_size = BitConverter.ToUInt16(LABuf, nCnt) ' SIZE
        nCnt += 2
        ' Last field read. The cursor now equals the total bytes consumed, but it is local and is
        ' discarded when the method returns.
        m_toxic.us_sum = BitConverter.ToUInt16(LABuf, nCnt) ' SUM
        nCnt += 2

    End Sub

End Class
