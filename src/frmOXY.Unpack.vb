' Copies the contents of the byte buffer LABuf into the nested fields of m_oxygen, reading from
' offset 0 straight through to the end. The fields are read in this order: management info, range,
' alarm, suppress, air, span, bump, temperature, curve, spec number, size and sum. A running
' offset is advanced by each field's width: 1 for a byte, 2 for UInt16, and 4 for UInt32 or
' Single. So the byte layout is fixed entirely by the statement order and by the lengths of the
' arrays already allocated in m_oxygen.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmOXY
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Every array inside m_oxygen must already be allocated before this is called. LABuf must also
	''' be long enough for the whole layout; otherwise a BitConverter read or an index access throws
	''' partway, leaving m_oxygen partly overwritten.
	''' </summary>
	Public Sub LARsetOxy()
		Dim offset As Integer
		Dim i As Integer
		
		' offset is the only cursor. Every read uses it, then moves it past the bytes it consumed,
		' so no field has a hard-coded position.
		offset = 0
		
		' 酸素設定データ構造体（管理情報）
		m_oxygen.st_info.us_gas_comb = BitConverter.ToUInt16(LABuf, offset)
		' us_gas_comb takes bytes 0 and 1. uc_unit_type is then byte 2, uc_follower_onoff is byte
		' 3, and the name arrays begin at byte 4.
		offset = offset + 2
		m_oxygen.st_info.uc_unit_type = LABuf(offset)
		offset = offset + 1
		m_oxygen.st_info.uc_follower_onoff = LABuf(offset)
		offset = offset + 1
		' Loop bounds come from the existing array lengths, not from the buffer. Resizing any of
		' these arrays shifts the offset of every field after it.
		For i = 0 To m_oxygen.st_info.st_name.nc_disp_name.Length - 1
			m_oxygen.st_info.st_name.nc_disp_name(i) = LABuf(offset)
			offset = offset + 1
		Next 
		For i = 0 To m_oxygen.st_info.st_name.nc_name.Length - 1
			m_oxygen.st_info.st_name.nc_name(i) = LABuf(offset)
			offset = offset + 1
		Next 
		For i = 0 To m_oxygen.st_info.st_name.uc_dummy1.Length - 1
			m_oxygen.st_info.st_name.uc_dummy1(i) = LABuf(offset)
			offset = offset + 1
		Next 
		m_oxygen.st_info.uc_o2_flag = LABuf(offset)
		offset = offset + 1
		For i = 0 To m_oxygen.st_info.uc_dummy.Length - 1
			m_oxygen.st_info.uc_dummy(i) = LABuf(offset)
			offset = offset + 1
		Next 
		
		' 濃度レンジデータ構造体
		m_oxygen.st_range.ul_fs_denst = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_range.ul_minus_fs_denst = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_range.ul_digit = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_range.ul_export_control_denst = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_range.uc_unit = LABuf(offset)
		offset = offset + 1
		m_oxygen.st_range.uc_dot = LABuf(offset)
		offset = offset + 1
		' Only two bytes are read here, by fixed index, regardless of uc_dummy2's length. The
		' range block totals 16 + 2 + 2 = 20 bytes.
		m_oxygen.st_range.uc_dummy2(0) = LABuf(offset)
		offset = offset + 1
		m_oxygen.st_range.uc_dummy2(1) = LABuf(offset)
		offset = offset + 1
		
		' アラームデータ構造体
		m_oxygen.st_alarm.ul_1st_al_num = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_alarm.ul_2nd_al_num = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_alarm.ul_stel_al_num = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_alarm.ul_twa_al_num = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_alarm.uc_1st_al_range = LABuf(offset)
		offset = offset + 1
		m_oxygen.st_alarm.uc_2nd_al_range = LABuf(offset)
		offset = offset + 1
		m_oxygen.st_alarm.uc_stel_al_range = LABuf(offset)
		offset = offset + 1
		m_oxygen.st_alarm.uc_twa_al_range = LABuf(offset)
		offset = offset + 1
		' The threshold arrays are filled by explicit indexes 0 and 1, so they must have at least
		' two elements.
		m_oxygen.st_alarm.ul_al_threshold_num(0) = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_alarm.ul_al_threshold_num(1) = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_alarm.uc_al_threshold_range(0) = LABuf(offset)
		offset = offset + 1
		m_oxygen.st_alarm.uc_al_threshold_range(1) = LABuf(offset)
		offset = offset + 1
		m_oxygen.st_alarm.uc_type = LABuf(offset)
		offset = offset + 1
		m_oxygen.st_alarm.uc_dummy = LABuf(offset)
		offset = offset + 1
		
		' サプレスデータ構造体
		m_oxygen.st_sup.uc_suppress_onoff = LABuf(offset)
		offset = offset + 1
		For i = 0 To m_oxygen.st_sup.uc_dummy.Length - 1
			m_oxygen.st_sup.uc_dummy(i) = LABuf(offset)
			offset = offset + 1
		Next 
		m_oxygen.st_sup.ul_off_denst = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		' ul_sup_denst and ul_sup_air_denst are read as two separate runs rather than interleaved.
		' Each element takes 4 bytes.
		For i = 0 To m_oxygen.st_sup.ul_sup_denst.Length - 1
			m_oxygen.st_sup.ul_sup_denst(i) = BitConverter.ToUInt32(LABuf, offset)
			offset = offset + 4
		Next 
		For i = 0 To m_oxygen.st_sup.ul_sup_air_denst.Length - 1
			m_oxygen.st_sup.ul_sup_air_denst(i) = BitConverter.ToUInt32(LABuf, offset)
			offset = offset + 4
		Next 
		m_oxygen.st_sup.ul_sup_minus_denst = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		
		' エアーデータ構造体
		m_oxygen.st_air.fl_air_ad = BitConverter.ToSingle(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_air.fl_air_min = BitConverter.ToSingle(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_air.fl_air_max = BitConverter.ToSingle(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_air.fl_air_temp = BitConverter.ToSingle(LABuf, offset)
		offset = offset + 4
		' Air, span and bump each end with the same date sub-block: uc_adj_date bytes, uc_dummy
		' bytes, then ul_adj_before and ul_adj_after at 4 bytes each.
		For i = 0 To m_oxygen.st_air.st_air_date.uc_adj_date.Length - 1
			m_oxygen.st_air.st_air_date.uc_adj_date(i) = LABuf(offset)
			offset = offset + 1
		Next 
		For i = 0 To m_oxygen.st_air.st_air_date.uc_dummy.Length - 1
			m_oxygen.st_air.st_air_date.uc_dummy(i) = LABuf(offset)
			offset = offset + 1
		Next 
		m_oxygen.st_air.st_air_date.ul_adj_before = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_air.st_air_date.ul_adj_after = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		
		' スパンデータ構造体
		m_oxygen.st_span.fl_span_ad = BitConverter.ToSingle(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_span.fl_span_min = BitConverter.ToSingle(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_span.fl_span_max = BitConverter.ToSingle(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_span.ul_span_denst = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_span.ul_span_denst_min = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_span.ul_span_denst_max = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_span.ul_span_margine = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		For i = 0 To m_oxygen.st_span.st_span_date.uc_adj_date.Length - 1
			m_oxygen.st_span.st_span_date.uc_adj_date(i) = LABuf(offset)
			offset = offset + 1
		Next 
		For i = 0 To m_oxygen.st_span.st_span_date.uc_dummy.Length - 1
			m_oxygen.st_span.st_span_date.uc_dummy(i) = LABuf(offset)
			offset = offset + 1
		Next 
		m_oxygen.st_span.st_span_date.ul_adj_before = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_span.st_span_date.ul_adj_after = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		
		' バンプデータ構造体
		For i = 0 To m_oxygen.st_bump.st_bump_date.uc_adj_date.Length - 1
			m_oxygen.st_bump.st_bump_date.uc_adj_date(i) = LABuf(offset)
			offset = offset + 1
		Next 
		For i = 0 To m_oxygen.st_bump.st_bump_date.uc_dummy.Length - 1
			m_oxygen.st_bump.st_bump_date.uc_dummy(i) = LABuf(offset)
			offset = offset + 1
		Next 
		m_oxygen.st_bump.st_bump_date.ul_adj_before = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		m_oxygen.st_bump.st_bump_date.ul_adj_after = BitConverter.ToUInt32(LABuf, offset)
		offset = offset + 4
		
		' 温度補正データ構造体
		For i = 0 To m_oxygen.st_temp.fl_temp_span_data.Length - 1
			m_oxygen.st_temp.fl_temp_span_data(i) = BitConverter.ToSingle(LABuf, offset)
			offset = offset + 4
		Next 
		' 濃度校正曲線データ
		For i = 0 To m_oxygen.st_curve.us_curve_voltage_data.Length - 1
			' All voltage entries are read first and all density entries afterwards. An array of
			' length n therefore takes 2n bytes before the density array starts.
			m_oxygen.st_curve.us_curve_voltage_data(i) = BitConverter.ToUInt16(LABuf, offset)
			offset = offset + 2
		Next 
		For i = 0 To m_oxygen.st_curve.us_curve_denst_data.Length - 1
			m_oxygen.st_curve.us_curve_denst_data(i) = BitConverter.ToUInt16(LABuf, offset)
			offset = offset + 2
		Next 
		' 仕様番号・ダミー
		For i = 0 To m_oxygen.uc_spec_number.Length - 1
			m_oxygen.uc_spec_number(i) = LABuf(offset)
			offset = offset + 1
		Next 
		For i = 0 To m_oxygen.uc_dummy.Length - 1
			m_oxygen.uc_dummy(i) = LABuf(offset)
			offset = offset + 1
		Next 
		
		' 構造体のサイズ
		m_oxygen.us_size = BitConverter.ToUInt16(LABuf, offset)
		offset = offset + 2
		' チェックサム
		m_oxygen.us_sum = BitConverter.ToUInt16(LABuf, offset)
		offset = offset + 2
	End Sub
End Class
