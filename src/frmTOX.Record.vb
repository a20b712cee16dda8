Imports System.Management ' MainBoard.S/N•p
Imports System.Threading                                  ' V3.2.9 for ‹­ASC‚ÌƒXƒŒƒbƒhˆ—

Partial Public Class frmTOX
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This fires on hide as well as show. Only showing forces the window back to maximized,
    ''' overriding any size left from the last time it was visible.
    ''' </summary>
    Private Sub frmTOX_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then WindowState = FormWindowState.Maximized
    End Sub

#Region "\‘¢‘Ì’è‹`095"
    ''' <summary>
    ''' ‹­ASC‚Ì‚ÆAŒ³‚Ì\‘¢‘Ì‚ª˜A“®‚µ‚È‚¢(ƒtƒ@ƒCƒ‹‚ Ú‚Á‚Ä‚Ä‚È‚¢)‚½‚ßŽ©URecordSize‚Æ‡‚í‚¹‚é—p
    ''' </summary>
    Friend Structure ST_CONTROLESRTOXIC_ADJDATE
        ''' <summary>
        ''' Array fields in a Structure start as Nothing and declare no length. Assigning one
        ''' structure to another copies the array references, so both copies then share the same
        ''' bytes.
        ''' </summary>
        Dim uc_adj_date() As Byte
        Dim uc_dummy() As Byte
        Dim ul_adj_before As UInteger
        Dim ul_adj_after As UInteger

    End Structure

    ''' <summary>
    ''' ‹­ASC‚Ì‚ÆAŒ³‚Ì\‘¢‘Ì‚ª˜A“®‚µ‚È‚¢(ƒtƒ@ƒCƒ‹‚ Ú‚Á‚Ä‚Ä‚È‚¢)‚½‚ßŽ©URecordSize‚Æ‡‚í‚¹‚é—p
    ''' </summary>
    Friend Structure ST_CONTROLESRTOXIC_INFO_DATA
        Dim us_gas_comb As UShort
        Dim uc_unit_type As Byte
        Dim uc_follower_onoff As Byte
        ''' <summary>
        ''' Byte rather than Boolean keeps this flag one byte wide; a Boolean field marshals as four
        ''' bytes by default.
        ''' </summary>
        Dim bl_cal_flag As Byte '↓V2.0.0.0@ST_TOX_INFO_DATA ‚ƍ‡‚í‚¹‚éBOOLŒ^->Byte‚É•ÏX
        Dim uc_dumy1() As Byte
        Dim st_name As ST_CONTROLESRTOXIC_GASNAME_DATA
        Dim st_cp_2nd_name As ST_CONTROLESRTOXIC_GASNAME_DATA
        Dim uc_o2_flag As Byte     ' ‰ÁŽZ \‘¢‘Ì ST_TOX_INFO_DATA
        Dim uc_dummy() As Byte
    End Structure

    ''' <summary>
    ''' ‹­ASC‚Ì‚ÆAŒ³‚Ì\‘¢‘Ì‚ª˜A“®‚µ‚È‚¢(ƒtƒ@ƒCƒ‹‚ Ú‚Á‚Ä‚Ä‚È‚¢)‚½‚ßŽ©URecordSize‚Æ‡‚í‚¹‚é—p
    ''' </summary>
    Friend Structure ST_CONTROLESRTOXIC_RANGE_DATA
        Dim ul_fs_denst As UInteger
        Dim ul_minus_fs_denst As UInteger
        Dim ul_digit As UInteger
        Dim us_ex_controls_denst As UShort
        ''' <summary>
        ''' Dummy arrays are padding with no length declared here, so the record size depends on how
        ''' they are allocated.
        ''' </summary>
        Dim uc_dummy2() As Byte
        Dim uc_unit As Byte
        Dim uc_dot As Byte
        Dim uc_dummy3() As Byte
    End Structure

    ''' <summary>
    ''' ‹­ASC‚Ì‚ÆAŒ³‚Ì\‘¢‘Ì‚ª˜A“®‚µ‚È‚¢(ƒtƒ@ƒCƒ‹‚ Ú‚Á‚Ä‚Ä‚È‚¢)‚½‚ßŽ©URecordSize‚Æ‡‚í‚¹‚é—p
    ''' </summary>
    Friend Structure ST_CONTROLESRTOXIC_GASNAME_DATA '² 14+12 = 26Byte
        '2007.2.2 ŽÀ—Í‘ª’èA„Šgƒƒ‚ƒŠ‚ª14Byte‚Å"KF-TNT"‚Æ‚©“ü‚é‚Æ"FP-TNT"‚Æ‚ȂȂ¢
        Dim nc_disp_name() As Byte  '2/14up 12 to 14[400]     ' ‰^—pŽž\Ž¦ƒKƒXiÜ½ÊÖºÝ‚È‚Ç‚Ì’·‚¢–¼Ì‚ð“o˜^
        Dim nc_name() As Byte                            ' ƒGƒ‰[‚Ì‚Æ‚«‚È‚ǁAÅ‰‚É\Ž¦‚·‚éƒKƒX–¼Ì
        Dim uc_dummy1() As Byte                          ' 2byte‹î”е·ï¿½ï¿½î”дÙ’ï¿½BBOOL‚Ì‘ã‚í‚è 
    End Structure

    ''' <summary>
    ''' ‹­ASC‚Ì‚ÆAŒ³‚Ì\‘¢‘Ì‚ª˜A“®‚µ‚È‚¢(ƒtƒ@ƒCƒ‹‚ Ú‚Á‚Ä‚Ä‚È‚¢)‚½‚ßŽ©URecordSize‚Æ‡‚í‚¹‚é—p
    ''' </summary>
    Friend Structure ST_CONTROLESRTOXIC_ALARM_DATA
        ' ƒAƒ‰[ƒ€î•ñ
        Dim ul_1st_al_num As UInt32   ' 1ðÚ±ÙøÚ¸½Ä°
        Dim ul_2nd_al_num As UInt32   ' 2ðÚ±ÙøÚ¸½Ä°
        Dim ul_stel_al_num As UInt32  ' STELþ½Ä°
        Dim ul_twa_al_num As UInt32   ' TWAþ½Ä°   V2.0.0.0
        Dim uc_1st_al_range As Byte   ' 1ðÚ±ÙøÚÝ¼Þ 0:Æ°ÒÁªÌÞ  1:³²¶Þ  3:+õºÞ®  4:-õºÞ®
        Dim uc_2nd_al_range As Byte   ' 2ðÚ±ÙøÚÝ¼Þ
        Dim uc_stel_al_range As Byte  ' STELÚÝ¼Þ
        Dim uc_twa_al_range As Byte   ' TWAÚÝ¼Þ  V2.0.0.0
        Dim ul_al_threshold_num() As UInt32 ' thresholdµÃ²°Ù  V2.0.0.0@No,TGAS_MAXALARMNUM,                4, 0, 4
        Dim uc_al_threshold_range() As Byte    ' thresholdµÃ²°ÙÚÝ¼Þ 0:ugŒn  1:Ψ/ml  V2.0.0.0@No,TGAS_MAXALARMNUM,                1, 0,1
        Dim uc_type As Byte  ' 0:¨—Í‚·‚é 1:¨Œ…”‚¾‚¯•\Ž¦
        Dim uc_dummy As Byte ' ‹î”е·ï¿½ï¿½î”дÙ’ï¿½BBOOL‚Ì‘ã‚í‚è  V2.0.0.0@No,TDUMMY,                    1, 0, 1
    End Structure

    ''' <summary>
    ''' ‹­ASC‚Ì‚ÆAŒ³‚Ì\‘¢‘Ì‚ª˜A“®‚µ‚È‚¢(ƒtƒ@ƒCƒ‹‚ Ú‚Á‚Ä‚Ä‚È‚¢)‚½‚ßŽ©URecordSize‚Æ‡‚í‚¹‚é—p
    ''' </summary>
    Friend Structure ST_CONTROLESRTOXIC_SUPPRESS_DATA
        Dim uc_suppress_onoff As Byte ' 00:±Ð¯¼ÌßÚ°ï¿½OFF@@@01:±Ð¯¼ÌßÚ°ï¿½ON’è”lu1vˆê‹Lq
        Dim uc_dummy() As Byte        ' 3byte‹î”е·ï¿½ï¿½î”дÙ’ï¿½BBOOL‚Ì‘ã‚í‚è
        Dim ul_off_denst As UInt32   ' ON/OFFè•Ç‚èŠù’è”l
        Dim ul_sup_denst() As UInt32   ' V2.0.0.0@No,TFS_SUP_MAXDATANUM,                 4, 0, 4
        Dim ul_sup_minus_denst As UInt32 ' V2.0.0.0@No,S/SMinus,                          4, 0, 4
    End Structure

    ''' <summary>
    ''' ‹­ASC‚Ì‚ÆAŒ³‚Ì\‘¢‘Ì‚ª˜A“®‚µ‚È‚¢(ƒtƒ@ƒCƒ‹‚ Ú‚Á‚Ä‚Ä‚È‚¢)‚½‚ßŽ©URecordSize‚Æ‡‚í‚¹‚é—p
    ''' </summary>
    Friend Structure ST_CONTROLESRTOXIC_AIR_DATA
        Dim fl_air_ad As Single     ' “Á«’l”eðÊãöÊÐ°µÃµÌÞ
        Dim fl_air_min As Single    ' “Á«’l”eðÊãöÊÐ°¡’ï¿½
        Dim fl_air_max As Single    ' “Á«’l”eðÊãöÊÐ°¡’ï¿½
        Dim st_air_date As ST_CONTROLESRTOXIC_ADJDATE  '² 4+4 = 16 Byte 
    End Structure

    ''' <summary>
    ''' ‹­ASC‚Ì‚ÆAŒ³‚Ì\‘¢‘Ì‚ª˜A“®‚µ‚È‚¢(ƒtƒ@ƒCƒ‹‚ Ú‚Á‚Ä‚Ä‚È‚¢)‚½‚ßŽ©URecordSize‚Æ‡‚í‚¹‚é—p
    ''' </summary>
    Friend Structure ST_CONTROLESRTOXIC_SPAN_DATA
        Dim fl_span_ad() As Single     ' Å¸ÊÐ°µÃµÌÞ
        Dim fl_span_min() As Single    ' Å¸ÊÐ°¡’ï¿½
        Dim fl_span_max() As Single    ' Å¸ÊÐ°¡’ï¿½
        Dim ul_span_denst As UInt32    ' Å¸­“x
        Dim ul_span_denst_min As UInt32  ' Å¸­“xÓ°ÄÞ°ÌÙ½Ä°
        Dim ul_span_denst_max As UInt32  ' Å¸­“xÓ°ÄÞ°ÌÙ½Ä°
        Dim ul_span_margine As UInt32  ' Å¸­“x“KŸ”ÍˆÍ
        Dim uc_span_rev As Byte        ' Å¸­“xÖ¿¼®Ý
        Dim uc_dummy() As Byte         ' No,2BYTE_ALIGN_KOUMOKU1,            1, 0, 1
        Dim st_span_date As ST_CONTROLESRTOXIC_ADJDATE '² 4+4 = 16 Byte
    End Structure

    ''' <summary>
    ''' ‹­ASC‚Ì‚ÆAŒ³‚Ì\‘¢‘Ì‚ª˜A“®‚µ‚È‚¢(ƒtƒ@ƒCƒ‹‚ Ú‚Á‚Ä‚Ä‚È‚¢)‚½‚ßŽ©URecordSize‚Æ‡‚í‚¹‚é—p
    ''' </summary>
    Friend Structure ST_CONTROLESRTOXIC_BUMP_DATA
        Dim st_bump_date As ST_CONTROLESRTOXIC_ADJDATE  '² 4+4 = 16 Byte
    End Structure

    ''' <summary>
    ''' ‹­ASC‚Ì‚ÆAŒ³‚Ì\‘¢‘Ì‚ª˜A“®‚µ‚È‚¢(ƒtƒ@ƒCƒ‹‚ Ú‚Á‚Ä‚Ä‚È‚¢)‚½‚ßŽ©URecordSize‚Æ‡‚í‚¹‚é—p
    ''' </summary>
    ''' <remarks>2012.08.30 ‰ÁŽZ\‘¢‘Ì</remarks>
    Friend Structure ST_CONTROLESRTOXIC_TEMP_DATA  '' ‘¼’εē
        Dim fl_temp_zero_data() As Single       ' zeroevoltagen‰·“x@60{6{6{6{3{12
        Dim fl_temp_span_data() As Single       ' spaneevoltage‰·“x   60{6{6{6{3{12
    End Structure

    ''' <summary>
    ''' ‹­ASC‚Ì‚ÆAŒ³‚Ì\‘¢‘Ì‚ª˜A“®‚µ‚È‚¢(ƒtƒ@ƒCƒ‹‚ Ú‚Á‚Ä‚Ä‚È‚¢)‚½‚ßŽ©URecordSize‚Æ‡‚í‚¹‚é—p
    ''' </summary>
    Friend Structure ST_CONTROLESRTOXIC_CURVE_DATA
        Dim ss_curve_voltage_data() As Short  ' eevoltageƒf[ƒ^ [10]
        Dim ss_curve_denst_data() As Short    ' ­“xƒf[ƒ^ [10]
    End Structure

    ''‹­ASC ‰ÁŽZ\‘¢‘Ì
    ' 2006.07.19 for CP
    Friend Structure ST_CONTROLESRTOXIC_CP_TEMP_DATA
        ''' <summary>
        ''' These are jagged arrays: the outer array and each inner row start as Nothing and must
        ''' each be allocated, and nothing in the type forces the rows to the same length.
        ''' </summary>
        Dim ss_temp_we1_zero_data()() As Short ' zeroevoltage‰·“xƒf[ƒ^10{10{10®‹K‰»2E 03/01
        Dim ss_temp_we2_zero_data()() As Short ' ‚Q“Ê‹‚—pzeroevoltage‰·“xƒf[ƒ^10{10{10®‹K‰»2E 03/01
        Dim fl_temp_cp_span_data()() As Single ' spaneevoltage‰·“xƒf[ƒ^10{10{10®‹K‰»2E 03/01
    End Structure

    ''' <summary>
    ''' It has the same fields as ST_CONTROLESRTOXIC_CURVE_DATA but is a distinct type, so a value
    ''' of one cannot be assigned to the other except field by field.
    ''' </summary>
    Friend Structure ST_CONTROLESRTOXIC_CP_CURVE_DATA
        Dim ss_curve_voltage_data() As Short  ' eevoltageƒf[ƒ^ [10]
        Dim ss_curve_denst_data() As Short    ' ­“xƒf[ƒ^ [10]
    End Structure
    ''------------------------------------------------------------------------------------
    ''Š†¬®Š® Ú×ï¿½BÚ½s«
    Friend Structure ST_CONTROLESRTOXIC_DENST_DATA  '¨ TOXIC SPEC
        ''' <summary>
        ''' Declaration order follows the record layout. Moving or resizing a field here shifts the
        ''' offset of every field after it.
        ''' </summary>
        Dim st_info As ST_CONTROLESRTOXIC_INFO_DATA            '²   12 Byte
        Dim st_range As ST_CONTROLESRTOXIC_RANGE_DATA         '² 18 Byte
        ''' <summary>
        ''' This is the same type as st_range, so a change to ST_CONTROLESRTOXIC_RANGE_DATA changes
        ''' both parts of the record at once.
        ''' </summary>
        Dim st_cp_h2_range As ST_CONTROLESRTOXIC_RANGE_DATA    ' CP“p ‰ÁŽZ2006.07.19 ‰©¬—p
        Dim st_alarm As ST_CONTROLESRTOXIC_ALARM_DATA         '²   20 Byte
        Dim st_sup As ST_CONTROLESRTOXIC_SUPPRESS_DATA        '²   16 Byte
        Dim st_air As ST_CONTROLESRTOXIC_AIR_DATA             '²      16 Byte
        ''' <summary>
        ''' This shares its type with st_air; editing the air structure changes both places.
        ''' </summary>
        Dim st_cp_h2_air As ST_CONTROLESRTOXIC_AIR_DATA       ' CP“p ‰ÁŽZ2006.07.19 ‰©¬—p
        Dim st_span As ST_CONTROLESRTOXIC_SPAN_DATA           '²      16 Byte
        ''' <summary>
        ''' This shares its type with st_span; editing the span structure changes both places.
        ''' </summary>
        Dim st_cp_h2_span As ST_CONTROLESRTOXIC_SPAN_DATA     ' CP“p ‰ÁŽZ2006.07.19 ‰©¬—p
        ''' <summary>
        ''' This wraps only the adjustment date, keeping bump data a separate named part of the
        ''' record.
        ''' </summary>
        Dim st_bump As ST_CONTROLESRTOXIC_BUMP_DATA           '²      16 Byte
        Dim st_temp As ST_CONTROLESRTOXIC_TEMP_DATA
        Dim st_cp_temp As ST_CONTROLESRTOXIC_CP_TEMP_DATA     ' ‰ÁŽZŽdÜ°¸ ‰·“xŽü‚è 2006.07.19 for cp
        Dim st_curve As ST_CONTROLESRTOXIC_CURVE_DATA
        ''' <summary>
        ''' Each element carries its own voltage and density arrays, so allocating this outer array
        ''' still leaves every inner array Nothing until each element's arrays are allocated one by
        ''' one.
        ''' </summary>
        Dim st_cp_curve() As ST_CONTROLESRTOXIC_CP_CURVE_DATA ' ‰ÁŽZŽdÜ°¸ƒJ[ƒu
        Dim uc_spec_number() As Byte  'ƒXƒyƒbƒN”ԍ†@‹Œéœƒfƒtƒ@ƒŒbƒ“ƒXƒo[ƒWƒ‡ƒ“

        Dim uc_dummy2() As Byte

        ''' <summary>
        ''' Size and checksum come after every data field, so any field added, removed or resized
        ''' above changes what they have to cover.
        ''' </summary>
        Dim us_size As UShort                                 'ƒŒƒR[ƒhƒTƒCƒY
        Dim us_sum As UShort                                  'ƒŒƒR[ƒhSUM’l
    End Structure

#End Region

End Class
