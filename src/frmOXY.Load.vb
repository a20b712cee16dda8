Partial Public Class frmOXY
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ' Initial Windows form
    ''' </summary>
    ''' <param name="R"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal R As String)
        ' CREATE FORMS

        InitializeComponent()

        ' Set after InitializeComponent so the caller's text replaces the caption set by the
        ' designer.
        Text = R
    End Sub

    Private Sub frmOXY_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The arrays are sized before the password check, and the check runs even if sizing
            ' failed.
            initRedimOX(m_oxygen)
            PasswordCaseSettings()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PasswordCaseSettings()
        ' Only the enumTecnical and enumFactory levels enable the gas-combination field. Any other
        ' level, including one added to the enum later, leaves it disabled.
        Select Case g_PasswordType
            Case enumPasswordTypes.enumTecnical
                Me.txtR1us_gas_comb.Enabled = True
            Case enumPasswordTypes.enumFactory
                Me.txtR1us_gas_comb.Enabled = True
            Case Else
                Me.txtR1us_gas_comb.Enabled = False
        End Select
    End Sub

    ' Global Define CONTROLESROXYGEN for form-DENST
    Friend Sub initRedimOX(ByRef oxy As ST_CONTROLESROXYGEN_DENST_DATA)
        Try
            ' ReDim takes the upper bound, not the count: (2) gives three elements, matching
            ' uc_dummy[3]. Every size below follows the same rule.
            ReDim oxy.st_info.uc_dummy(2)                    ' uc_dummy[3]                 /* Dummy data */
            ReDim oxy.st_info.st_name.nc_disp_name(2)        ' disp name  CP936
            ' (9) gives ten elements; uc_spec_number below has the same count.
            ReDim oxy.st_info.st_name.nc_name(9)             ' mnemonic   ASCII
            ReDim oxy.st_info.st_name.uc_dummy1(2)

            ReDim oxy.st_range.uc_dummy2(1)                  ' uc_dummy[2]                 /* Dummy data */

            ReDim oxy.st_alarm.ul_al_threshold_num(1)
            ReDim oxy.st_alarm.uc_al_threshold_range(1)      ' threshold threadhold unit [1]:1:All [0]:0:ppm

            ReDim oxy.st_sup.uc_dummy(2)                     ' uc_dummy[3]                 /* Dummy data */
            ReDim oxy.st_sup.ul_sup_denst(1)                 ' Min,Max
            ReDim oxy.st_sup.ul_sup_air_denst(1)

            ' (5) gives six date bytes; the span and bump dates use the same six-byte layout.
            ReDim oxy.st_air.st_air_date.uc_adj_date(5)
            ReDim oxy.st_air.st_air_date.uc_dummy(1)

            ReDim oxy.st_span.st_span_date.uc_adj_date(5)
            ReDim oxy.st_span.st_span_date.uc_dummy(1)

            ReDim oxy.st_bump.st_bump_date.uc_adj_date(5)
            ReDim oxy.st_bump.st_bump_date.uc_dummy(1)

            ' (4) gives five temperature span entries.
            ReDim oxy.st_temp.fl_temp_span_data(4)           ' Temperate span
            ' Subtracting one gives exactly CONTROLESROXYGEN_CURVE_TABLE_NUM entries, and the
            ' voltage and density tables stay equal in length.
            ReDim oxy.st_curve.us_curve_voltage_data(CONTROLESROXYGEN_CURVE_TABLE_NUM - 1)
            ReDim oxy.st_curve.us_curve_denst_data(CONTROLESROXYGEN_CURVE_TABLE_NUM - 1)

            ReDim oxy.uc_spec_number(9)
            ReDim oxy.uc_dummy(1)

        Catch ex As Exception
            ' A failure here is logged and shown, then control returns to frmOXY_Load, so
            ' PasswordCaseSettings still runs.
            g_AppLog.WriteLine(General.AppLog.EnumLogMode.RELEASE, ex.Message & vbCrLf & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "OXY", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
