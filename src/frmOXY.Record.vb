Option Strict Off
Option Explicit On
Partial Public Class frmOXY
    Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Name block. Each array's length is its width in the buffer.
	''' </summary>
	Friend Structure ST_CONTROLESROXYGEN_GASNAME_DATA
		''' <summary>
		''' Every array field here, as in the structures below, is Nothing until initRedimOX sizes
		''' it. LAWsetOxy reads each array's Length, so an array that was never sized throws there
		''' and the record is abandoned.
		''' </summary>
		Dim nc_disp_name() As Byte
		''' <summary>
		''' With initRedimOX's sizes this field is ten bytes, sitting at buffer offsets 7 to 16,
		''' after the three display-name bytes at offsets 4 to 6.
		''' </summary>
		Dim nc_name() As Byte
		Dim uc_dummy1() As Byte
	End Structure
	
	''' <summary>
	''' Gas information written first in the buffer: 2-byte combination, unit type, follower flag,
	''' name block, O2 flag, then padding.
	''' </summary>
	Friend Structure ST_CONTROLESROXYGEN_INFO_DATA
		''' <summary>
		''' This is the only UShort in the info block, so it takes two bytes at offsets 0 and 1 and
		''' shifts every later field by two.
		''' </summary>
		Dim us_gas_comb As UShort
		Dim uc_unit_type As Byte
		Dim uc_follower_onoff As Byte
		Dim st_name As ST_CONTROLESROXYGEN_GASNAME_DATA
		''' <summary>
		''' With the sizes from initRedimOX this flag lands at offset 20: 2 for the combination, 1
		''' for unit, 1 for follower, 3 + 10 + 3 for the name block.
		''' </summary>
		Dim uc_o2_flag As Byte
		Dim uc_dummy() As Byte
	End Structure
	
	'レンジ設定構造体
	Friend Structure ST_CONTROLESROXYGEN_RANGE_DATA
		''' <summary>
		''' The four UInteger fields take four bytes each, written in declaration order. With
		''' initRedimOX's sizes the range block starts at offset 24 and spans 20 bytes.
		''' </summary>
		Dim ul_fs_denst As UInteger
		Dim ul_minus_fs_denst As UInteger
		Dim ul_digit As UInteger
		Dim ul_export_control_denst As UInteger
		Dim uc_unit As Byte
		Dim uc_dot As Byte
		''' <summary>
		''' LAWsetOxy writes elements 0 and 1 by index rather than by loop, so exactly two bytes go
		''' out whatever the array length, and an array shorter than two throws.
		''' </summary>
		Dim uc_dummy2() As Byte
	End Structure
	
	'アラーム設定構造体
	Friend Structure ST_CONTROLESROXYGEN_ALARM_DATA
		Dim ul_1st_al_num As UInteger
		Dim ul_2nd_al_num As UInteger
		Dim ul_stel_al_num As UInteger
		Dim ul_twa_al_num As UInteger
		Dim uc_1st_al_range As Byte
		Dim uc_2nd_al_range As Byte
		Dim uc_stel_al_range As Byte
		Dim uc_twa_al_range As Byte
		''' <summary>
		''' Like uc_dummy2, both threshold arrays are read at indexes 0 and 1 only. The two
		''' UIntegers take 8 bytes, followed by the two range bytes.
		''' </summary>
		Dim ul_al_threshold_num() As UInteger
		Dim uc_al_threshold_range() As Byte
		Dim uc_type As Byte
		''' <summary>
		''' A scalar, unlike the other padding fields, so it always adds exactly one byte and closes
		''' the alarm block at 32 bytes.
		''' </summary>
		Dim uc_dummy As Byte
	End Structure
	
	'サプレス設定構造体
	Friend Structure ST_CONTROLESROXYGEN_SUPPRESS_DATA
		Dim uc_suppress_onoff As Byte
		''' <summary>
		''' Sized to three bytes, so together with the on/off byte the suppress block's first
		''' UInteger is four bytes in.
		''' </summary>
		Dim uc_dummy() As Byte
		Dim ul_off_denst As UInteger
		''' <summary>
		''' Each element becomes four bytes. Two elements each here and in ul_sup_air_denst add 16
		''' bytes between the off and minus densities.
		''' </summary>
		Dim ul_sup_denst() As UInteger
		Dim ul_sup_air_denst() As UInteger
		Dim ul_sup_minus_denst As UInteger
	End Structure
	
	'AIR設定構造体
	Friend Structure ST_CONTROLESROXYGEN_ADJDATE
		''' <summary>
		''' Six date bytes plus two padding bytes, then the before and after UIntegers, make each
		''' adjustment-date block 16 bytes. The air, span and bump blocks all reuse this layout.
		''' </summary>
		Dim uc_adj_date() As Byte
		Dim uc_dummy() As Byte
		Dim ul_adj_before As UInteger
		Dim ul_adj_after As UInteger
	End Structure
	
	''' <summary>
	''' Four Singles of four bytes each come before the date block, so the air block is 32 bytes.
	''' </summary>
	Friend Structure ST_CONTROLESROXYGEN_AIR_DATA
		Dim fl_air_ad As Single
		Dim fl_air_min As Single
		Dim fl_air_max As Single
		Dim fl_air_temp As Single
		Dim st_air_date As ST_CONTROLESROXYGEN_ADJDATE
	End Structure
	
	'スパン設定構造体
	Friend Structure ST_CONTROLESROXYGEN_SPAN_DATA
		Dim fl_span_ad As Single
		Dim fl_span_min As Single
		Dim fl_span_max As Single
		Dim ul_span_denst As UInteger
		Dim ul_span_denst_min As UInteger
		Dim ul_span_denst_max As UInteger
		Dim ul_span_margine As UInteger
		Dim st_span_date As ST_CONTROLESROXYGEN_ADJDATE
	End Structure
	
	'バンプ設定構造体
	Friend Structure ST_CONTROLESROXYGEN_BUMP_DATA
		''' <summary>
		''' The bump block carries only a date block, with no readings of its own, so it adds 16
		''' bytes.
		''' </summary>
		Dim st_bump_date As ST_CONTROLESROXYGEN_ADJDATE
	End Structure
	
	'温度設定構造体
	Friend Structure ST_CONTROLESROXYGEN_TEMP_DATA
		''' <summary>
		''' Five Singles from initRedimOX give 20 bytes.
		''' </summary>
		Dim fl_temp_span_data() As Single
	End Structure
	
	'曲選設定構造体
	Friend Structure ST_CONTROLESROXYGEN_CURVE_DATA
		''' <summary>
		''' LAWsetOxy writes the whole voltage table before any density entry, so the two tables are
		''' stored one after the other, not interleaved.
		''' </summary>
		Dim us_curve_voltage_data() As UShort
		Dim us_curve_denst_data() As UShort
	End Structure
	
	'濃度データ構造体
	Friend Structure ST_CONTROLESROXYGEN_DENST_DATA
		Dim st_info As ST_CONTROLESROXYGEN_INFO_DATA
		Dim st_range As ST_CONTROLESROXYGEN_RANGE_DATA
		Dim st_alarm As ST_CONTROLESROXYGEN_ALARM_DATA
		Dim st_sup As ST_CONTROLESROXYGEN_SUPPRESS_DATA
		Dim st_air As ST_CONTROLESROXYGEN_AIR_DATA
		Dim st_span As ST_CONTROLESROXYGEN_SPAN_DATA
		Dim st_bump As ST_CONTROLESROXYGEN_BUMP_DATA
		Dim st_temp As ST_CONTROLESROXYGEN_TEMP_DATA
		Dim st_curve As ST_CONTROLESROXYGEN_CURVE_DATA
		Dim uc_spec_number() As Byte
		Dim uc_dummy() As Byte
		''' <summary>
		''' Filled in by LAWsetOxy, not by the caller. Any value set beforehand is overwritten.
		''' </summary>
		Dim us_size As UShort
		''' <summary>
		''' Also computed and written back by LAWsetOxy, after the size field.
		''' </summary>
		Dim us_sum As UShort
	End Structure
	
	'更新処理
    Public Sub LAWsetOxy()

        ' Reused for every multi-byte field. It holds whatever BitConverter.GetBytes returned
        ' last, and its length sets how far the pointer moves.
        Dim src_Renamed() As Byte
        Dim i As Integer
        ' Long holds the running byte total without overflow. Even 2048 bytes of 255 add up to
        ' under 600000.
        Dim sum As Long

        ' Any exception, including an array never sized or a write past the buffer end, jumps to
        ' the Catch, leaving the buffer filled only up to the failing field.
        Try
            ' A fresh zeroed 2048-byte buffer on every call, so nothing from an earlier frame
            ' survives. Writing past index 2047 throws and ends up in the Catch.
            ReDim LABuf(2047)
            ' LABuf_p is both the write cursor and, at the end, the record length. Each write
            ' stores at LABuf_p and then advances it by the bytes written.
            LABuf_p = 0

            'ガス組合せ設定
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_info.us_gas_comb)
            ' BitConverter uses the machine byte order, little-endian on Windows. The pointer
            ' moves by the exact byte count, so fields follow each other with no padding.
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            ' Two bytes, so the single-byte unit type goes to offset 2.
            LABuf_p = LABuf_p + src_Renamed.Length

            '単位設定
            LABuf(LABuf_p) = m_oxygen.st_info.uc_unit_type
            LABuf_p = LABuf_p + 1

            'フォロア設定
            LABuf(LABuf_p) = m_oxygen.st_info.uc_follower_onoff
            LABuf_p = LABuf_p + 1

            '表示名設定
            For i = 0 To m_oxygen.st_info.st_name.nc_disp_name.Length - 1
                ' Copied byte by byte as they are. The field's width is the array length, three
                ' bytes with initRedimOX, whatever the text in it.
                LABuf(LABuf_p) = m_oxygen.st_info.st_name.nc_disp_name(i)
                LABuf_p = LABuf_p + 1
            Next i

            '内部設定
            For i = 0 To m_oxygen.st_info.st_name.nc_name.Length - 1
                ' Ten bytes with initRedimOX's sizing, matching the uc_spec_number length later in
                ' the record.
                LABuf(LABuf_p) = m_oxygen.st_info.st_name.nc_name(i)
                LABuf_p = LABuf_p + 1
            Next i

            For i = 0 To m_oxygen.st_info.st_name.uc_dummy1.Length - 1
                ' Three padding bytes close the name block, which ends at offset 20.
                LABuf(LABuf_p) = m_oxygen.st_info.st_name.uc_dummy1(i)
                LABuf_p = LABuf_p + 1
            Next i

            'O2フラグ
            LABuf(LABuf_p) = m_oxygen.st_info.uc_o2_flag
            ' Writes at offset 20 and advances to 21, where the three info padding bytes begin.
            LABuf_p = LABuf_p + 1

            ' Padding bytes are copied as they are, so their length still shifts every later
            ' offset.
            For i = 0 To m_oxygen.st_info.uc_dummy.Length - 1
                LABuf(LABuf_p) = m_oxygen.st_info.uc_dummy(i)
                LABuf_p = LABuf_p + 1
            Next i

            'ＦＳ濃度
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_range.ul_fs_denst)
            ' Starts the range block at offset 24, once the info block's 24 bytes are written.
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'マイナスＦS濃度
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_range.ul_minus_fs_denst)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            '小数点位置
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_range.ul_digit)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            ' Four bytes, like the other range UIntegers, despite holding a decimal-point
            ' position.
            LABuf_p = LABuf_p + src_Renamed.Length

            '輸出管理濃度
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_range.ul_export_control_denst)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            '単位
            LABuf(LABuf_p) = m_oxygen.st_range.uc_unit
            ' Single bytes move the pointer by one each.
            LABuf_p = LABuf_p + 1

            '小数点
            LABuf(LABuf_p) = m_oxygen.st_range.uc_dot
            LABuf_p = LABuf_p + 1

            'ダミー
            LABuf(LABuf_p) = m_oxygen.st_range.uc_dummy2(0)
            ' Fixed indexes mean exactly two padding bytes here, whatever uc_dummy2's length.
            LABuf_p = LABuf_p + 1

            'ダミー
            LABuf(LABuf_p) = m_oxygen.st_range.uc_dummy2(1)
            LABuf_p = LABuf_p + 1

            '１AL番号
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_alarm.ul_1st_al_num)
            ' Starts the alarm block at offset 44, after the range block's 20 bytes.
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            '２AL番号
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_alarm.ul_2nd_al_num)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'STELAL番号
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_alarm.ul_stel_al_num)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'twaAL番号設定
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_alarm.ul_twa_al_num)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            '１アラームオンオフ
            LABuf(LABuf_p) = m_oxygen.st_alarm.uc_1st_al_range
            ' The four range bytes are written together after all four numbers, not paired with
            ' each number.
            LABuf_p = LABuf_p + 1

            '２アラームオンオフ
            LABuf(LABuf_p) = m_oxygen.st_alarm.uc_2nd_al_range
            LABuf_p = LABuf_p + 1

            'STELアラームオンオフ
            LABuf(LABuf_p) = m_oxygen.st_alarm.uc_stel_al_range
            LABuf_p = LABuf_p + 1

            'TWAアラームオンオフ
            LABuf(LABuf_p) = m_oxygen.st_alarm.uc_twa_al_range
            LABuf_p = LABuf_p + 1

            'アラーム１しきい値
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_alarm.ul_al_threshold_num(0))
            ' Index 0 and 1 are written separately. Elements past index 1 are never written.
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'アラーム2しきい値
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_alarm.ul_al_threshold_num(1))
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            '１アラームしきい値オンオフ
            LABuf(LABuf_p) = m_oxygen.st_alarm.uc_al_threshold_range(0)
            LABuf_p = LABuf_p + 1

            '２アラームしきい値オンオフ
            LABuf(LABuf_p) = m_oxygen.st_alarm.uc_al_threshold_range(1)
            LABuf_p = LABuf_p + 1

            'アラームタイプ
            LABuf(LABuf_p) = m_oxygen.st_alarm.uc_type
            LABuf_p = LABuf_p + 1

            'ダミー
            LABuf(LABuf_p) = m_oxygen.st_alarm.uc_dummy
            ' One byte, closing the alarm block at offset 76.
            LABuf_p = LABuf_p + 1

            'サップレスオンオフ
            LABuf(LABuf_p) = m_oxygen.st_sup.uc_suppress_onoff
            ' Starts the suppress block at offset 76.
            LABuf_p = LABuf_p + 1

            For i = 0 To m_oxygen.st_sup.uc_dummy.Length - 1
                LABuf(LABuf_p) = m_oxygen.st_sup.uc_dummy(i)
                LABuf_p = LABuf_p + 1
            Next i

            'サップレスオフ濃度
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_sup.ul_off_denst)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'サップレス濃度
            For i = 0 To m_oxygen.st_sup.ul_sup_denst.Length - 1
                ' Each element takes four bytes, so the two sized entries add 8 bytes.
                src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_sup.ul_sup_denst(i))
                Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
                LABuf_p = LABuf_p + src_Renamed.Length
            Next i

            'サップレスエアー時濃度
            For i = 0 To m_oxygen.st_sup.ul_sup_air_denst.Length - 1
                src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_sup.ul_sup_air_denst(i))
                Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
                LABuf_p = LABuf_p + src_Renamed.Length
            Next i

            'サップレスマイナス濃度
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_sup.ul_sup_minus_denst)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'エアーAD値
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_air.fl_air_ad)
            ' Starts the air block at offset 104. GetBytes on a Single gives its four IEEE 754
            ' bytes.
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'エアーMIN値
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_air.fl_air_min)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'エアーMAX値
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_air.fl_air_max)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'エアー時温度
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_air.fl_air_temp)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            '調整日
            For i = 0 To m_oxygen.st_air.st_air_date.uc_adj_date.Length - 1
                ' The adjustment-date block goes out as six date bytes, two padding bytes, then
                ' the before and after values. The same 16-byte sequence repeats for span and
                ' bump.
                LABuf(LABuf_p) = m_oxygen.st_air.st_air_date.uc_adj_date(i)
                LABuf_p = LABuf_p + 1
            Next i

            For i = 0 To m_oxygen.st_air.st_air_date.uc_dummy.Length - 1
                LABuf(LABuf_p) = m_oxygen.st_air.st_air_date.uc_dummy(i)
                LABuf_p = LABuf_p + 1
            Next i

            '調整前値
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_air.st_air_date.ul_adj_before)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            '調整後値
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_air.st_air_date.ul_adj_after)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'スパンAD値
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_span.fl_span_ad)
            ' Starts the span block at offset 136, after the air block's 32 bytes.
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'スパンMIN値
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_span.fl_span_min)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'スパンMAX値
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_span.fl_span_max)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'スパン濃度
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_span.ul_span_denst)
            ' The span densities are UIntegers while the readings above are Singles. Both are four
            ' bytes, so the offsets advance the same way.
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'スパン濃度最小
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_span.ul_span_denst_min)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'スパン濃度最大
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_span.ul_span_denst_max)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'スパン濃度マージン
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_span.ul_span_margine)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            '調整日
            For i = 0 To m_oxygen.st_span.st_span_date.uc_adj_date.Length - 1
                LABuf(LABuf_p) = m_oxygen.st_span.st_span_date.uc_adj_date(i)
                LABuf_p = LABuf_p + 1
            Next i

            For i = 0 To m_oxygen.st_span.st_span_date.uc_dummy.Length - 1
                LABuf(LABuf_p) = m_oxygen.st_span.st_span_date.uc_dummy(i)
                LABuf_p = LABuf_p + 1
            Next i

            '調整前値
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_span.st_span_date.ul_adj_before)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            '調整後値
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_span.st_span_date.ul_adj_after)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            '調整日
            For i = 0 To m_oxygen.st_bump.st_bump_date.uc_adj_date.Length - 1
                ' The bump block starts at offset 180 and consists only of a date block.
                LABuf(LABuf_p) = m_oxygen.st_bump.st_bump_date.uc_adj_date(i)
                LABuf_p = LABuf_p + 1
            Next i

            For i = 0 To m_oxygen.st_bump.st_bump_date.uc_dummy.Length - 1
                LABuf(LABuf_p) = m_oxygen.st_bump.st_bump_date.uc_dummy(i)
                LABuf_p = LABuf_p + 1
            Next i

            '調整前値
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_bump.st_bump_date.ul_adj_before)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            '調整後値
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_bump.st_bump_date.ul_adj_after)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            '温度補償用スパン時温度
            For i = 0 To m_oxygen.st_temp.fl_temp_span_data.Length - 1
                ' Starts at offset 196. Five Singles add 20 bytes, ending at 216.
                src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_temp.fl_temp_span_data(i))
                Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
                LABuf_p = LABuf_p + src_Renamed.Length
            Next i

            'カーブ電圧データ
            For i = 0 To m_oxygen.st_curve.us_curve_voltage_data.Length - 1
                ' The voltage table starts at offset 216. With N entries, each UShort taking two
                ' bytes, it ends at 216 + 2N.
                src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_curve.us_curve_voltage_data(i))
                Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
                LABuf_p = LABuf_p + src_Renamed.Length
            Next i

            'カーブ濃度データ
            For i = 0 To m_oxygen.st_curve.us_curve_denst_data.Length - 1
                ' Starts at 216 + 2N, so the density table occupies 2N bytes after the voltage
                ' table.
                src_Renamed = System.BitConverter.GetBytes(m_oxygen.st_curve.us_curve_denst_data(i))
                Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
                LABuf_p = LABuf_p + src_Renamed.Length
            Next i

            'SPECセンサー番号
            For i = 0 To m_oxygen.uc_spec_number.Length - 1
                ' Starts at offset 216 + 4N.
                LABuf(LABuf_p) = m_oxygen.uc_spec_number(i)
                LABuf_p = LABuf_p + 1
            Next i

            '予備
            For i = 0 To m_oxygen.uc_dummy.Length - 1
                ' Two trailing padding bytes leave LABuf_p at 228 + 4N with initRedimOX's sizes.
                LABuf(LABuf_p) = m_oxygen.uc_dummy(i)
                LABuf_p = LABuf_p + 1
            Next i

            'データサイズ設定
            m_oxygen.us_size = LABuf_p + 2 + 2
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.us_size)
            ' The size field is written before the checksum loop runs, so its two bytes are
            ' included in the sum.
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

            'CS設定（サムチェック用のデータ作成）
            sum = 0
            ' The checksum is the plain total of every byte before it, the size field included and
            ' the checksum itself excluded. For example, bytes 01 02 FF give 258.
            For i = 0 To LABuf_p - 1
                ' Each Byte widens to Long before it is added.
                sum = sum + LABuf(i)
            Next

            ' Only the low 16 bits of the sum are kept. The stored value is written back into
            ' m_oxygen as well as into the buffer.
            m_oxygen.us_sum = sum And &HFFFF
            ' The checksum's two bytes are the last write. Afterwards LABuf_p equals us_size, the
            ' bytes actually used in the 2048-byte buffer.
            src_Renamed = System.BitConverter.GetBytes(m_oxygen.us_sum)
            Array.Copy(src_Renamed, 0, LABuf, LABuf_p, src_Renamed.Length)
            LABuf_p = LABuf_p + src_Renamed.Length

        Catch ex As Exception
            '例外が発生した時の処理
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            ' Control returns normally after the message box. LABuf keeps the bytes written before
            ' the failure, and us_size and us_sum may still hold earlier values.
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "OXY", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        End Try


    End Sub

	''' <summary>
	''' Runs on every show, so the form is maximized again each time it becomes visible, even after
	''' being restored and hidden. Hiding does nothing.
	''' </summary>
	Private Sub frmOXY_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Only the visible case is handled.
        If Me.Visible Then
            WindowState = FormWindowState.Maximized
        End If

    End Sub
End Class
