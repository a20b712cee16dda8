Option Strict Off
Option Explicit On
Imports Config9000.General

Partial Class frmTOX
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' No ReDim here uses Preserve, so any values already in the record are discarded; call this
    ''' before filling the record.
    ''' </summary>
    Friend Sub initRedimTOX(ByRef toxic As ST_CONTROLESRTOXIC_DENST_DATA)
        ' Any failure is logged and shown but not rethrown, so the record can be left with only
        ' the arrays sized before the failing step.
        Try
            '//è螟搬釧
            ReDim toxic.st_info.uc_dumy1(2)
            '//[V
            ReDim toxic.st_info.st_name.nc_disp_name(2)
            '//W
            ReDim toxic.st_info.st_name.nc_name(9)
            '//\
            ReDim toxic.st_info.st_name.uc_dummy1(2)
            '//XyZ+g
            ReDim toxic.st_info.uc_dummy(2)
            '2004.04.20 Add
            ReDim toxic.st_info.st_cp_2nd_name.nc_disp_name(2)
            '//W
            ReDim toxic.st_info.st_cp_2nd_name.nc_name(9)
            '//\
            ReDim toxic.st_info.st_cp_2nd_name.uc_dummy1(2)
            '2004.04.20 Mod
            '//ΙKNP  IXC
            ReDim toxic.st_range.uc_dummy2(1)
            '//XyZ+g
            ReDim toxic.st_range.uc_dummy3(1)
            '//ΙKNP  IXC
            ReDim toxic.st_cp_h2_range.uc_dummy2(1)
            '//XyZ+g
            ReDim toxic.st_cp_h2_range.uc_dummy3(1)
            '//NP  IXC}
            ReDim toxic.st_alarm.ul_al_threshold_num(1)
            '//₯p^RNP  I
            ReDim toxic.st_alarm.uc_al_threshold_range(1)
            '//IDtO
            ReDim toxic.st_sup.uc_dummy(2)
            '//eIDtOľPb^ięŹp
            ReDim toxic.st_sup.ul_sup_denst(1)
            '//v
            ReDim toxic.st_air.st_air_date.uc_adj_date(5)
            '//XyZ+g
            ReDim toxic.st_air.st_air_date.uc_dummy(1)
            '2004.04.20 Add
            ReDim toxic.st_cp_h2_air.st_air_date.uc_adj_date(5)
            '//XyZ+g
            ReDim toxic.st_cp_h2_air.st_air_date.uc_dummy(1)
            '//WîKm@\[WIh
            ReDim toxic.st_span.fl_span_ad(1)
            '//WîKm@\[WIh
            ReDim toxic.st_span.fl_span_min(1)
            '//WîKm@\[WIh
            ReDim toxic.st_span.fl_span_max(1)
            '//XyZ+g
            ReDim toxic.st_span.uc_dummy(2)
            '//v
            ReDim toxic.st_span.st_span_date.uc_adj_date(5)
            '//XyZ+g
            ReDim toxic.st_span.st_span_date.uc_dummy(1)
            '2004.04.20 Add
            '//WîKm@\[WIh
            ReDim toxic.st_cp_h2_span.fl_span_ad(1)
            '//WîKm@\[WIh
            ReDim toxic.st_cp_h2_span.fl_span_min(1)
            '//WîKm@\[WIh
            ReDim toxic.st_cp_h2_span.fl_span_max(1)
            '//XyZ+g
            ReDim toxic.st_cp_h2_span.uc_dummy(2)
            '//v
            ReDim toxic.st_cp_h2_span.st_span_date.uc_adj_date(5)
            '//XyZ+g
            ReDim toxic.st_cp_h2_span.st_span_date.uc_dummy(1)
            '//ťv
            ReDim toxic.st_bump.st_bump_date.uc_adj_date(5)
            '//XyZ+g
            ReDim toxic.st_bump.st_bump_date.uc_dummy(1)
            '//[É0Čl ”zń
            '2004.04.22 Mod *** Temp Zero & Span DASR C I
            ReDim toxic.st_temp.fl_temp_zero_data(4)
            '//[SpanVí-"zń
            ReDim toxic.st_temp.fl_temp_span_data(4)
            '2004.04.20 Add *** CP_ GT value for Temp Zero ***
            '//CP   O ńc GT WO
            ReDim toxic.st_cp_temp.ss_temp_we1_zero_data(1)
            ReDim toxic.st_cp_temp.ss_temp_we2_zero_data(1)
            ' Runs for i = 0 and 1, matching the two rows created by the ReDims above with upper
            ' bound 1.
            For i As Integer = 0 To 1
                ' A Dim with bounds inside the loop allocates a fresh array on each pass: 15
                ' Shorts, indices 0 to 14.
                Dim temp_Renamed(CONTROLESRTOXIC_CP_ZERO_TEMP_TABLE_NUM - 1) As Short
                toxic.st_cp_temp.ss_temp_we1_zero_data(i) = temp_Renamed
                '//CP   O ńc GT WO
                ReDim temp_Renamed(CONTROLESRTOXIC_CP_ZERO_TEMP_TABLE_NUM - 1)
                ' The ReDim above allocates a new array, so the we2 row does not share the we1
                ' row's Short array; arrays are reference types and assignment does not copy them.
                toxic.st_cp_temp.ss_temp_we2_zero_data(i) = temp_Renamed
            Next
            '2004.04.20 Add *** CP_  Ižb[
            '//CP   O ńc IžWO
            ReDim toxic.st_cp_temp.fl_temp_cp_span_data(3)
            '2004.04.22 Mod ------------------ for Temp Span DASR C I
            For i As Integer = 0 To 3
                ' Four rows (0 to 3) of five Singles (0 to 4), each row its own array.
                Dim temp_Renamed(4) As Single
                toxic.st_cp_temp.fl_temp_cp_span_data(i) = temp_Renamed
            Next
            '// x Z+ Z
            ReDim toxic.st_curve.ss_curve_voltage_data(CONTROLESRTOXIC_CURVE_TABLE_NUM - 1)
            ReDim toxic.st_curve.ss_curve_denst_data(CONTROLESRTOXIC_CURVE_TABLE_NUM - 1)
            '2004.04.20 Add
            '// x Z+ Z
            '// x zH2v
            ReDim toxic.st_cp_curve(1)
            ' Two curves, i = 0 and 1, matching ReDim st_cp_curve(1); each gets 22 points.
            For i As Integer = 0 To CONTROLESRTOXIC_CP_WE_NUM - 1
                ReDim toxic.st_cp_curve(i).ss_curve_voltage_data(CONTROLESRTOXIC_CURVE_CP_TABLE_NUM - 1)
                '// x zH2v
                ReDim toxic.st_cp_curve(i).ss_curve_denst_data(CONTROLESRTOXIC_CURVE_CP_TABLE_NUM - 1)
            Next
            '2004.04.20  Add
            '//CP   O ńc IžWO
            '//10Oť
            ReDim toxic.uc_spec_number(9)
            '//XyZ+g
            ReDim toxic.uc_dummy2(1)
        Catch ex As Exception
            mdlMain.g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbNewLine & ex.StackTrace)
            MessageBox.Show(mdlMain.g_ClsAppMessage.GetMessage("Message000"), "TOX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
