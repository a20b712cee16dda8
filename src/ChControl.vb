' A WinForms user control that edits one gas channel of a cls9000 device: its position, follower
' and suppress flags, four thresholds (warning, alarm, STEL, TWA), calibration span concentrations
' with their cylinders, and an alternate-gas flag. showMe either blanks the controls or loads them
' from the device's command buffers, and in the second case remembers the device and channel index
' in m_dev and m_idx. toBuff later writes the edited values back into the same buffers. Between
' those two calls, Validating handlers check typed values against the cmdB9 or cmdS4 limit pairs.
' They also use CheckLimitValue, and put back the text saved on GotFocus when they reject a value.
' Radio handlers switch a value between the Hi and Lo range, clamp it into the new range and
' re-run check1st2nd, whose verdict valid1st2nd exposes.
Imports Config9000.General

''' <summary>
''' Holds one channel's editing state between showMe and toBuff: the device reference and index, the
''' text saved on focus, the guard flag for the gas list, and visibility flags that the read-only
''' properties expose.
''' </summary>
Public Class ChControl

    ''' <summary>
    ''' Channel index stored by a loading showMe call; toBuff, every validator and every radio
    ''' handler use it to index the device buffers, whatever index they were called for.
    ''' </summary>
    Private m_idx As Integer
    ''' <summary>
    ''' Device whose buffers showMe last loaded; it stays Nothing until showMe runs with clear
    ''' False, which is why the Validating handlers test it before reading limits.
    ''' </summary>
    Private m_dev As cls9000
    ''' <summary>
    ''' Text of a threshold or span box at the moment it got focus; the Validating handlers write it
    ''' back when they reject an entry.
    ''' </summary>
    Private m_curr_text As String
    ''' <summary>
    ''' Normal box background, copied from nudPos at Load, used by check1st2nd to undo the pink
    ''' highlight.
    ''' </summary>
    Private m_BackColor As System.Drawing.Color
    ''' <summary>
    ''' Outcome of the last check1st2nd run; starts True so a channel never checked counts as valid.
    ''' </summary>
    Private m_1st2nd As Boolean = True
    ''' <summary>
    ''' While True, cmbLK_SelectedIndexChanged returns at once, so filling the list in showMe or
    ''' restoring the selection after a cancelled change does not send anything to the device.
    ''' </summary>
    Private doNot As Boolean
    ''' <summary>
    ''' Intended visibility of cmbLK as set by showMe, kept apart from the control because a
    ''' WinForms control's Visible reads False while its parent is hidden.
    ''' </summary>
    Private m_cmbLK_Visible As Boolean
    ''' <summary>
    ''' Intended visibility of the low span group, kept for the same reason as m_cmbLK_Visible.
    ''' </summary>
    Private m_grpLo_Visible As Boolean

    ''' <summary>
    ''' False when the last check1st2nd found the warning and alarm values in the wrong order for
    ''' the selected alarm type.
    ''' </summary>
    Public ReadOnly Property valid1st2nd() As Boolean
        Get
            valid1st2nd = m_1st2nd
        End Get
    End Property

    ''' <summary>
    ''' Both properties report what showMe decided, not the live Visible of the controls.
    ''' </summary>
    Public ReadOnly Property cmbLK_Visible() As Boolean
        Get
            cmbLK_Visible = m_cmbLK_Visible
        End Get
    End Property
    Public ReadOnly Property grpLo_Visible() As Boolean
        Get
            grpLo_Visible = m_grpLo_Visible
        End Get
    End Property

    ''' <summary>
    ''' Copies the edited values into the buffers of the dev passed in, at the index m_idx saved by
    ''' showMe, so showMe must have loaded this channel first. Each threshold or span text that is
    ''' numeric is converted with Single2Str using the Point of the range its Hi/Lo radio selects.
    ''' Non-numeric text is stored as it stands for thresholds and as asterisks for spans. Any
    ''' exception is logged with its stack trace and reported with a generic message. Buffers
    ''' written before the failure keep their new values.
    ''' </summary>
    Public Sub toBuff(ByRef dev As cls9000)
        Try
            Dim index As Integer = m_idx
            With Me
                ' nudPos counts positions from 1 while cmdUG stores them from 0, so a shown
                ' position of 3 is stored as 2; showMe adds the 1 back.
                dev.cmdUG.R.Ch(index) = nudPos.Value - 1
                ' The gas-list choice is written only under the same condition showMe uses to fill
                ' cmbLK (cmdGM nonzero and an NCF or TEF sensor), and only when something is
                ' selected. cmdLK is indexed by the channel index minus 3 here, in showMe and in
                ' getRatio.
                If .cmbLK.SelectedIndex <> -1 AndAlso dev.cmdGM.R.Ch(index) <> 0 AndAlso
                    (dev.cmdGJ.R.Ch(index).SensorType = cls9000.SensorType.NCF Or _
                    dev.cmdGJ.R.Ch(index).SensorType = cls9000.SensorType.TEF) Then
                    Dim res As cls9000.ResponseByte
                    res.R = .cmbLK.SelectedIndex
                    dev.cmdLK(index - 3) = res
                End If
                ' IIf yields the Object 1 or 0, which is converted on assignment; a checked box
                ' stores 1.
                dev.cmdUZ.R.Ch(index) = IIf(.chkFollower.Checked, 1, 0)
                dev.cmdUS.R.Ch(index) = IIf(.chkSuppress.Checked, 1, 0)

                Dim a7 As cls9000.ResponseA7
                ' The range letter is "H" only when the Hi radio is checked, so a pair with
                ' neither radio checked (after a clear) is written as "L".
                If .rdo1stHi.Checked Then
                    a7.R.Warning.RangeStr = "H"
                Else
                    a7.R.Warning.RangeStr = "L"
                End If
                ' Example: "12.5" with the Hi radio checked is converted with the Hi range's
                ' Point. A non-numeric text such as "--------" or "********" is passed on
                ' unchanged.
                If IsNumeric(.txtWarning.Text) Then
                    If .rdo1stHi.Checked Then
                        a7.R.Warning.Data = Single2Str(CType(.txtWarning.Text, Single), dev.cmdGJ.R.Ch(index).Hi.Point)
                    Else
                        a7.R.Warning.Data = Single2Str(CType(.txtWarning.Text, Single), dev.cmdGJ.R.Ch(index).Lo.Point)
                    End If
                Else
                    a7.R.Warning.Data = .txtWarning.Text
                End If

                If .rdo2ndHi.Checked Then
                    a7.R.Alarm.RangeStr = "H"
                Else
                    a7.R.Alarm.RangeStr = "L"
                End If
                If IsNumeric(.txtAlarm.Text) Then
                    If .rdo2ndHi.Checked Then
                        a7.R.Alarm.Data = Single2Str(CType(.txtAlarm.Text, Single), dev.cmdGJ.R.Ch(index).Hi.Point)
                    Else
                        a7.R.Alarm.Data = Single2Str(CType(.txtAlarm.Text, Single), dev.cmdGJ.R.Ch(index).Lo.Point)
                    End If
                Else
                    a7.R.Alarm.Data = .txtAlarm.Text
                End If

                If .rdoSTELHi.Checked Then
                    a7.R.Stel.RangeStr = "H"
                Else
                    a7.R.Stel.RangeStr = "L"
                End If
                If IsNumeric(.txtSTEL.Text) Then
                    If .rdoSTELHi.Checked Then
                        a7.R.Stel.Data = Single2Str(CType(.txtSTEL.Text, Single), dev.cmdGJ.R.Ch(index).Hi.Point)
                    Else
                        a7.R.Stel.Data = Single2Str(CType(.txtSTEL.Text, Single), dev.cmdGJ.R.Ch(index).Lo.Point)
                    End If
                Else
                    a7.R.Stel.Data = .txtSTEL.Text
                End If

                If .rdoTWAHi.Checked Then
                    a7.R.Twa.RangeStr = "H"
                Else
                    a7.R.Twa.RangeStr = "L"
                End If
                If IsNumeric(.txtTWA.Text) Then
                    If .rdoTWAHi.Checked Then
                        a7.R.Twa.Data = Single2Str(CType(.txtTWA.Text, Single), dev.cmdGJ.R.Ch(index).Hi.Point)
                    Else
                        a7.R.Twa.Data = Single2Str(CType(.txtTWA.Text, Single), dev.cmdGJ.R.Ch(index).Lo.Point)
                    End If
                Else
                    a7.R.Twa.Data = .txtTWA.Text
                End If

                ' When none of the three alarm-type radios is checked, AlarmType keeps the default
                ' value of the freshly declared a7.
                If .rdoH_HH.Checked Then
                    a7.R.AlarmType = enumPeriod.Peak
                ElseIf .rdoL_LL.Checked Then
                    a7.R.AlarmType = enumPeriod.STEL
                ElseIf .rdoL_H.Checked Then
                    a7.R.AlarmType = enumPeriod.TWA
                End If
                ' The record built above replaces cmdA7 for this channel as a whole.
                dev.cmdA7(index) = a7

                Dim sa As cls9000.ResponseSA
                If rdoSpanHi_unitHi.Checked Then
                    sa.R.Hi.RangeStr = "H"
                Else
                    sa.R.Hi.RangeStr = "L"
                End If
                If IsNumeric(.txtHiCalConc.Text) Then
                    If rdoSpanHi_unitHi.Checked Then
                        sa.R.Hi.Data = Single2Str(CType(.txtHiCalConc.Text, Single), dev.cmdGJ.R.Ch(index).Hi.Point)
                    Else
                        sa.R.Hi.Data = Single2Str(CType(.txtHiCalConc.Text, Single), dev.cmdGJ.R.Ch(index).Lo.Point)
                    End If
                Else
                    ' Unlike thresholds, a span concentration that is not a number is stored as
                    ' eight asterisks, whatever the box showed.
                    sa.R.Hi.Data = "********"
                End If
                ' Cylinders are stored as offsets from the letter A, so "C" becomes 2, and showMe
                ' turns the offset back into a letter. An empty combo text makes Asc throw, which
                ' ends the copy in the Catch with the earlier fields already written.
                dev.cmdLQ.R.Hi.Ch(index) = Asc(.cmbHiCylinder.Text) - Asc("A")

                If rdoSpanLo_unitHi.Checked Then
                    sa.R.Lo.RangeStr = "H"
                Else
                    sa.R.Lo.RangeStr = "L"
                End If
                If IsNumeric(.txtLoCalConc.Text) Then
                    If rdoSpanLo_unitHi.Checked Then
                        sa.R.Lo.Data = Single2Str(CType(.txtLoCalConc.Text, Single), dev.cmdGJ.R.Ch(index).Hi.Point)
                    Else
                        sa.R.Lo.Data = Single2Str(CType(.txtLoCalConc.Text, Single), dev.cmdGJ.R.Ch(index).Lo.Point)
                    End If
                Else
                    sa.R.Lo.Data = "********"
                End If
                dev.cmdSA(index) = sa
                dev.cmdLQ.R.Lo.Ch(index) = Asc(.cmbLoCylinder.Text) - Asc("A")
                ' The alternate-gas flag takes the checkbox only when cmdI2C is 1 for the channel;
                ' otherwise it is forced to 0, matching showMe, which hides and clears the box in
                ' that case.
                If dev.cmdI2C(index) = 1 Then
                    dev.cmdI2(index) = IIf(.chkAltGas.Checked, 1, 0)
                Else
                    dev.cmdI2(index) = 0
                End If
            End With
        Catch ex As Exception
            ' Logging comes before the message box, so the stack trace is kept even if the user
            ' dismisses the dialog.
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbNewLine & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "toBuff", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' With clear True, showMe blanks the controls to defaults without storing dev or Idx; only
    ''' cmdGJ (and cmdGM when loading) are read at the end to decide whether the group shows. With
    ''' clear False, it stores dev and Idx and loads the title, gas list, thresholds and alarm type.
    ''' When restore is also False, it loads position, follower, suppress and the whole calibration
    ''' part too. restore True keeps the user's current position, flags, spans and cylinders. Errors
    ''' are logged and reported like toBuff.
    ''' </summary>
    Public Sub showMe(ByRef dev As cls9000, ByVal Idx As Integer, ByVal clear As Boolean, ByVal restore As Boolean)
        Try
            With Me

                ' The follower option never applies to channel 0, whether clearing or loading.
                If Idx = 0 Then
                    .chkFollower.Visible = False
                Else
                    .chkFollower.Visible = True
                End If
                If clear Then
                    .grpCh.Text = ""
                    .cmbLK.Visible = False
                    m_cmbLK_Visible = False
                    ' Cleared defaults: position Idx + 1, follower on for every channel but 0,
                    ' suppress on, every text blank and every radio unchecked.
                    .nudPos.Value = Idx + 1
                    If Idx = 0 Then
                        .chkFollower.Checked = False
                    Else
                        .chkFollower.Checked = True
                    End If
                    .chkSuppress.Checked = True

                    .txtWarning.Text = ""
                    .txtAlarm.Text = ""
                    .txtSTEL.Text = ""
                    .txtTWA.Text = ""

                    .txtHiCalConc.Text = ""
                    .cmbHiCylinder.SelectedIndex = -1
                    .txtLoCalConc.Text = ""
                    .cmbLoCylinder.SelectedIndex = -1

                    ' Unchecking the radios raises their CheckedChanged handlers, which read
                    ' m_dev, so these lines expect a channel to have been loaded before.
                    .rdoSTELHi.Checked = False : .rdoSTELLo.Checked = False
                    .rdoTWAHi.Checked = False : .rdoTWALo.Checked = False
                    .rdo1stHi.Checked = False : .rdo1stLo.Checked = False
                    .rdo2ndHi.Checked = False : .rdo2ndLo.Checked = False
                    .rdoH_HH.Checked = False : .rdoL_LL.Checked = False : .rdoL_H.Checked = False

                    .txtHiCalConc.Text = ""
                    .rdoSpanHi_unitHi.Checked = False : .rdoSpanHi_unitLo.Checked = False
                    .cmbHiCylinder.SelectedIndex = -1
                    .txtLoCalConc.Text = ""
                    .rdoSpanLo_unitLo.Checked = False : .rdoSpanLo_unitHi.Checked = False
                    .cmbLoCylinder.SelectedIndex = -1

                    .chkAltGas.Checked = False
                Else
                    ' Stored before any buffer is read, because checking radios below fires
                    ' handlers that read m_dev and m_idx.
                    m_dev = dev
                    m_idx = Idx

                    'G/M
                    If m_dev.cmdB9(m_idx).R.Lower.RangeStr = m_dev.cmdB9(m_idx).R.Upper.RangeStr Then
                        ' When cmdB9's lower and upper limits name the same range letter, only
                        ' that range is allowed, so the Hi/Lo choice for all four thresholds is
                        ' hidden.
                        .rdoSTELHi.Visible = False : .rdoSTELLo.Visible = False
                        .rdoTWAHi.Visible = False : .rdoTWALo.Visible = False
                        .rdo1stHi.Visible = False : .rdo1stLo.Visible = False
                        .rdo2ndHi.Visible = False : .rdo2ndLo.Visible = False
                    Else
                        .rdoSTELHi.Visible = True : .rdoSTELLo.Visible = True
                        .rdoTWAHi.Visible = True : .rdoTWALo.Visible = True
                        .rdo1stHi.Visible = True : .rdo1stLo.Visible = True
                        .rdo2ndHi.Visible = True : .rdo2ndLo.Visible = True
                    End If
                    ' Title is GasName3 alone, or GasName3 followed by GasName in parentheses when
                    ' the two differ after trimming; e.g. "AB" and "ABC" give "AB(ABC)".
                    If Trim(dev.cmdGJ.R.Ch(Idx).GasName) <> Trim(dev.cmdGJ.R.Ch(Idx).GasName3) Then
                        .grpCh.Text = dev.cmdGJ.R.Ch(Idx).GasName3 & "(" & dev.cmdGJ.R.Ch(Idx).GasName & ")"
                    Else
                        .grpCh.Text = dev.cmdGJ.R.Ch(Idx).GasName3
                    End If
                    ' Each range's full scale is formatted by GasValue with its Point and Unit
                    ' plus a trailing space. A double-range channel shows "low / high" after two
                    ' spaces, any other channel only the high text.
                    Dim spanLow_unit As String = GasValue(dev.cmdGJ.R.Ch(Idx).Lo.FullScale, dev.cmdGJ.R.Ch(Idx).Lo.Point, dev.cmdGJ.R.Ch(Idx).Lo.Unit) & " "
                    Dim spanHigh_unit As String = GasValue(dev.cmdGJ.R.Ch(Idx).Hi.FullScale, dev.cmdGJ.R.Ch(Idx).Hi.Point, dev.cmdGJ.R.Ch(Idx).Hi.Unit) & " "
                    If dev.cmdGJ.R.Ch(Idx).DoubleRange <> 0 Then
                        With .grpCh
                            .Text = .Text & "  " & spanLow_unit & " / " & spanHigh_unit
                        End With
                    Else
                        With .grpCh
                            .Text = .Text & "  " & spanHigh_unit
                        End With
                    End If
                    ' cmdIG(2, Idx) is split into characters 1 to 3 and 4 to 13. When the first
                    ' part differs from GasName3, it is appended in brackets. Otherwise the second
                    ' part is appended when it differs from GasName, so at most one bracket is
                    ' ever added.
                    If Trim(Mid(dev.cmdIG(2, Idx), 1, 3)) <> Trim(dev.cmdGJ.R.Ch(Idx).GasName3) Then
                        With .grpCh
                            .Text = .Text & " [ " & Trim(Mid(dev.cmdIG(2, Idx), 1, 3)) & " ] "
                        End With
                    Else
                        If Trim(Mid(dev.cmdIG(2, Idx), 4, 10)) <> Trim(dev.cmdGJ.R.Ch(Idx).GasName) Then
                            With .grpCh
                                .Text = .Text & " [  " & Trim(Mid(dev.cmdIG(2, Idx), 4, 10)) & " ] "
                            End With
                        End If
                    End If
                    ' doNot is set before the list is cleared and refilled, so the resulting index
                    ' changes do not reach the write-to-device handler. The list is filled even
                    ' for user and maintenance password types, which only hides it.
                    If dev.cmdGM.R.Ch(Idx) <> 0 AndAlso _
                        (dev.cmdGJ.R.Ch(Idx).SensorType = cls9000.SensorType.NCF Or _
                        dev.cmdGJ.R.Ch(Idx).SensorType = cls9000.SensorType.TEF) Then
                        doNot = True
                        If g_PasswordType = enumPasswordTypes.enumUser OrElse _
                            g_PasswordType = enumPasswordTypes.enumMaintenance Then
                        Else
                            .cmbLK.Visible = True
                            m_cmbLK_Visible = True
                        End If
                        .cmbLK.Items.Clear()
                        For i = 0 To dev.cmdL9(Idx).R.List.Length - 1
                            .cmbLK.Items.Add(dev.cmdL9(Idx).R.List(i).GasName)
                        Next
                        ' A stored choice beyond the end of the list leaves no selection (index -1
                        ' after Items.Clear). Tag records the index shown now, so a cancelled
                        ' change can return to it.
                        If dev.cmdLK(Idx - 3).R <= (dev.cmdL9(Idx).R.List.Length - 1) Then
                            .cmbLK.SelectedIndex = dev.cmdLK(Idx - 3).R
                        End If
                        .cmbLK.Tag = .cmbLK.SelectedIndex
                        doNot = False
                    End If
                    ' The sensor type is shown as text only; toBuff never writes it back.
                    .txtType.Text = SensorTypeStr(dev.cmdGJ.R.Ch(Idx).SensorType)


                    ' A stored position outside nudPos's range makes Value throw. That is caught
                    ' here, the caption of Label47 is added to g_Fails, and loading goes on with
                    ' Tag holding the old position.
                    If Not restore Then
                        Try
                            .nudPos.Value = dev.cmdUG.R.Ch(Idx) + 1
                        Catch ex As Exception
                            g_Fails &= vbNewLine & .Label47.Text
                        End Try
                        ' Tag keeps the loaded position so nudPos_Validating can pass both the old
                        ' and the new value to ReorderPos.
                        .nudPos.Tag = .nudPos.Value
                        .chkFollower.Checked = IIf(dev.cmdUZ.R.Ch(Idx) = 1, True, False)
                        .chkSuppress.Checked = IIf(dev.cmdUS.R.Ch(Idx) = 1, True, False)
                    End If


                    Dim sText As String
                    '1st
                    sText = Trim(dev.cmdA7(Idx).R.Warning.Data)
                    ' Numeric data is converted by Str2Single with the Point of the range its
                    ' RangeStr names, then formatted by GasValue. Non-numeric data is shown raw.
                    ' Either way the range letter checks a radio, which runs
                    ' rdo1st2nd_CheckedChanged and may clamp the value into that range.
                    If IsNumeric(sText) Then
                        If dev.cmdA7(Idx).R.Warning.RangeStr = "H" Then
                            .txtWarning.Text = GasValue(Str2Single(sText, dev.cmdGJ.R.Ch(Idx).Hi.Point), dev.cmdGJ.R.Ch(Idx).Hi.Point)
                            .rdo1stHi.Checked = True
                        Else
                            .txtWarning.Text = GasValue(Str2Single(sText, dev.cmdGJ.R.Ch(Idx).Lo.Point), dev.cmdGJ.R.Ch(Idx).Lo.Point)
                            .rdo1stLo.Checked = True
                        End If
                    Else
                        .txtWarning.Text = sText
                        If dev.cmdA7(Idx).R.Warning.RangeStr = "H" Then
                            .rdo1stHi.Checked = True
                        Else
                            .rdo1stLo.Checked = True
                        End If
                    End If
                    '2nd
                    sText = Trim(dev.cmdA7(Idx).R.Alarm.Data)
                    If IsNumeric(sText) Then
                        If dev.cmdA7(Idx).R.Alarm.RangeStr = "H" Then
                            .txtAlarm.Text = GasValue(Str2Single(sText, dev.cmdGJ.R.Ch(Idx).Hi.Point), dev.cmdGJ.R.Ch(Idx).Hi.Point)
                            .rdo2ndHi.Checked = True
                        Else
                            .txtAlarm.Text = GasValue(Str2Single(sText, dev.cmdGJ.R.Ch(Idx).Lo.Point), dev.cmdGJ.R.Ch(Idx).Lo.Point)
                            .rdo2ndLo.Checked = True
                        End If
                    Else
                        .txtAlarm.Text = sText
                        If dev.cmdA7(Idx).R.Alarm.RangeStr = "H" Then
                            .rdo2ndHi.Checked = True
                        Else
                            .rdo2ndLo.Checked = True
                        End If
                    End If

                    '87 STEL
                    sText = Trim(dev.cmdA7(Idx).R.Stel.Data)
                    If IsNumeric(sText) Then
                        If dev.cmdA7(Idx).R.Stel.RangeStr = "H" Then
                            .txtSTEL.Text = GasValue(Str2Single(sText, dev.cmdGJ.R.Ch(Idx).Hi.Point), dev.cmdGJ.R.Ch(Idx).Hi.Point)
                            .rdoSTELHi.Checked = True
                        Else
                            .txtSTEL.Text = GasValue(Str2Single(sText, dev.cmdGJ.R.Ch(Idx).Lo.Point), dev.cmdGJ.R.Ch(Idx).Lo.Point)
                            .rdoSTELLo.Checked = True
                        End If
                    Else
                        .txtSTEL.Text = sText
                        ' A STEL value of eight dashes makes the box read-only, and
                        ' txtAlarm_Validating skips read-only boxes.
                        If sText = "--------" Then
                            .txtSTEL.ReadOnly = True
                        End If
                        If dev.cmdA7(Idx).R.Stel.RangeStr = "H" Then
                            .rdoSTELHi.Checked = True
                        Else
                            .rdoSTELLo.Checked = True
                        End If
                    End If
                    '87 TWA
                    sText = Trim(dev.cmdA7(Idx).R.Twa.Data)
                    If IsNumeric(sText) Then
                        If dev.cmdA7(Idx).R.Twa.RangeStr = "H" Then
                            .txtTWA.Text = GasValue(Str2Single(sText, dev.cmdGJ.R.Ch(Idx).Hi.Point), dev.cmdGJ.R.Ch(Idx).Hi.Point)
                            .rdoTWAHi.Checked = True
                        Else
                            .txtTWA.Text = GasValue(Str2Single(sText, dev.cmdGJ.R.Ch(Idx).Lo.Point), dev.cmdGJ.R.Ch(Idx).Lo.Point)
                            .rdoTWALo.Checked = True
                        End If
                    Else
                        .txtTWA.Text = sText
                        ' Same read-only rule for TWA as for STEL.
                        If sText = "--------" Then
                            .txtTWA.ReadOnly = True
                        End If
                        If dev.cmdA7(Idx).R.Twa.RangeStr = "H" Then
                            .rdoTWAHi.Checked = True
                        Else
                            .rdoTWALo.Checked = True
                        End If
                    End If
                    ' An AlarmType outside the three known periods leaves the alarm-type radios as
                    ' they were.
                    Select Case dev.cmdA7(Idx).R.AlarmType
                        Case enumPeriod.Peak
                            .rdoH_HH.Checked = True
                        Case enumPeriod.STEL
                            .rdoL_LL.Checked = True
                        Case enumPeriod.TWA
                            .rdoL_H.Checked = True
                    End Select
                End If
                ' The calibration part loads only on a full load, never on clear or restore.
                If Not clear And Not restore Then

                    ' DoubleCal 1 shows both span groups, with the high one titled by message
                    ' String30. Any other value shows only the high group, untitled, and records
                    ' the low group as hidden.
                    If dev.cmdS4(Idx).R.DoubleCal = 1 Then
                        grpHi.Visible = True : grpHi.Text = g_ClsAppMessage.GetMessage("String30") : grpLo.Visible = True : m_grpLo_Visible = True

                        ' As for thresholds, matching cmdS4 range letters leave a single allowed
                        ' range and hide that pair's radios.
                        If dev.cmdS4(Idx).R.LoLower.RangeStr = dev.cmdS4(Idx).R.LoUpper.RangeStr Then
                            .rdoSpanLo_unitHi.Visible = False : .rdoSpanLo_unitLo.Visible = False
                        Else
                            .rdoSpanLo_unitHi.Visible = True : .rdoSpanLo_unitLo.Visible = True
                        End If
                    Else
                        grpHi.Visible = True : grpHi.Text = "" : grpLo.Visible = False : m_grpLo_Visible = False
                    End If
                    If dev.cmdS4(Idx).R.HiLower.RangeStr = dev.cmdS4(Idx).R.HiUpper.RangeStr Then
                        .rdoSpanHi_unitLo.Visible = False : .rdoSpanHi_unitHi.Visible = False
                    Else
                        .rdoSpanHi_unitLo.Visible = True : .rdoSpanHi_unitHi.Visible = True
                    End If

                    Dim sText As String
                    ' SA
                    sText = Trim(dev.cmdSA(Idx).R.Hi.Data)
                    ' Span concentrations use the same Point/GasValue conversion and radio
                    ' selection as the thresholds; the radios fire
                    ' rdoSpanHi_unitLo_CheckedChanged, which clamps the value.
                    If IsNumeric(sText) Then
                        If dev.cmdSA(Idx).R.Hi.RangeStr = "H" Then
                            .txtHiCalConc.Text = GasValue(Str2Single(sText, dev.cmdGJ.R.Ch(Idx).Hi.Point), dev.cmdGJ.R.Ch(Idx).Hi.Point)
                            .rdoSpanHi_unitHi.Checked = True
                        Else
                            .txtHiCalConc.Text = GasValue(Str2Single(sText, dev.cmdGJ.R.Ch(Idx).Lo.Point), dev.cmdGJ.R.Ch(Idx).Lo.Point)
                            .rdoSpanHi_unitLo.Checked = True
                        End If
                    Else
                        .txtHiCalConc.Text = sText
                        If dev.cmdSA(Idx).R.Hi.RangeStr = "H" Then
                            .rdoSpanHi_unitHi.Checked = True
                        Else
                            .rdoSpanHi_unitLo.Checked = True
                        End If
                    End If

                    ' Both combos list the letters from "A" plus the lower bound to "A" plus the
                    ' upper bound inclusive; e.g. bounds 0 and 2 give A, B and C.
                    .cmbHiCylinder.Items.Clear()
                    .cmbLoCylinder.Items.Clear()

                    For i As Integer = dev.cmdLY.R.Lower.Ch(m_idx) To dev.cmdLY.R.Upper.Ch(m_idx)
                        .cmbHiCylinder.Items.Add(Chr(Asc("A") + i))
                        .cmbLoCylinder.Items.Add(Chr(Asc("A") + i))
                    Next
                    ' Setting Text selects the matching letter or leaves index -1, in which case
                    ' the first item is taken. If the low letter then equals the high one,
                    ' cmbHiCylinder_SelectedIndexChanged moves the high combo to the next item,
                    ' e.g. both stored as 1 leaves low B and high C, or A when B is last.
                    .cmbHiCylinder.Text = Chr(Asc("A") + dev.cmdLQ.R.Hi.Ch(m_idx))
                    If .cmbHiCylinder.SelectedIndex = -1 Then .cmbHiCylinder.SelectedIndex = 0
                    .cmbLoCylinder.Text = Chr(Asc("A") + dev.cmdLQ.R.Lo.Ch(m_idx))
                    If .cmbLoCylinder.SelectedIndex = -1 Then .cmbLoCylinder.SelectedIndex = 0

                    If dev.cmdS4(Idx).R.DoubleCal = 1 Then
                        'SA
                        sText = Trim(dev.cmdSA(Idx).R.Lo.Data)
                        If IsNumeric(sText) Then
                            If dev.cmdSA(Idx).R.Lo.RangeStr = "H" Then
                                .txtLoCalConc.Text = GasValue(Str2Single(sText, dev.cmdGJ.R.Ch(Idx).Hi.Point), dev.cmdGJ.R.Ch(Idx).Hi.Point)
                                .rdoSpanLo_unitHi.Checked = True
                            Else
                                .txtLoCalConc.Text = GasValue(Str2Single(sText, dev.cmdGJ.R.Ch(Idx).Lo.Point), dev.cmdGJ.R.Ch(Idx).Lo.Point)
                                .rdoSpanLo_unitLo.Checked = True
                            End If
                        Else
                            .txtLoCalConc.Text = sText
                            If dev.cmdSA(Idx).R.Lo.RangeStr = "H" Then
                                .rdoSpanLo_unitHi.Checked = True
                            Else
                                .rdoSpanLo_unitLo.Checked = True
                            End If
                        End If

                    Else
                        ' A single-calibration channel shows dashes in the low span box, which
                        ' toBuff stores as asterisks since the text is not numeric.
                        .txtLoCalConc.Text = "--------"
                        .rdoSpanLo_unitHi.Checked = True
                    End If

                    ' The alternate-gas option is offered only when cmdI2C is 1; otherwise it is
                    ' hidden and unchecked so toBuff writes 0.
                    If dev.cmdI2C(Idx) = 1 Then
                        .chkAltGas.Visible = True
                        .chkAltGas.Checked = IIf(dev.cmdI2(Idx) = 0, False, True)
                    Else
                        .chkAltGas.Visible = False
                        .chkAltGas.Checked = False
                    End If
                End If
                ' A loaded channel that GM switches off is hidden, as is one without a gas ("---").
                .grpCh.Visible = IIf((Not clear AndAlso dev.cmdGM.R.Ch(Idx) = 0) OrElse dev.cmdGJ.R.Ch(Idx).GasName3 = "---", False, True)

            End With
        Catch ex As Exception
            ' Errors from any step, including the handlers fired by setting controls, end the load
            ' here with the controls partly filled.
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbNewLine & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "showMe", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Records the box's text before editing so a rejected entry can be put back; sender is
    ''' late-bound and the handler is shared by all six value boxes.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHiCalConc.GotFocus, txtLoCalConc.GotFocus, _
        txtWarning.GotFocus, txtAlarm.GotFocus, _
        txtTWA.GotFocus, txtSTEL.GotFocus
        m_curr_text = sender.text
    End Sub

    ''' <summary>
    ''' Selects which limit pair CheckLimitValue reads: cmdB9 for thresholds, the cmdS4 Hi pair for
    ''' the high span, the cmdS4 Lo pair for the low span.
    ''' </summary>
    Public Enum enumLimitType
        enumAlarm
        enumSpanHi
        enumSpanLo
    End Enum

    ''' <summary>
    ''' Checks a value against the limit pair of the given type, which is taken for channel m_idx of
    ''' m_dev, and against the rules for crossing between the Lo and Hi ranges. It returns True with
    ''' Limit equal to the input, or False with Limit set to the boundary that was crossed. The
    ''' validators call it only when the pair's two range letters differ. The radio handlers call it
    ''' every time and write Limit back, so switching a range pulls the value into it.
    ''' </summary>
    Private Function CheckLimitValue(ByVal tmpSng As Single, ByVal rdoHi As System.Windows.Forms.RadioButton, ByVal rdoLo As System.Windows.Forms.RadioButton, ByVal type As enumLimitType, Optional ByRef Limit As Single = 0) As Boolean
        Dim spanHi_unit As String = m_dev.cmdGJ.R.Ch(m_idx).Hi.Unit
        Dim spanLo_unit As String = m_dev.cmdGJ.R.Ch(m_idx).Lo.Unit

        ' Limit starts as the input, so a True result returns it unchanged; the later
        ' CreateDenstSend roundings update only the ByVal tmpSng used by the following checks,
        ' never Limit.
        Limit = tmpSng
        Dim minVal1, maxVal1 As Single
        ' Each bound is converted with the Point of the range its own RangeStr names, independent
        ' of which radio is checked.
        If type = enumLimitType.enumAlarm Then
            'g/m
            If m_dev.cmdB9(m_idx).R.Lower.RangeStr = "H" Then
                minVal1 = Str2Single(m_dev.cmdB9(m_idx).R.Lower.Data, m_dev.cmdGJ.R.Ch(m_idx).Hi.Point)
            Else
                minVal1 = Str2Single(m_dev.cmdB9(m_idx).R.Lower.Data, m_dev.cmdGJ.R.Ch(m_idx).Lo.Point)
            End If
            If m_dev.cmdB9(m_idx).R.Upper.RangeStr = "H" Then
                maxVal1 = Str2Single(m_dev.cmdB9(m_idx).R.Upper.Data, m_dev.cmdGJ.R.Ch(m_idx).Hi.Point)
            Else
                maxVal1 = Str2Single(m_dev.cmdB9(m_idx).R.Upper.Data, m_dev.cmdGJ.R.Ch(m_idx).Lo.Point)
            End If
        ElseIf type = enumLimitType.enumSpanHi Then
            If m_dev.cmdS4(m_idx).R.HiLower.RangeStr = "H" Then
                minVal1 = Str2Single(m_dev.cmdS4(m_idx).R.HiLower.Data, m_dev.cmdGJ.R.Ch(m_idx).Hi.Point)
            Else
                minVal1 = Str2Single(m_dev.cmdS4(m_idx).R.HiLower.Data, m_dev.cmdGJ.R.Ch(m_idx).Lo.Point)
            End If
            If m_dev.cmdS4(m_idx).R.HiUpper.RangeStr = "H" Then
                maxVal1 = Str2Single(m_dev.cmdS4(m_idx).R.HiUpper.Data, m_dev.cmdGJ.R.Ch(m_idx).Hi.Point)
            Else
                maxVal1 = Str2Single(m_dev.cmdS4(m_idx).R.HiUpper.Data, m_dev.cmdGJ.R.Ch(m_idx).Lo.Point)
            End If
        ElseIf type = enumLimitType.enumSpanLo Then
            If m_dev.cmdS4(m_idx).R.LoLower.RangeStr = "H" Then
                minVal1 = Str2Single(m_dev.cmdS4(m_idx).R.LoLower.Data, m_dev.cmdGJ.R.Ch(m_idx).Hi.Point)
            Else
                minVal1 = Str2Single(m_dev.cmdS4(m_idx).R.LoLower.Data, m_dev.cmdGJ.R.Ch(m_idx).Lo.Point)
            End If
            If m_dev.cmdS4(m_idx).R.LoUpper.RangeStr = "H" Then
                maxVal1 = Str2Single(m_dev.cmdS4(m_idx).R.LoUpper.Data, m_dev.cmdGJ.R.Ch(m_idx).Hi.Point)
            Else
                maxVal1 = Str2Single(m_dev.cmdS4(m_idx).R.LoUpper.Data, m_dev.cmdGJ.R.Ch(m_idx).Lo.Point)
            End If
        End If
        ' Ratio of the channel's gas from the cmdL9 list, matched by name, used only for ppm
        ' conversions between differing units.
        Dim ratio As UInt32 = getRatio(m_idx, False)

        'lower

        If (((type = enumLimitType.enumAlarm) And m_dev.cmdB9(m_idx).R.Lower.RangeStr = "L") _
            Or ((type = enumLimitType.enumSpanHi) And m_dev.cmdS4(m_idx).R.HiLower.RangeStr = "L") _
            Or ((type = enumLimitType.enumSpanLo) And m_dev.cmdS4(m_idx).R.LoLower.RangeStr = "L")) Then

            ' Runs only when the lower limit is in the Lo range. With the Lo radio the value must
            ' lie between minVal1 and the Lo full scale; e.g. Lo full scale 100 and an entry of
            ' 150 give False with Limit 100.
            If rdoLo.Checked Then
                If minVal1 >= 0 AndAlso tmpSng < minVal1 Then
                    Limit = minVal1
                    Return False
                End If
                If tmpSng > m_dev.cmdGJ.R.Ch(m_idx).Lo.FullScale Then
                    Limit = m_dev.cmdGJ.R.Ch(m_idx).Lo.FullScale
                    Return False
                End If
                tmpSng = CreateDenstSend(tmpSng, m_dev.cmdGJ.R.Ch(m_idx).Lo.Digit)
            Else
                'unit
                Dim hiDigit, maxLoVal As Single
                ' With the Hi radio, the value must exceed the whole Lo range by at least one Hi
                ' digit. With equal units, Lo full scale 100 and Hi digit 1 make 101 the smallest
                ' accepted entry, so 50 gives False with Limit 101. With differing units the
                ' comparison is made after ppmVal conversion, and the limit is converted back with
                ' ppm2unitVal and rounded to the Hi digit.
                maxLoVal = m_dev.cmdGJ.R.Ch(m_idx).Lo.FullScale
                hiDigit = m_dev.cmdGJ.R.Ch(m_idx).Hi.Digit
                If Not (spanHi_unit = spanLo_unit) Then
                    Dim ppmVal1, ppmVal2 As Single
                    ppmVal1 = ppmVal(tmpSng, spanHi_unit, ratio)
                    ppmVal2 = ppmVal(hiDigit, spanHi_unit, ratio)
                    ppmVal2 += ppmVal(maxLoVal, spanLo_unit, ratio)

                    If ppmVal2 >= 0 AndAlso ppmVal1 < ppmVal2 Then
                        Limit = ppm2unitVal(ppmVal2, spanHi_unit, ratio)
                        Limit = CreateDenstSend(Limit, hiDigit)
                        Return False
                    End If
                Else
                    If minVal1 >= 0 AndAlso tmpSng < minVal1 Then
                        Limit = minVal1
                        Return False
                    End If
                    Dim maxVal As Single = maxLoVal + hiDigit
                    If tmpSng < maxVal Then
                        Limit = maxVal
                        Return False
                    End If
                End If
                'digit
                tmpSng = CreateDenstSend(tmpSng, hiDigit)
            End If
        End If
        'upper
        If (((type = enumLimitType.enumAlarm) And m_dev.cmdB9(m_idx).R.Upper.RangeStr = "H") _
            Or ((type = enumLimitType.enumSpanHi) And m_dev.cmdS4(m_idx).R.HiUpper.RangeStr = "H") _
            Or ((type = enumLimitType.enumSpanLo) And m_dev.cmdS4(m_idx).R.LoUpper.RangeStr = "H")) Then
            ' Runs only when the upper limit is in the Hi range. With the Hi radio the value is
            ' capped at maxVal1; e.g. maxVal1 2000 and an entry of 2500 give False with Limit
            ' 2000.
            If rdoHi.Checked Then
                If maxVal1 >= 0 AndAlso tmpSng > maxVal1 Then
                    Limit = maxVal1
                    Return False
                End If
                tmpSng = CreateDenstSend(tmpSng, m_dev.cmdGJ.R.Ch(m_idx).Hi.Digit)
            Else
                ' With the Lo radio the value may not exceed the Lo full scale. For differing
                ' units the comparison is in ppm and the cap is converted back to the Lo unit and
                ' rounded to the Lo digit.
                Dim maxVal As Single = m_dev.cmdGJ.R.Ch(m_idx).Lo.FullScale
                Dim maxLoVal As Single = ppmVal(maxVal, spanLo_unit, ratio)
                If Not (spanHi_unit = spanLo_unit) Then
                    Dim ppmVal1 As Single = ppmVal(tmpSng, spanLo_unit, ratio)

                    If maxLoVal >= 0 AndAlso ppmVal1 > maxLoVal Then
                        Limit = ppm2unitVal(maxLoVal, spanLo_unit, ratio)
                        Limit = CreateDenstSend(Limit, m_dev.cmdGJ.R.Ch(m_idx).Lo.Digit)
                        Return False
                    End If
                Else
                    If maxVal1 >= 0 AndAlso tmpSng > maxVal Then
                        Limit = maxVal
                        Return False
                    End If

                    If minVal1 >= 0 AndAlso tmpSng < minVal1 Then
                        Limit = minVal1
                        Return False
                    End If
                End If
                tmpSng = CreateDenstSend(tmpSng, m_dev.cmdGJ.R.Ch(m_idx).Lo.Digit)
            End If
        End If
        ' Reached when no checked bound was crossed, including the case where neither block ran
        ' because the lower letter is "H" and the upper "L". A negative minVal1 or maxVal1 turns
        ' that bound off throughout.
        Return True

    End Function
    ''' <summary>
    ''' Validates the warning, alarm, STEL and TWA boxes against the channel's cmdB9 limits and the
    ''' range chosen by each box's radio pair. A rejected entry gets its focus-time text back, and
    ''' e.Cancel keeps the focus in the box. An accepted number is rounded and rewritten in the
    ''' range's format.
    ''' </summary>
    Private Sub txtAlarm_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAlarm.Validating, txtWarning.Validating, _
         txtTWA.Validating, txtSTEL.Validating
        ' Boxes set read-only by showMe (values shown as "--------") are not validated, nor the boxes
        ' of a channel never shown with data (closing the program validates every box).
        If sender.ReadOnly Or m_dev Is Nothing Then
            Exit Sub
        End If
        Dim limitHi, limitLo As System.Windows.Forms.RadioButton
        limitHi = Nothing : limitLo = Nothing
        Dim skip_num As Boolean
        ' Each box is paired with its own Hi/Lo radios. skip_num marks STEL and TWA, whose blank
        ' or non-numeric entries are accepted as asterisks.
        If sender Is txtWarning Then
            limitHi = rdo1stHi
            limitLo = rdo1stLo
            skip_num = False
        ElseIf sender Is txtAlarm Then
            limitHi = rdo2ndHi
            limitLo = rdo2ndLo
            skip_num = False
        ElseIf sender Is txtSTEL Then
            limitHi = rdoSTELHi
            limitLo = rdoSTELLo
            skip_num = True
        ElseIf sender Is txtTWA Then
            limitHi = rdoTWAHi
            limitLo = rdoTWALo
            skip_num = True
        End If
        Dim maxVal1, minVal1 As Single
        Dim tmpStr As String
        Dim orientate As String
        ' Matching cmdB9 letters put that single allowed range in orientate and the checks are
        ' made inline below. Differing letters leave it empty and hand the cross-range rules to
        ' CheckLimitValue.
        If m_dev.cmdB9(m_idx).R.Lower.RangeStr = m_dev.cmdB9(m_idx).R.Upper.RangeStr Then
            orientate = m_dev.cmdB9(m_idx).R.Lower.RangeStr
        Else
            orientate = ""
        End If
        Dim maxVal As Single
        Dim Digit As Single
        Dim point As Integer
        ' Full scale, digit and Point come from the range whose radio is checked; with neither
        ' radio checked the Lo range is used.
        If limitHi.Checked Then
            maxVal = m_dev.cmdGJ.R.Ch(m_idx).Hi.FullScale
            Digit = m_dev.cmdGJ.R.Ch(m_idx).Hi.Digit
            point = m_dev.cmdGJ.R.Ch(m_idx).Hi.Point
        Else
            maxVal = m_dev.cmdGJ.R.Ch(m_idx).Lo.FullScale
            Digit = m_dev.cmdGJ.R.Ch(m_idx).Lo.Digit
            point = m_dev.cmdGJ.R.Ch(m_idx).Lo.Point
        End If
        If m_dev.cmdB9(m_idx).R.Lower.RangeStr = "H" Then
            minVal1 = Str2Single(m_dev.cmdB9(m_idx).R.Lower.Data, m_dev.cmdGJ.R.Ch(m_idx).Hi.Point)
        Else
            minVal1 = Str2Single(m_dev.cmdB9(m_idx).R.Lower.Data, m_dev.cmdGJ.R.Ch(m_idx).Lo.Point)
        End If
        If m_dev.cmdB9(m_idx).R.Upper.RangeStr = "H" Then
            maxVal1 = Str2Single(m_dev.cmdB9(m_idx).R.Upper.Data, m_dev.cmdGJ.R.Ch(m_idx).Hi.Point)
        Else
            maxVal1 = Str2Single(m_dev.cmdB9(m_idx).R.Upper.Data, m_dev.cmdGJ.R.Ch(m_idx).Lo.Point)
        End If

        tmpStr = sender.text
        If Len(Trim(tmpStr)) > 0 Then
            If IsNumeric(tmpStr) Then
                ' Numbers must lie from 0 to the chosen range's full scale. E.g. with full scale
                ' 1000, both -1 and 1200 are rejected. An accepted number is rounded to the
                ' range's digit before the limit checks.
                If CType(tmpStr, Single) >= 0 And CType(tmpStr, Single) <= maxVal Then
                    Dim tmpSng As Single = CreateDenstSend(CType(tmpStr, Single), Digit)

                    If Not (orientate = "") Then
                        If orientate = "L" Then
                            ' With a single allowed range, choosing the other range's radio is
                            ' rejected outright. Then the rounded value must lie within minVal1
                            ' and maxVal1 wherever those are not negative.
                            If limitHi.Checked Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                            If minVal1 >= 0 AndAlso tmpSng < minVal1 Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                            If maxVal1 >= 0 AndAlso tmpSng > maxVal1 Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                        ElseIf orientate = "H" Then
                            If limitLo.Checked Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                            If minVal1 >= 0 AndAlso tmpSng < minVal1 Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                            If maxVal1 >= 0 AndAlso tmpSng > maxVal1 Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    Else
                        If CheckLimitValue(tmpSng, limitHi, limitLo, enumLimitType.enumAlarm) = False Then
                            sender.text = m_curr_text
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                    ' The rounded value, not the typed text, is what stays in the box, formatted
                    ' with the range's Point.
                    sender.text = GasValueAtFormat(tmpSng, point)
                Else
                    sender.text = m_curr_text
                    e.Cancel = True
                End If

            Else
                ' STEL and TWA turn any non-numeric or blank entry into asterisks, which toBuff
                ' passes on as text. Warning and alarm must hold numbers.
                If skip_num Then
                    sender.text = "********"
                Else
                    sender.text = m_curr_text
                    e.Cancel = True
                End If
            End If
        Else
            If skip_num Then
                sender.text = "********"
            Else
                sender.text = m_curr_text
                e.Cancel = True
            End If
        End If
        ' Re-checks the warning/alarm order after either threshold changes, when both are numbers;
        ' check1st2nd would throw otherwise.
        If (sender Is txtWarning Or sender Is txtAlarm) AndAlso _
            IsNumeric(txtAlarm.Text) AndAlso IsNumeric(txtWarning.Text) Then
            check1st2nd()
        End If

    End Sub
    ''' <summary>
    ''' Picks an entry of the channel's cmdL9 gas list and returns its ratio for the conversion
    ''' standard chosen by cmdLJ. With forSpan set on an NCF or TEF channel, the entry is the one
    ''' selected in cmdLK. Otherwise it is the first entry whose trimmed name equals the channel's
    ''' GasName, or entry 0 when none matches. Every caller here passes m_idx.
    ''' </summary>
    Public Function getRatio(ByVal idx As Integer, ByVal forSpan As Boolean) As UInt32
        Dim tmpPos As Integer = 0
        If forSpan _
        AndAlso (m_dev.cmdGJ.R.Ch(idx).SensorType = cls9000.SensorType.NCF Or _
            m_dev.cmdGJ.R.Ch(idx).SensorType = cls9000.SensorType.TEF) Then
            tmpPos = m_dev.cmdLK(idx - 3).R
        Else
            tmpPos = 0
            For i = 0 To m_dev.cmdL9(idx).R.List.Length - 1
                If Trim(m_dev.cmdL9(idx).R.List(i).GasName) = Trim(m_dev.cmdGJ.R.Ch(idx).GasName) Then
                    tmpPos = i
                    Exit For
                End If
            Next
        End If

        ' A cmdLJ value other than ISO, IEC or STN leaves the function's default return of 0.
        Select Case m_dev.cmdLJ.R
            Case TypeDefault.ISO
                getRatio = m_dev.cmdL9(m_idx).R.List(tmpPos).ratioISO
            Case TypeDefault.IEC
                getRatio = m_dev.cmdL9(m_idx).R.List(tmpPos).ratioIEC
            Case TypeDefault.STN
                getRatio = m_dev.cmdL9(m_idx).R.List(tmpPos).ratioSTN
        End Select

    End Function

    ''' <summary>
    ''' Tag still holds the previous position when ReorderPos is called, so it receives both the new
    ''' and the old value; Tag is updated only afterwards.
    ''' </summary>
    Private Sub nudPos_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles nudPos.Validating
        g_ConfigForm.ReorderPos(Me, nudPos.Value, nudPos.Tag)
        nudPos.Tag = nudPos.Value
    End Sub

    ''' <summary>
    ''' Validates the high span concentration like the threshold boxes, but against the cmdS4
    ''' high-span limit pair and with enumSpanHi. A blank or non-numeric entry is always rejected;
    ''' there is no asterisk fallback.
    ''' </summary>
    Private Sub txtHiCalConc_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtHiCalConc.Validating
        If sender.ReadOnly Or m_dev Is Nothing Then
            Exit Sub
        End If
        Dim limitHi, limitLo As System.Windows.Forms.RadioButton
        limitHi = Nothing : limitLo = Nothing
        limitHi = rdoSpanHi_unitHi : limitLo = rdoSpanHi_unitLo

        Dim orientate As String
        ' A single allowed range is detected from the cmdS4 high-span letters, as cmdB9 is used
        ' for thresholds.
        If m_dev.cmdS4(m_idx).R.HiLower.RangeStr = m_dev.cmdS4(m_idx).R.HiUpper.RangeStr Then
            orientate = m_dev.cmdS4(m_idx).R.HiLower.RangeStr
        Else
            orientate = ""
        End If

        Dim maxVal As Single
        Dim Digit As Single
        Dim point As Integer
        If limitHi.Checked Then
            maxVal = m_dev.cmdGJ.R.Ch(m_idx).Hi.FullScale
            Digit = m_dev.cmdGJ.R.Ch(m_idx).Hi.Digit
            point = m_dev.cmdGJ.R.Ch(m_idx).Hi.Point
        Else
            maxVal = m_dev.cmdGJ.R.Ch(m_idx).Lo.FullScale
            Digit = m_dev.cmdGJ.R.Ch(m_idx).Lo.Digit
            point = m_dev.cmdGJ.R.Ch(m_idx).Lo.Point
        End If
        Dim minVal1, maxVal1 As Single
        If m_dev.cmdS4(m_idx).R.HiLower.RangeStr = "H" Then
            minVal1 = Str2Single(m_dev.cmdS4(m_idx).R.HiLower.Data, m_dev.cmdGJ.R.Ch(m_idx).Hi.Point)
        Else
            minVal1 = Str2Single(m_dev.cmdS4(m_idx).R.HiLower.Data, m_dev.cmdGJ.R.Ch(m_idx).Lo.Point)
        End If
        If m_dev.cmdS4(m_idx).R.HiUpper.RangeStr = "H" Then
            maxVal1 = Str2Single(m_dev.cmdS4(m_idx).R.HiUpper.Data, m_dev.cmdGJ.R.Ch(m_idx).Hi.Point)
        Else
            maxVal1 = Str2Single(m_dev.cmdS4(m_idx).R.HiUpper.Data, m_dev.cmdGJ.R.Ch(m_idx).Lo.Point)
        End If
        Dim tmpStr As String = sender.text
        If Len(Trim(tmpStr)) > 0 Then
            If IsNumeric(tmpStr) Then
                ' Range check as for thresholds: from 0 to the chosen range's full scale, then the
                ' value is rounded to that range's digit.
                If CType(tmpStr, Single) >= 0 And CType(tmpStr, Single) <= maxVal Then
                    Dim tmpSng As Single = CreateDenstSend(CType(tmpStr, Single), Digit)
                    If Not (orientate = "") Then
                        If orientate = "L" Then
                            If limitHi.Checked Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                            If minVal1 >= 0 AndAlso tmpSng < minVal1 Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                            If maxVal1 >= 0 AndAlso tmpSng > maxVal1 Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                        ElseIf orientate = "H" Then
                            If limitLo.Checked Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                            If minVal1 >= 0 AndAlso tmpSng < minVal1 Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                            If maxVal1 >= 0 AndAlso tmpSng > maxVal1 Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    Else
                        If CheckLimitValue(tmpSng, limitHi, limitLo, enumLimitType.enumSpanHi) = False Then
                            sender.text = m_curr_text
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                    sender.text = GasValueAtFormat(tmpSng, point)
                Else
                    sender.text = m_curr_text
                    e.Cancel = True
                    Exit Sub
                End If

            Else
                sender.text = m_curr_text
                e.Cancel = True
            End If
        Else
            sender.text = m_curr_text
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Validates the low span concentration against the cmdS4 low-span limit pair with enumSpanLo,
    ''' following the same steps as the high span.
    ''' </summary>
    Private Sub txtLoCalConc_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLoCalConc.Validating
        If sender.ReadOnly Or m_dev Is Nothing Then
            Exit Sub
        End If
        Dim limitHi, limitLo As System.Windows.Forms.RadioButton
        limitHi = Nothing : limitLo = Nothing
        limitHi = rdoSpanLo_unitHi : limitLo = rdoSpanLo_unitLo

        Dim orientate As String
        ' The single-range test uses the low-span letters of cmdS4.
        If m_dev.cmdS4(m_idx).R.LoLower.RangeStr = m_dev.cmdS4(m_idx).R.LoUpper.RangeStr Then
            orientate = m_dev.cmdS4(m_idx).R.LoLower.RangeStr
        Else
            orientate = ""
        End If

        Dim maxVal As Single
        Dim Digit As Single
        Dim point As Integer

        If limitHi.Checked Then
            maxVal = m_dev.cmdGJ.R.Ch(m_idx).Hi.FullScale
            Digit = m_dev.cmdGJ.R.Ch(m_idx).Hi.Digit
            point = m_dev.cmdGJ.R.Ch(m_idx).Hi.Point
        Else
            maxVal = m_dev.cmdGJ.R.Ch(m_idx).Lo.FullScale
            Digit = m_dev.cmdGJ.R.Ch(m_idx).Lo.Digit
            point = m_dev.cmdGJ.R.Ch(m_idx).Lo.Point
        End If

        Dim minVal1, maxVal1 As Single
        If m_dev.cmdS4(m_idx).R.LoLower.RangeStr = "H" Then
            minVal1 = Str2Single(m_dev.cmdS4(m_idx).R.LoLower.Data, m_dev.cmdGJ.R.Ch(m_idx).Hi.Point)
        Else
            minVal1 = Str2Single(m_dev.cmdS4(m_idx).R.LoLower.Data, m_dev.cmdGJ.R.Ch(m_idx).Lo.Point)
        End If
        If m_dev.cmdS4(m_idx).R.LoUpper.RangeStr = "H" Then
            maxVal1 = Str2Single(m_dev.cmdS4(m_idx).R.LoUpper.Data, m_dev.cmdGJ.R.Ch(m_idx).Hi.Point)
        Else
            maxVal1 = Str2Single(m_dev.cmdS4(m_idx).R.LoUpper.Data, m_dev.cmdGJ.R.Ch(m_idx).Lo.Point)
        End If
        Dim tmpStr As String = sender.text
        If Len(Trim(tmpStr)) > 0 Then
            If IsNumeric(tmpStr) Then
                ' A rejected number here restores the saved text and keeps the focus, as in the
                ' other validators.
                If CType(tmpStr, Single) >= 0 And CType(tmpStr, Single) <= maxVal Then
                    Dim tmpSng As Single = CreateDenstSend(CType(tmpStr, Single), Digit)
                    If Not (orientate = "") Then
                        If orientate = "L" Then
                            If limitHi.Checked Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If

                            If minVal1 >= 0 AndAlso tmpSng < minVal1 Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                            If maxVal1 >= 0 AndAlso tmpSng > maxVal1 Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If

                        ElseIf orientate = "H" Then
                            If limitLo.Checked Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                            If minVal1 >= 0 AndAlso tmpSng < minVal1 Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                            If maxVal1 >= 0 AndAlso tmpSng > maxVal1 Then
                                sender.text = m_curr_text
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If


                    Else
                        If CheckLimitValue(tmpSng, limitHi, limitLo, enumLimitType.enumSpanLo) = False Then
                            sender.text = m_curr_text
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                    sender.text = GasValueAtFormat(tmpSng, point)

                Else
                    sender.text = m_curr_text
                    e.Cancel = True
                    Exit Sub
                End If

            Else
                sender.text = m_curr_text
                e.Cancel = True
            End If
        Else
            sender.text = m_curr_text
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Runs for both the radio being unchecked and the one being checked, so only the checked one
    ''' continues. Both boxes must hold numbers because check1st2nd converts them with CType.
    ''' </summary>
    Private Sub rdoAlarmType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoH_HH.CheckedChanged, rdoL_H.CheckedChanged, rdoL_LL.CheckedChanged

        If sender.checked AndAlso _
            IsNumeric(txtAlarm.Text) AndAlso _
            IsNumeric(txtWarning.Text) Then
        Else
            Exit Sub
        End If
        check1st2nd()

    End Sub
    ''' <summary>
    ''' Checks that warning and alarm are in the order the selected alarm type needs and shows the
    ''' result in both boxes' colour and in m_1st2nd. When the two values are in different ranges,
    ''' both are converted to ppm with their units and the gas ratio; otherwise they are compared as
    ''' typed. Peak (rdoH_HH) and TWA (rdoL_H) need alarm at least equal to warning, STEL (rdoL_LL)
    ''' needs alarm at most equal. E.g. Peak with warning 50 and alarm 25 turns both pink.
    ''' </summary>
    Friend Sub check1st2nd()
        Dim ratio As UInt32 = getRatio(m_idx, False)
        Dim ppmVal1, ppmVal2 As Single
        Dim spanHi_unit As String = m_dev.cmdGJ.R.Ch(m_idx).Hi.Unit
        Dim spanLo_unit As String = m_dev.cmdGJ.R.Ch(m_idx).Lo.Unit
        ' Reset first, so with no alarm-type radio checked the result is True and the colours stay
        ' as they were.
        m_1st2nd = True
        If rdo1stHi.Checked AndAlso rdo2ndLo.Checked Then
            ppmVal1 = ppmVal(CType(txtWarning.Text, Single), spanHi_unit, ratio)
            ppmVal2 = ppmVal(CType(txtAlarm.Text, Single), spanLo_unit, ratio)
        ElseIf rdo1stLo.Checked AndAlso rdo2ndHi.Checked Then
            ppmVal1 = ppmVal(CType(txtWarning.Text, Single), spanLo_unit, ratio)
            ppmVal2 = ppmVal(CType(txtAlarm.Text, Single), spanHi_unit, ratio)
        Else
            ppmVal1 = CType(txtWarning.Text, Single)
            ppmVal2 = CType(txtAlarm.Text, Single)
        End If
        If rdoH_HH.Checked Then
            If (ppmVal2 < ppmVal1) Then
                txtWarning.BackColor = Drawing.Color.LightPink
                txtAlarm.BackColor = Drawing.Color.LightPink
                m_1st2nd = False
            Else
                txtWarning.BackColor = m_BackColor
                txtAlarm.BackColor = m_BackColor
            End If
        ElseIf rdoL_LL.Checked Then
            If (ppmVal2 > ppmVal1) Then
                txtWarning.BackColor = Drawing.Color.LightPink
                txtAlarm.BackColor = Drawing.Color.LightPink
                m_1st2nd = False
            Else
                txtWarning.BackColor = m_BackColor
                txtAlarm.BackColor = m_BackColor
            End If
        ElseIf rdoL_H.Checked Then
            If (ppmVal2 < ppmVal1) Then
                txtWarning.BackColor = Drawing.Color.LightPink
                txtAlarm.BackColor = Drawing.Color.LightPink
                m_1st2nd = False
            Else
                txtWarning.BackColor = m_BackColor
                txtAlarm.BackColor = m_BackColor
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves the normal box colour before any highlighting and removes the CPcalibration page from
    ''' the tab control when the control loads.
    ''' </summary>
    Private Sub ChControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_BackColor = nudPos.BackColor
        TabControl1.TabPages.Remove(CPcalibration)
    End Sub

    ''' <summary>
    ''' Clamps a threshold into the range just selected. The checked radio is mapped to its box and
    ''' pair, the Point of the newly chosen range is taken, and CheckLimitValue's Limit is written
    ''' back. On success Limit equals the entered value; on failure it is the crossed bound. E.g. a
    ''' Lo choice with Lo full scale 100 and a lower limit in the Lo range turns 150 into 100.
    ''' </summary>
    Private Sub applyAlarmLimit(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.checked = False Then
            Exit Sub
        End If

        Dim limitHi, limitLo As System.Windows.Forms.RadioButton
        limitHi = Nothing : limitLo = Nothing
        Dim Limit As Single = 0
        Dim point As Integer
        ' The display Point follows the radio just checked, not the range the value was typed in.
        If sender.equals(rdoTWALo) Or sender.equals(rdoSTELLo) Or _
            sender.equals(rdo1stLo) Or sender.equals(rdo2ndLo) Then
            point = m_dev.cmdGJ.R.Ch(m_idx).Lo.Point
        Else
            point = m_dev.cmdGJ.R.Ch(m_idx).Hi.Point
        End If
        If sender.equals(rdoTWALo) Or sender.equals(rdoTWAHi) Then
            sender = txtTWA
            limitHi = rdoTWAHi
            limitLo = rdoTWALo
        ElseIf sender.equals(rdoSTELLo) Or sender.equals(rdoSTELHi) Then
            sender = txtSTEL
            limitHi = rdoSTELHi
            limitLo = rdoSTELLo
        ElseIf sender.equals(rdo1stLo) Or sender.equals(rdo1stHi) Then
            sender = txtWarning
            limitHi = rdo1stHi
            limitLo = rdo1stLo
        ElseIf sender.equals(rdo2ndLo) Or sender.equals(rdo2ndHi) Then
            sender = txtAlarm
            limitHi = rdo2ndHi
            limitLo = rdo2ndLo
        End If
        If IsNumeric(sender.Text) Then
            ' sender now refers to the text box, so its late-bound Text is converted to Single
            ' here.
            Dim entered As Single = sender.text
            Call CheckLimitValue(entered, limitHi, limitLo, enumLimitType.enumAlarm, Limit)
            sender.text = GasValueAtFormat(Limit, point)

        End If

    End Sub
    ''' <summary>
    ''' Runs for both radios of a pair when the range changes. The unit label takes the unit of
    ''' whichever radio raised the event, while the clamp runs only for the checked one. The order
    ''' check runs only for warning and alarm changes, and only when both hold numbers. It reads
    ''' m_dev without a null test, so it relies on showMe having loaded a channel.
    ''' </summary>
    Private Sub rdo1st2nd_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo1stHi.CheckedChanged, rdo1stLo.CheckedChanged, rdo2ndHi.CheckedChanged, rdo2ndLo.CheckedChanged, rdoTWAHi.CheckedChanged, rdoTWALo.CheckedChanged, rdoSTELHi.CheckedChanged, rdoSTELLo.CheckedChanged
        If sender Is rdo1stHi Then
            lbl1st.Text = m_dev.cmdGJ.R.Ch(m_idx).Hi.Unit
        ElseIf sender Is rdo1stLo Then
            lbl1st.Text = m_dev.cmdGJ.R.Ch(m_idx).Lo.Unit
        ElseIf sender Is rdo2ndHi Then
            lbl2nd.Text = m_dev.cmdGJ.R.Ch(m_idx).Hi.Unit
        ElseIf sender Is rdo2ndLo Then
            lbl2nd.Text = m_dev.cmdGJ.R.Ch(m_idx).Lo.Unit
        ElseIf sender Is rdoSTELHi Then
            lblSTEL.Text = m_dev.cmdGJ.R.Ch(m_idx).Hi.Unit
        ElseIf sender Is rdoSTELLo Then
            lblSTEL.Text = m_dev.cmdGJ.R.Ch(m_idx).Lo.Unit
        ElseIf sender Is rdoTWAHi Then
            lblTWA.Text = m_dev.cmdGJ.R.Ch(m_idx).Hi.Unit
        ElseIf sender Is rdoTWALo Then
            lblTWA.Text = m_dev.cmdGJ.R.Ch(m_idx).Lo.Unit
        End If
        Dim tmpStr As String = ""
        If sender.equals(rdoTWALo) Or sender.equals(rdoTWAHi) Then
            tmpStr = txtTWA.Text
        ElseIf sender.equals(rdoSTELLo) Or sender.equals(rdoSTELHi) Then
            tmpStr = txtSTEL.Text
        ElseIf sender.equals(rdo1stLo) Or sender.equals(rdo1stHi) Then
            tmpStr = txtWarning.Text
        ElseIf sender.equals(rdo2ndLo) Or sender.equals(rdo2ndHi) Then
            tmpStr = txtAlarm.Text
        End If
        If sender.checked Then
            If IsNumeric(tmpStr) Then
                applyAlarmLimit(sender, e)
            End If
        End If
        'check1st2nd
        If sender.equals(rdo1stLo) Or sender.equals(rdo1stHi) Or _
            sender.equals(rdo2ndLo) Or sender.equals(rdo2ndHi) Then
            If IsNumeric(txtAlarm.Text) AndAlso _
                IsNumeric(txtWarning.Text) Then
            Else
                Exit Sub
            End If
            check1st2nd()
        End If

    End Sub

    ''' <summary>
    ''' Keeps the high and low cylinder letters different. When both combos show the same letter,
    ''' the combo not changed by the user moves to its next item, wrapping to the first. E.g. with
    ''' A, B and C and the low combo on C, choosing C for high moves low to A. The index change
    ''' raises this handler again for the other combo, but the letters then differ, so it stops.
    ''' </summary>
    Private Sub cmbHiCylinder_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHiCylinder.SelectedIndexChanged, cmbLoCylinder.SelectedIndexChanged
        If cmbHiCylinder.Text = cmbLoCylinder.Text Then
            If sender Is cmbHiCylinder Then
                If cmbLoCylinder.SelectedIndex < cmbLoCylinder.Items.Count - 1 Then
                    cmbLoCylinder.SelectedIndex += 1
                Else
                    cmbLoCylinder.SelectedIndex = 0
                End If
            Else
                If cmbHiCylinder.SelectedIndex < cmbHiCylinder.Items.Count - 1 Then
                    cmbHiCylinder.SelectedIndex += 1
                Else
                    cmbHiCylinder.SelectedIndex = 0
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' While both combos still show the same letter, as with a single listed cylinder, focus cannot
    ''' leave either combo.
    ''' </summary>
    Private Sub cmbHiCylinder_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbHiCylinder.Validating, cmbLoCylinder.Validating
        If cmbHiCylinder.Text = cmbLoCylinder.Text Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Writes a new gas-list choice straight to the device after confirmation, then rereads
    ''' everything. doNot and the disabled main-form buttons prevent re-entry during the exchange.
    ''' Finally re-enables the buttons and clears doNot on every path, including the early Exit Sub
    ''' ones.
    ''' </summary>
    Private Sub cmbLK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLK.SelectedIndexChanged
        Dim requestString As String = ""
        Dim responseString As String
        If doNot Then
            Exit Sub
        End If
        Try
            doNot = True
            g_MainForm.enableButton(False)

            ' Cancelling puts back the index saved in Tag while doNot is still True, so the
            ' restore does not trigger another write.
            If MessageBox.Show(g_ClsAppMessage.GetMessage("String28"), "Configuration", _
                MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                Dim res As cls9000.ResponseByte
                res.R = cmbLK.SelectedIndex
                ' The buffer is updated before sending, because setSendData builds the request
                ' from the device's stored values for m_idx.
                m_dev.cmdLK(m_idx - 3) = res
                requestString = m_dev.setSendData("LK,W,", m_idx)
                responseString = g_MainForm.ConfigSend(requestString)
                If responseString = "" Then
                    Dim errorMessage = g_ClsAppMessage.GetMessage("String14")
                    MessageBox.Show(errorMessage, g_ClsAppMessage.GetMessage("String57"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' Drops the first five characters of the reply and keeps the text up to the last
                ' ETX. An acknowledged write then reads "LK,W," followed by ACK.
                Dim tmpStr As String = Mid(responseString, 6)
                tmpStr = Mid(tmpStr, 1, InStrRev(tmpStr, ETX) - 1)
                If tmpStr = "LK,W," & ACK Then
                    Dim checker As String = ""
                    ' The confirmation request is the write request with ",W," turned into ",C,",
                    ' cut to its first seven characters. A reply other than the acknowledgement
                    ' skips this confirmation but still leads to the reread below.
                    checker = Mid(requestString.Replace(",W,", ",C,"), 1, 7)
                    If g_MainForm.cmdConfirm(checker, 0) = False Then
                        Dim errorMessage = g_ClsAppMessage.GetMessage("String14")
                        MessageBox.Show(errorMessage, g_ClsAppMessage.GetMessage("String57"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If

                ' A full reread refreshes every control from the device after the write, with
                ' doNot still set so reloading the list does not loop back here.
                g_MainForm.btnReadAll_Click(sender, e)
            Else
                cmbLK.SelectedIndex = cmbLK.Tag
            End If
        Catch ex As Exception
            g_AppLog.WriteLine(AppLog.EnumLogMode.RELEASE, ex.Message & vbNewLine & ex.StackTrace)
            MessageBox.Show(g_ClsAppMessage.GetMessage("Message000"), "cmbLK", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            doNot = False
            g_MainForm.enableButton(True)
        End Try

    End Sub

    ''' <summary>
    ''' Handles the four span-unit radios, acting only on the one being checked. It shows the new
    ''' range's unit beside the span box, and clamps the box's number into the new range through
    ''' CheckLimitValue with the matching span limit type. It formats the result with the new
    ''' range's Point. E.g. with equal units, Lo full scale 100 and Hi digit 1, switching a low span
    ''' of 50 to the Hi unit gives 101 when the low-span lower limit is in the Lo range.
    ''' </summary>
    Private Sub rdoSpanHi_unitLo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSpanHi_unitHi.CheckedChanged, rdoSpanHi_unitLo.CheckedChanged, rdoSpanLo_unitHi.CheckedChanged, rdoSpanLo_unitLo.CheckedChanged
        ' change limit

        If sender.checked = False Then
            Exit Sub
        End If
        If sender Is rdoSpanHi_unitHi Then
            lblSpanHi.Text = m_dev.cmdGJ.R.Ch(m_idx).Hi.Unit
        ElseIf sender Is rdoSpanHi_unitLo Then
            lblSpanHi.Text = m_dev.cmdGJ.R.Ch(m_idx).Lo.Unit
        ElseIf sender Is rdoSpanLo_unitHi Then
            lblSpanLo.Text = m_dev.cmdGJ.R.Ch(m_idx).Hi.Unit
        ElseIf sender Is rdoSpanLo_unitLo Then
            lblSpanLo.Text = m_dev.cmdGJ.R.Ch(m_idx).Lo.Unit
        End If

        Dim limitHi, limitLo As System.Windows.Forms.RadioButton
        limitHi = Nothing : limitLo = Nothing
        Dim Limit As Single = 0
        Dim point As Integer
        Dim limitType As enumLimitType
        If sender.equals(rdoSpanHi_unitLo) Or sender.equals(rdoSpanLo_unitLo) Then
            point = m_dev.cmdGJ.R.Ch(m_idx).Lo.Point
        Else
            point = m_dev.cmdGJ.R.Ch(m_idx).Hi.Point
        End If
        If sender.equals(rdoSpanHi_unitLo) Or sender.equals(rdoSpanHi_unitHi) Then
            limitType = enumLimitType.enumSpanHi
            sender = txtHiCalConc
            limitHi = rdoSpanHi_unitHi
            limitLo = rdoSpanHi_unitLo
        ElseIf sender.equals(rdoSpanLo_unitLo) Or sender.equals(rdoSpanLo_unitHi) Then
            limitType = enumLimitType.enumSpanLo
            sender = txtLoCalConc
            limitHi = rdoSpanLo_unitHi
            limitLo = rdoSpanLo_unitLo
        End If
        ' Non-numeric text, such as the dashes of a single-calibration low span, is left
        ' untouched.
        If IsNumeric(sender.Text) Then
            Dim entered As Single = sender.text
            Call CheckLimitValue(entered, limitHi, limitLo, limitType, Limit)
            sender.text = GasValueAtFormat(Limit, point)
        End If
    End Sub

End Class
