Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmTOX
    Inherits System.Windows.Forms.Form
#Region "フォームモジュールレベル定義"

#Region "定数定義"

#End Region

#Region "変数定義"

#End Region

#End Region

#Region "手動で追加したメソッド群"

#Region "初期化"

#End Region

#Region "送信要求メール作成"
    ''' <summary>
    ''' Writes m_toxic into LABuf in the exact order the device reads it, with LABuf_p left at the
    ''' total byte count. The order of the steps below is the wire layout, so moving, adding or
    ''' dropping a field shifts every later offset and changes the size and sum. Any exception is
    ''' logged and shown in a message box and is not rethrown. In that case LABuf holds only the
    ''' bytes written before the failure, and LABuf_p points at the failure point.
    ''' </summary>
    Public Sub LAWsetTox()

        ' c_buff receives the bytes of one multi-byte field at a time. Each GetBytes call replaces
        ' it, so its length is the width of the field just converted, and that length decides how
        ' far LABuf_p moves.
        Dim c_buff() As Byte
        ' l_byte collects the checksum as a Long. At most 2048 byte values of up to 255 each keep
        ' the total below 522,241, so it cannot overflow before its low 16 bits are taken.
        Dim l_byte As Long

        ' us_add indexes the bytes being summed for the checksum, from offset 0 up to the byte
        ' just before the checksum position.
        Dim us_add As Integer

        ' w through d and n through v each drive one loop below and carry no value from one loop
        ' to the next. A and B are reused later as counters for the fixed-size loops.
        Dim w As Integer
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        Dim A As Integer
        Dim B As Integer
        Dim c As Integer
        Dim d As Integer

        Dim n As Integer
        Dim o As Integer
        Dim p As Integer
        Dim q As Integer
        Dim r As Integer
        Dim s As Integer
        Dim t As Integer
        Dim u As Integer
        Dim v As Integer
        ' w_point serves every loop from the span section onward. Each For starts it again at 0,
        ' so no loop depends on the value an earlier loop left in it.
        Dim w_point As Integer

        ' Every write below uses LABuf_p as the next free offset and advances it by exactly the
        ' number of bytes written, so the offsets of later fields follow from the sizes of all
        ' earlier ones.
        Try

            ' ReDim clears any earlier contents and fixes the capacity at 2048 bytes. Writing past
            ' index 2047 throws IndexOutOfRangeException, which the Catch handles, so the whole
            ' layout must fit in 2048 bytes.
            ReDim LABuf(2047)
            ' Resetting the write position lets the method be called again to rebuild the buffer
            ' from the start.
            LABuf_p = 0

            ' BitConverter writes in host byte order, which is little-endian on Windows x86 and
            ' x64. The number of bytes copied follows each field's declared type, so changing a
            ' field's type changes the layout.
            c_buff = BitConverter.GetBytes(m_toxic.st_info.us_gas_comb)
            ' Array.Copy places all c_buff.Length bytes at the current position. If fewer bytes
            ' remain in LABuf, it throws ArgumentException rather than IndexOutOfRangeException,
            ' and the same Catch handles it.
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            ' Advancing by c_buff.Length rather than a fixed count keeps LABuf_p correct for
            ' whatever width the field's type gives. Every multi-byte field below repeats this
            ' copy-then-advance pair.
            LABuf_p = LABuf_p + c_buff.Length

            '単位
            LABuf(LABuf_p) = m_toxic.st_info.uc_unit_type
            ' Single-byte fields are stored directly at LABuf_p. With Option Strict Off, a field
            ' wider than Byte is converted at run time, and a value outside 0 to 255 throws
            ' OverflowException, which stops the packing at this field.
            LABuf_p = LABuf_p + 1

            '各出力設定
            LABuf(LABuf_p) = m_toxic.st_info.uc_follower_onoff
            LABuf_p = LABuf_p + 1

            ' bl_cal_flag takes one byte, like the settings around it, with the same run-time
            ' conversion to Byte.
            LABuf(LABuf_p) = m_toxic.st_info.bl_cal_flag
            LABuf_p = LABuf_p + 1

            ' Loops driven by .Length write as many bytes as the array holds. The array sizes are
            ' therefore part of the layout, and an array left as Nothing throws
            ' NullReferenceException, which the Catch handles.
            For w = 0 To m_toxic.st_info.uc_dumy1.Length - 1
                ' uc_dumy1 is copied byte by byte as it stands, so whatever the array holds is
                ' sent unchanged.
                LABuf(LABuf_p) = m_toxic.st_info.uc_dumy1(w)
                LABuf_p = LABuf_p + 1
            Next

            For x = 0 To m_toxic.st_info.st_name.nc_disp_name.Length - 1
                ' The three arrays of st_name are written back to back, and no length prefix,
                ' padding or terminator is added here. Their sizes alone decide where each one
                ' ends in the buffer.
                LABuf(LABuf_p) = m_toxic.st_info.st_name.nc_disp_name(x)
                LABuf_p = LABuf_p + 1
            Next

            For y = 0 To m_toxic.st_info.st_name.nc_name.Length - 1
                ' nc_name starts right after the last byte of nc_disp_name, so resizing the first
                ' array moves this one and everything after it.
                LABuf(LABuf_p) = m_toxic.st_info.st_name.nc_name(y)
                LABuf_p = LABuf_p + 1
            Next

            For z = 0 To m_toxic.st_info.st_name.uc_dummy1.Length - 1
                ' The dummy bytes of st_name close the first name record, and the second record
                ' starts at the next offset.
                LABuf(LABuf_p) = m_toxic.st_info.st_name.uc_dummy1(z)
                LABuf_p = LABuf_p + 1
            Next
            '2nd
            For A = 0 To m_toxic.st_info.st_cp_2nd_name.nc_disp_name.Length - 1
                ' The second name record repeats the three arrays of st_name in the same order:
                ' display name, name, then dummy bytes. The two records must keep matching shapes
                ' for the offsets that follow to line up.
                LABuf(LABuf_p) = m_toxic.st_info.st_cp_2nd_name.nc_disp_name(A)
                LABuf_p = LABuf_p + 1
            Next

            For B = 0 To m_toxic.st_info.st_cp_2nd_name.nc_name.Length - 1
                LABuf(LABuf_p) = m_toxic.st_info.st_cp_2nd_name.nc_name(B)
                LABuf_p = LABuf_p + 1
            Next

            For c = 0 To m_toxic.st_info.st_cp_2nd_name.uc_dummy1.Length - 1
                LABuf(LABuf_p) = m_toxic.st_info.st_cp_2nd_name.uc_dummy1(c)
                LABuf_p = LABuf_p + 1
            Next

            ' uc_o2_flag sits between the second name record and uc_dummy, so its offset depends
            ' on every array length written above.
            LABuf(LABuf_p) = m_toxic.st_info.uc_o2_flag
            LABuf_p = LABuf_p + 1


            For d = 0 To m_toxic.st_info.uc_dummy.Length - 1
                LABuf(LABuf_p) = m_toxic.st_info.uc_dummy(d)
                LABuf_p = LABuf_p + 1
            Next


            'TOX
            c_buff = BitConverter.GetBytes(m_toxic.st_range.ul_fs_denst)
            ' The st_range block writes its four numeric fields first and its eight single-byte
            ' fields after them. The st_cp_h2_range block below follows the identical sequence.
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_range.ul_minus_fs_denst)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_range.ul_digit)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_range.us_ex_controls_denst)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            ' Only elements 0 and 1 of uc_dummy2 are sent, whatever the array's length.
            LABuf(LABuf_p) = m_toxic.st_range.uc_dummy2(0)
            LABuf_p = LABuf_p + 1

            LABuf(LABuf_p) = m_toxic.st_range.uc_dummy2(1)
            LABuf_p = LABuf_p + 1

            LABuf(LABuf_p) = m_toxic.st_range.uc_unit
            LABuf_p = LABuf_p + 1

            LABuf(LABuf_p) = m_toxic.st_range.uc_dot
            LABuf_p = LABuf_p + 1

            ' As with uc_dummy2, only elements 0 and 1 of uc_dummy3 are sent. An array with fewer
            ' than two elements throws IndexOutOfRangeException, which the Catch handles.
            LABuf(LABuf_p) = m_toxic.st_range.uc_dummy3(0)
            LABuf_p = LABuf_p + 1

            LABuf(LABuf_p) = m_toxic.st_range.uc_dummy3(1)
            LABuf_p = LABuf_p + 1

            'H2

            c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_range.ul_fs_denst)
            ' This block must stay in step with the st_range block above, field for field.
            ' Changing one without the other makes the two blocks differ in size and shifts later
            ' offsets.
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_range.ul_minus_fs_denst)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_range.ul_digit)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_range.us_ex_controls_denst)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            LABuf(LABuf_p) = m_toxic.st_cp_h2_range.uc_dummy2(0)
            LABuf_p = LABuf_p + 1

            LABuf(LABuf_p) = m_toxic.st_cp_h2_range.uc_dummy2(1)
            LABuf_p = LABuf_p + 1

            LABuf(LABuf_p) = m_toxic.st_cp_h2_range.uc_unit
            LABuf_p = LABuf_p + 1

            LABuf(LABuf_p) = m_toxic.st_cp_h2_range.uc_dot
            LABuf_p = LABuf_p + 1

            LABuf(LABuf_p) = m_toxic.st_cp_h2_range.uc_dummy3(0)
            LABuf_p = LABuf_p + 1

            LABuf(LABuf_p) = m_toxic.st_cp_h2_range.uc_dummy3(1)
            LABuf_p = LABuf_p + 1


            'Alarm
            c_buff = BitConverter.GetBytes(m_toxic.st_alarm.ul_1st_al_num)
            ' The alarm block is grouped by kind: the four alarm numbers come first, and then four
            ' range bytes follow in the same order as the numbers.
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_alarm.ul_2nd_al_num)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_alarm.ul_stel_al_num)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_alarm.ul_twa_al_num)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            ' Each range byte's position matches its number's position above. The first range byte
            ' pairs with ul_1st_al_num, and so on through the fourth.
            LABuf(LABuf_p) = m_toxic.st_alarm.uc_1st_al_range
            LABuf_p = LABuf_p + 1

            LABuf(LABuf_p) = m_toxic.st_alarm.uc_2nd_al_range
            LABuf_p = LABuf_p + 1

            LABuf(LABuf_p) = m_toxic.st_alarm.uc_stel_al_range
            LABuf_p = LABuf_p + 1

            LABuf(LABuf_p) = m_toxic.st_alarm.uc_twa_al_range
            LABuf_p = LABuf_p + 1


            ' Only the first two threshold entries and, below, the first two threshold ranges are
            ' sent.
            c_buff = BitConverter.GetBytes(m_toxic.st_alarm.ul_al_threshold_num(0))
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_alarm.ul_al_threshold_num(1))
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            ' The two threshold range bytes come after both threshold numbers, not each after its
            ' own number.
            LABuf(LABuf_p) = m_toxic.st_alarm.uc_al_threshold_range(0)
            LABuf_p = LABuf_p + 1

            LABuf(LABuf_p) = m_toxic.st_alarm.uc_al_threshold_range(1)
            LABuf_p = LABuf_p + 1

            ' uc_type and uc_dummy are written as single values rather than looped, so st_alarm's
            ' uc_dummy takes exactly one byte in the buffer.
            LABuf(LABuf_p) = m_toxic.st_alarm.uc_type
            LABuf_p = LABuf_p + 1

            LABuf(LABuf_p) = m_toxic.st_alarm.uc_dummy
            LABuf_p = LABuf_p + 1


            'suppress
            LABuf(LABuf_p) = m_toxic.st_sup.uc_suppress_onoff
            LABuf_p = LABuf_p + 1

            For n = 0 To m_toxic.st_sup.uc_dummy.Length - 1
                LABuf(LABuf_p) = m_toxic.st_sup.uc_dummy(n)
                LABuf_p = LABuf_p + 1
            Next

            ' ul_off_denst lands right after the suppress dummy bytes, so its offset depends on
            ' the length of st_sup.uc_dummy.
            c_buff = BitConverter.GetBytes(m_toxic.st_sup.ul_off_denst)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            ' Each element of ul_sup_denst is written in index order with its full type width.
            For o = 0 To m_toxic.st_sup.ul_sup_denst.Length - 1
                ' c_buff is reassigned for each element, so each element advances LABuf_p by its
                ' own byte width. For example, three elements of a 4-byte type add 12 to LABuf_p.
                c_buff = BitConverter.GetBytes(m_toxic.st_sup.ul_sup_denst(o))
                System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                LABuf_p = LABuf_p + c_buff.Length
            Next

            c_buff = BitConverter.GetBytes(m_toxic.st_sup.ul_sup_minus_denst)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            'zero etc

            'TOX
            c_buff = BitConverter.GetBytes(m_toxic.st_air.fl_air_ad)
            ' The air block writes three numeric values, then the adjustment date bytes and their
            ' dummy bytes, then the before and after values. The H2 air block below repeats this
            ' order exactly.
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_air.fl_air_min)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_air.fl_air_max)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            For p = 0 To m_toxic.st_air.st_air_date.uc_adj_date.Length - 1
                ' The date bytes are copied as stored, and no conversion or validation of their
                ' contents happens here.
                LABuf(LABuf_p) = m_toxic.st_air.st_air_date.uc_adj_date(p)
                LABuf_p = LABuf_p + 1
            Next

            For q = 0 To m_toxic.st_air.st_air_date.uc_dummy.Length - 1
                LABuf(LABuf_p) = m_toxic.st_air.st_air_date.uc_dummy(q)
                LABuf_p = LABuf_p + 1
            Next

            ' The before and after values follow the date record's dummy bytes, so their offsets
            ' depend on both date arrays' lengths.
            c_buff = BitConverter.GetBytes(m_toxic.st_air.st_air_date.ul_adj_before)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_air.st_air_date.ul_adj_after)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            'H2
            c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_air.fl_air_ad)
            ' This block must keep the same field order and types as the st_air block above, or
            ' the two blocks will differ in size.
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_air.fl_air_min)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_air.fl_air_max)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            For r = 0 To m_toxic.st_cp_h2_air.st_air_date.uc_adj_date.Length - 1
                LABuf(LABuf_p) = m_toxic.st_cp_h2_air.st_air_date.uc_adj_date(r)
                LABuf_p = LABuf_p + 1
            Next

            For s = 0 To m_toxic.st_cp_h2_air.st_air_date.uc_dummy.Length - 1
                LABuf(LABuf_p) = m_toxic.st_cp_h2_air.st_air_date.uc_dummy(s)
                LABuf_p = LABuf_p + 1
            Next

            c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_air.st_air_date.ul_adj_before)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_air.st_air_date.ul_adj_after)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            'span
            'TOX
            For t = 0 To m_toxic.st_span.fl_span_ad.Length - 1
                ' Each span array is written whole before the next begins: all fl_span_ad
                ' elements, then all fl_span_min, then all fl_span_max. With three elements each,
                ' the order is ad0, ad1, ad2, min0, min1, min2, max0, max1, max2, not interleaved
                ' per point.
                c_buff = BitConverter.GetBytes(m_toxic.st_span.fl_span_ad(t))
                System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                LABuf_p = LABuf_p + c_buff.Length
            Next

            For u = 0 To m_toxic.st_span.fl_span_min.Length - 1
                c_buff = BitConverter.GetBytes(m_toxic.st_span.fl_span_min(u))
                System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                LABuf_p = LABuf_p + c_buff.Length
            Next

            For v = 0 To m_toxic.st_span.fl_span_max.Length - 1
                c_buff = BitConverter.GetBytes(m_toxic.st_span.fl_span_max(v))
                System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                LABuf_p = LABuf_p + c_buff.Length
            Next

            ' The four span numbers follow the three arrays in the order denst, min, max, margine.
            c_buff = BitConverter.GetBytes(m_toxic.st_span.ul_span_denst)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_span.ul_span_denst_min)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_span.ul_span_denst_max)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_span.ul_span_margine)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length


            ' uc_span_rev is one byte, placed between the four span numbers and the span dummy
            ' bytes.
            LABuf(LABuf_p) = m_toxic.st_span.uc_span_rev
            LABuf_p = LABuf_p + 1


            For w_point = 0 To m_toxic.st_span.uc_dummy.Length - 1
                LABuf(LABuf_p) = m_toxic.st_span.uc_dummy(w_point)
                LABuf_p = LABuf_p + 1
            Next

            ' The span date record has the same shape as the air date records: date bytes, dummy
            ' bytes, then the before and after values.
            For w_point = 0 To m_toxic.st_span.st_span_date.uc_adj_date.Length - 1
                LABuf(LABuf_p) = m_toxic.st_span.st_span_date.uc_adj_date(w_point)
                LABuf_p = LABuf_p + 1
            Next

            For w_point = 0 To m_toxic.st_span.st_span_date.uc_dummy.Length - 1
                LABuf(LABuf_p) = m_toxic.st_span.st_span_date.uc_dummy(w_point)
                LABuf_p = LABuf_p + 1
            Next

            c_buff = BitConverter.GetBytes(m_toxic.st_span.st_span_date.ul_adj_before)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_span.st_span_date.ul_adj_after)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length


            'H2
            For w_point = 0 To m_toxic.st_cp_h2_span.fl_span_ad.Length - 1
                ' The H2 span block mirrors the st_span block field for field, including its date
                ' record, so the two must change together.
                c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_span.fl_span_ad(w_point))
                System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                LABuf_p = LABuf_p + c_buff.Length
            Next

            For w_point = 0 To m_toxic.st_cp_h2_span.fl_span_min.Length - 1
                c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_span.fl_span_min(w_point))
                System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                LABuf_p = LABuf_p + c_buff.Length
            Next

            For w_point = 0 To m_toxic.st_cp_h2_span.fl_span_max.Length - 1
                c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_span.fl_span_max(w_point))
                System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                LABuf_p = LABuf_p + c_buff.Length
            Next

            c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_span.ul_span_denst)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_span.ul_span_denst_min)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_span.ul_span_denst_max)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_span.ul_span_margine)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length


            LABuf(LABuf_p) = m_toxic.st_cp_h2_span.uc_span_rev
            LABuf_p = LABuf_p + 1


            For w_point = 0 To m_toxic.st_cp_h2_span.uc_dummy.Length - 1
                LABuf(LABuf_p) = m_toxic.st_cp_h2_span.uc_dummy(w_point)
                LABuf_p = LABuf_p + 1
            Next

            For w_point = 0 To m_toxic.st_cp_h2_span.st_span_date.uc_adj_date.Length - 1
                LABuf(LABuf_p) = m_toxic.st_cp_h2_span.st_span_date.uc_adj_date(w_point)
                LABuf_p = LABuf_p + 1
            Next

            For w_point = 0 To m_toxic.st_cp_h2_span.st_span_date.uc_dummy.Length - 1
                LABuf(LABuf_p) = m_toxic.st_cp_h2_span.st_span_date.uc_dummy(w_point)
                LABuf_p = LABuf_p + 1
            Next

            c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_span.st_span_date.ul_adj_before)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_cp_h2_span.st_span_date.ul_adj_after)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            'bump
            For w_point = 0 To m_toxic.st_bump.st_bump_date.uc_adj_date.Length - 1
                ' The bump section holds only a date record, written in the same order as the
                ' other date records.
                LABuf(LABuf_p) = m_toxic.st_bump.st_bump_date.uc_adj_date(w_point)
                LABuf_p = LABuf_p + 1
            Next

            For w_point = 0 To m_toxic.st_bump.st_bump_date.uc_dummy.Length - 1
                LABuf(LABuf_p) = m_toxic.st_bump.st_bump_date.uc_dummy(w_point)
                LABuf_p = LABuf_p + 1
            Next

            c_buff = BitConverter.GetBytes(m_toxic.st_bump.st_bump_date.ul_adj_before)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            c_buff = BitConverter.GetBytes(m_toxic.st_bump.st_bump_date.ul_adj_after)
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            '温度補正
            'TOX
            For w_point = 0 To m_toxic.st_temp.fl_temp_zero_data.Length - 1
                ' The whole zero data array comes before the whole span data array, and each
                ' array's length sets its byte count.
                c_buff = BitConverter.GetBytes(m_toxic.st_temp.fl_temp_zero_data(w_point))
                System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                LABuf_p = LABuf_p + c_buff.Length
            Next

            For w_point = 0 To m_toxic.st_temp.fl_temp_span_data.Length - 1
                c_buff = BitConverter.GetBytes(m_toxic.st_temp.fl_temp_span_data(w_point))
                System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                LABuf_p = LABuf_p + c_buff.Length
            Next

            ' The bounds are fixed rather than taken from .Length. The jagged arrays must have at
            ' least 2 rows of 15 entries, or an exception is thrown; 30 values are written, row 0
            ' first. A and B are reused here only as loop counters.
            For B = 0 To 1
                For A = 0 To 14
                    c_buff = BitConverter.GetBytes(m_toxic.st_cp_temp.ss_temp_we1_zero_data(B)(A))
                    System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                    LABuf_p = LABuf_p + c_buff.Length
                Next
            Next

            ' Same fixed 2 x 15 shape and row order as the we1 block above.
            For B = 0 To 1
                For A = 0 To 14
                    c_buff = BitConverter.GetBytes(m_toxic.st_cp_temp.ss_temp_we2_zero_data(B)(A))
                    System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                    LABuf_p = LABuf_p + c_buff.Length
                Next
            Next

            'converter
            For A = 0 To 3
                ' Here A is the outer index and B the inner one, the reverse of the we1 and we2
                ' loops. The array needs at least 4 rows of 5 entries; 20 values are written, with
                ' row 0's five entries first.
                For B = 0 To 4
                    c_buff = BitConverter.GetBytes(m_toxic.st_cp_temp.fl_temp_cp_span_data(A)(B))
                    System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                    LABuf_p = LABuf_p + c_buff.Length
                Next
            Next

            '開信電圧測定
            'TOX
            For w_point = 0 To m_toxic.st_curve.ss_curve_voltage_data.Length - 1
                ' The voltage data comes whole before the density data, and each array's length
                ' decides its byte count.
                c_buff = BitConverter.GetBytes(m_toxic.st_curve.ss_curve_voltage_data(w_point))
                System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                LABuf_p = LABuf_p + c_buff.Length
            Next

            For w_point = 0 To m_toxic.st_curve.ss_curve_denst_data.Length - 1
                c_buff = BitConverter.GetBytes(m_toxic.st_curve.ss_curve_denst_data(w_point))
                System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                LABuf_p = LABuf_p + c_buff.Length
            Next

            'convertor

            For A = 0 To 1
                ' Both arrays of record 0 are written, then both of record 1. The order is record
                ' 0 voltage, record 0 density, record 1 voltage, record 1 density. st_cp_curve
                ' needs at least two elements, or the Catch is reached.
                For w_point = 0 To m_toxic.st_cp_curve(A).ss_curve_voltage_data.Length - 1
                    c_buff = BitConverter.GetBytes(m_toxic.st_cp_curve(A).ss_curve_voltage_data(w_point))
                    System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                    LABuf_p = LABuf_p + c_buff.Length
                Next

                For w_point = 0 To m_toxic.st_cp_curve(A).ss_curve_denst_data.Length - 1
                    c_buff = BitConverter.GetBytes(m_toxic.st_cp_curve(A).ss_curve_denst_data(w_point))
                    System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
                    LABuf_p = LABuf_p + c_buff.Length
                Next
            Next

            'dump
            For w_point = 0 To m_toxic.uc_spec_number.Length - 1
                ' uc_spec_number and uc_dummy2 are the last settings, so LABuf_p after these loops
                ' is the length of all the settings.
                LABuf(LABuf_p) = m_toxic.uc_spec_number(w_point)
                LABuf_p = LABuf_p + 1
            Next

            For w_point = 0 To m_toxic.uc_dummy2.Length - 1
                LABuf(LABuf_p) = m_toxic.uc_dummy2(w_point)
                LABuf_p = LABuf_p + 1
            Next

            'size
            m_toxic.us_size = LABuf_p + 2 + 2
            ' The size field comes after all the settings and just before the checksum.
            c_buff = BitConverter.GetBytes(m_toxic.us_size)
            ' us_size is the offset after the settings plus 4, so it counts the size and sum
            ' fields too. That equals the final LABuf_p only when both fields take two bytes. For
            ' example, if the settings end at offset 600, us_size is 604 and the message also ends
            ' at 604.
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            LABuf_p = LABuf_p + c_buff.Length

            'sum

            l_byte = 0
            ' The checksum is a plain sum of every byte from offset 0 up to and including the size
            ' field, but not the checksum itself. For example, the bytes 01 FF 10 sum to 272
            ' (0x0110).
            For us_add = 0 To LABuf_p - 1
                ' Only bytes below LABuf_p are summed, so the zeros that ReDim left in the unused
                ' tail of LABuf do not affect the checksum.
                l_byte = l_byte + LABuf(us_add)
            Next

            ' The sum and size are stored back into m_toxic, so the structure keeps the values
            ' that were actually put in the buffer.
            m_toxic.us_sum = CUShort(l_byte And &HFFFF)
            ' The checksum is the last field written, so LABuf_p ends at the full length of the
            ' message.
            c_buff = BitConverter.GetBytes(m_toxic.us_sum)
            ' Only the low 16 bits of the sum are kept. For example, a total of 70000 (0x11170)
            ' gives 4464 (0x1170).
            System.Array.Copy(c_buff, 0, LABuf, LABuf_p, c_buff.Length)
            ' LABuf_p now equals the full message length. Bytes from this offset to 2047 stay zero
            ' from the ReDim, so a sender should take only the first LABuf_p bytes.
            LABuf_p = LABuf_p + c_buff.Length

        Catch ex As Exception
            'ログ出力
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            '例外が発生しました。プログラムを終了します。
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "TOX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "取込み処理"
#End Region

#Region "個々のイベントハンドラのコード"
#End Region

#Region "個々のコントロールイベントハンドラのコード"
#End Region

#End Region
End Class
