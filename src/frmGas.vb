' Edits one gas entry held in g_PIDForm.rowGasValues through a dialog of thirteen text boxes and
' two groups of alarm-type radio buttons. Load fills the boxes from that row when it already has a
' gas name, or otherwise from defaults chosen by g_PIDForm.g_eV, and then clears m_edited. While
' the user types, the KeyPress handlers filter characters and the Validating handlers round and
' cap alarm values according to g_eV. check1st2nd paints a 1st/2nd alarm pair pink when its order
' breaks the chosen alarm type. IDOK_Click keeps the dialog open while a pair is pink, a cell
' check fails or the gas name repeats another grid row, and otherwise writes every field back to
' the row.
Option Explicit On
Public Class frmGas
    ''' <summary>
    ''' nums(i) is the rowGasValues column for the text box in txts(i), so the two arrays must stay
    ''' in step. Columns 11, 16 and 17 are written separately in IDOK_Click.
    ''' </summary>
    Private Const itemCnt As Integer = 13
    Private nums(itemCnt - 1) As Integer
    Private txts(itemCnt - 1) As TextBox
    ''' <summary>
    ''' Set by any text change and reset at the end of Load; IDOK_Click copies it to
    ''' g_PIDForm.g_edit_sts.
    ''' </summary>
    Private m_edited As Boolean = False
    ''' <summary>
    ''' Normal text box color, taken at Load from txtPis001_Stel and restored by check1st2nd once a
    ''' pair is back in order.
    ''' </summary>
    Private m_BackColor As Color

    Private Sub frmGas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        m_BackColor = txtPis001_Stel.BackColor
        nums(0) = ColNumber.GasName
        nums(1) = ColNumber.Formula
        nums(2) = ColNumber.Factor
        nums(3) = ColNumber.ShortName
        nums(4) = ColNumber.ppb1stAlarm
        nums(5) = ColNumber.ppb2ndAlarm
        nums(6) = ColNumber.ppbStel
        nums(7) = ColNumber.ppbTwa
        nums(8) = ColNumber.ppm1stAlarm
        nums(9) = ColNumber.ppm2ndAlarm
        nums(10) = ColNumber.ppmStel
        nums(11) = ColNumber.ppmTwa
        nums(12) = ColNumber.MolecularWeight
        txts(0) = txtGasName
        txts(1) = txtFormula
        txts(2) = txtFactor
        txts(3) = txtShortName
        txts(4) = txtPis001_1stAlm
        txts(5) = txtPis001_2ndAlm
        txts(6) = txtPis001_Stel
        txts(7) = txtPis001_Twa
        txts(8) = txtPis002_1stAlm
        txts(9) = txtPis002_2ndAlm
        txts(10) = txtPis002_Stel
        txts(11) = txtPis002_Twa
        txts(12) = txtMolecularWeight

        ' The g_eV string picks the group headings. Only "10.6 eV" gives the first group a title,
        ' and txtPis001_Validating likewise accepts numbers in that group only for "10.6 eV".
        If g_PIDForm.g_eV = "10.6 eV" Then
            GroupBox1.Text = "PIF-001　[ppb]"
            GroupBox2.Text = "PIF-002  [ppm]"
        ElseIf g_PIDForm.g_eV = "10.0 eV" Then
            GroupBox1.Text = ""
            GroupBox2.Text = "PIF-003  [ppm]"
        Else
            GroupBox1.Text = ""
            GroupBox2.Text = "PIF-004  [ppm]"
        End If

        ' A non-empty gas name means the row already holds data, so all thirteen boxes are filled
        ' through the nums/txts mapping; otherwise defaults per g_eV are used.
        If g_PIDForm.rowGasValues(nums(0)) <> "" Then
            For i As Integer = 0 To itemCnt - 1
                txts(i).Text = g_PIDForm.rowGasValues(nums(i))
            Next
            ' An alarm-type string other than the three listed leaves every radio button of that
            ' group unchecked, and IDOK_Click then writes no alarm type for it, so the row keeps
            ' its old value.
            Select Case g_PIDForm.rowGasValues(ColNumber.ppbAlarmType)
                Case "H-HH"
                    rdoPis001H_HH.Checked = True
                Case "L-LL"
                    rdoPis001L_LL.Checked = True
                Case "L-H"
                    rdoPis001L_H.Checked = True
            End Select
            Select Case g_PIDForm.rowGasValues(ColNumber.ppmAlarmType)
                Case "H-HH"
                    rdoPis002H_HH.Checked = True
                Case "L-LL"
                    rdoPis002L_LL.Checked = True
                Case "L-H"
                    rdoPis002L_H.Checked = True
            End Select
        Else
            ' Defaults use "-" for fields left unset; an accepted key in txtFactor_KeyPress strips
            ' that dash as soon as the user types.
            If g_PIDForm.g_eV = "10.6 eV" Then
                txts(0).Text = ""
                txts(1).Text = ""
                txts(2).Text = ""
                txts(3).Text = "VOC"
                txts(4).Text = "5000"
                txts(5).Text = "10000"
                txts(6).Text = "-"
                txts(7).Text = "-"
                txts(8).Text = "400.0"
                txts(9).Text = "1000"
                txts(10).Text = "-"
                txts(11).Text = "-"
                txts(12).Text = ""
            ElseIf g_PIDForm.g_eV = "10.0 eV" Then
                txts(0).Text = ""
                txts(1).Text = ""
                txts(2).Text = ""
                txts(3).Text = "VOC"
                txts(4).Text = "-"
                txts(5).Text = "-"
                txts(6).Text = "-"
                txts(7).Text = "-"
                txts(8).Text = "5.00"
                txts(9).Text = "10.00"
                txts(10).Text = "-"
                txts(11).Text = "-"
                txts(12).Text = ""
            Else
                txts(0).Text = ""
                txts(1).Text = ""
                txts(2).Text = ""
                txts(3).Text = "VOC"
                txts(4).Text = "-"
                txts(5).Text = "-"
                txts(6).Text = "-"
                txts(7).Text = "-"
                txts(8).Text = "400"
                txts(9).Text = "1000"
                txts(10).Text = "-"
                txts(11).Text = "-"
                txts(12).Text = ""
            End If

            ' New entries start with the H-HH order for both groups.
            rdoPis001H_HH.Checked = True
            rdoPis002H_HH.Checked = True
        End If

        ' Only users at SuperUser level or above may change name, formula, factor and molecular
        ' weight; for everyone else these boxes are disabled.
        If nUserLevel >= UserLevel.SuperUser Then
            txtGasName.Enabled = True
            txtFormula.Enabled = True
            txtFactor.Enabled = True
            txtMolecularWeight.Enabled = True
        Else
            txtGasName.Enabled = False
            txtFormula.Enabled = False
            txtFactor.Enabled = False
            txtMolecularWeight.Enabled = False
        End If

        ' Filling the boxes above raised TextChanged, so the flag is cleared here so that it
        ' counts only the user's own edits.
        m_edited = False
    End Sub

    Private Sub IDOK_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles IDOK.Click
        Dim allSuccess As Boolean = True, msg As String
        ' Pink is set only by check1st2nd, so it marks a 1st/2nd pair whose order breaks its alarm
        ' type. The checks below still run, so one click can show more than one message.
        If txts(4).BackColor = Color.LightPink Or txts(5).BackColor = Color.LightPink Then
            txts(4).Focus()
            MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_022"), g_ClsAppMessage.GetMessage("STRING_PID_003"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            allSuccess = False
        ElseIf txts(8).BackColor = Color.LightPink Or txts(9).BackColor = Color.LightPink Then
            txts(8).Focus()
            MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_022"), g_ClsAppMessage.GetMessage("STRING_PID_003"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            allSuccess = False
        End If

        ' g_PIDForm.CheckCellValue checks each value against its own column. The first failure
        ' focuses that box and uses the focused control's text as the message prefix.
        For i As Integer = 0 To itemCnt - 1
            If Not (g_PIDForm.CheckCellValue(nums(i), txts(i).Text)) Then
                txts(i).Focus()
                msg = Me.ActiveControl.Text
                MessageBox.Show(msg + " " + g_ClsAppMessage.GetMessage("STRING_PID_018"), _
                                g_ClsAppMessage.GetMessage("STRING_PID_003"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                allSuccess = False
                Exit For
            End If
        Next

        For Each row As Windows.Forms.DataGridViewRow In g_PIDForm.gridGasTable.Rows
            ' Every grid row except the one at editRowIndex is compared, so an entry keeps its own
            ' name but may not take another row's name.
            If Not (row.Index = g_PIDForm.editRowIndex) And txtGasName.Text = row.Cells(ColNumber.GasName).Value Then
                txtGasName.Focus()
                MessageBox.Show(g_ClsAppMessage.GetMessage("STRING_PID_016"), g_ClsAppMessage.GetMessage("STRING_PID_003"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                allSuccess = False
                Exit For
            End If
        Next

        If allSuccess Then
            g_PIDForm.rowGasValues(ColNumber.GasName) = txtGasName.Text
            g_PIDForm.rowGasValues(ColNumber.Formula) = txtFormula.Text
            g_PIDForm.rowGasValues(ColNumber.Factor) = txtFactor.Text
            ' Molecular weight goes through CSngComma and ValidFloat rather than being stored as
            ' typed.
            g_PIDForm.rowGasValues(ColNumber.MolecularWeight) = ValidFloat(CSngComma(txtMolecularWeight.Text))
            g_PIDForm.rowGasValues(ColNumber.ShortName) = txtShortName.Text
            g_PIDForm.rowGasValues(ColNumber.ppb1stAlarm) = txtPis001_1stAlm.Text
            g_PIDForm.rowGasValues(ColNumber.ppb2ndAlarm) = txtPis001_2ndAlm.Text
            g_PIDForm.rowGasValues(ColNumber.ppbStel) = txtPis001_Stel.Text
            g_PIDForm.rowGasValues(ColNumber.ppbTwa) = txtPis001_Twa.Text
            If rdoPis001H_HH.Checked Then
                g_PIDForm.rowGasValues(ColNumber.ppbAlarmType) = "H-HH"
            ElseIf rdoPis001L_LL.Checked Then
                g_PIDForm.rowGasValues(ColNumber.ppbAlarmType) = "L-LL"
            ElseIf rdoPis001L_H.Checked Then
                g_PIDForm.rowGasValues(ColNumber.ppbAlarmType) = "L-H"
            End If

            g_PIDForm.rowGasValues(ColNumber.ppm1stAlarm) = txtPis002_1stAlm.Text
            g_PIDForm.rowGasValues(ColNumber.ppm2ndAlarm) = txtPis002_2ndAlm.Text
            g_PIDForm.rowGasValues(ColNumber.ppmStel) = txtPis002_Stel.Text
            g_PIDForm.rowGasValues(ColNumber.ppmTwa) = txtPis002_Twa.Text
            If rdoPis002H_HH.Checked Then
                g_PIDForm.rowGasValues(ColNumber.ppmAlarmType) = "H-HH"
            ElseIf rdoPis002L_LL.Checked Then
                g_PIDForm.rowGasValues(ColNumber.ppmAlarmType) = "L-LL"
            ElseIf rdoPis002L_H.Checked Then
                g_PIDForm.rowGasValues(ColNumber.ppmAlarmType) = "L-H"
            End If
            ' Upload is set on every accepted save, whether or not anything was edited; the edit
            ' flag is passed on separately.
            g_PIDForm.rowGasValues(ColNumber.Upload) = True
            g_PIDForm.g_edit_sts = m_edited
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            ' IDOK carries no DialogResult (one set on a modal form closes it at once under Mono),
            ' so the dialog stays open after a failed check and closes only with OK above.
            Me.DialogResult = Windows.Forms.DialogResult.None
        End If

    End Sub

    ''' <summary>
    ''' One handler serves eight buttons, and each writes "-" into its paired text box. For the 1st
    ''' and 2nd alarm boxes, the Validating handlers turn "-" back into the value saved on focus.
    ''' </summary>
    Private Sub btnPis001_1stAlm_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnPis001_1stAlm.Click, btnPis001_2ndAlm.Click, btnPis001_Stel.Click, _
        btnPis001_Twa.Click, btnPis002_1stAlm.Click, btnPis002_2ndAlm.Click, btnPis002_Stel.Click, btnPis002_Twa.Click
        If sender.Equals(btnPis001_1stAlm) Then
            txtPis001_1stAlm.Text = "-"
        ElseIf sender.Equals(btnPis001_2ndAlm) Then
            txtPis001_2ndAlm.Text = "-"
        ElseIf sender.Equals(btnPis001_Stel) Then
            txtPis001_Stel.Text = "-"
        ElseIf sender.Equals(btnPis001_Twa) Then
            txtPis001_Twa.Text = "-"
        ElseIf sender.Equals(btnPis002_1stAlm) Then
            txtPis002_1stAlm.Text = "-"
        ElseIf sender.Equals(btnPis002_2ndAlm) Then
            txtPis002_2ndAlm.Text = "-"
        ElseIf sender.Equals(btnPis002_Stel) Then
            txtPis002_Stel.Text = "-"
        ElseIf sender.Equals(btnPis002_Twa) Then
            txtPis002_Twa.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Saves the text on entry so the Validating handlers can put it back if the box is left empty
    ''' or as "-". Stel and Twa boxes are not saved and fall back to "-" instead.
    ''' </summary>
    Private Sub txtPis002_1stAlm_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtPis002_1stAlm.GotFocus, txtPis002_2ndAlm.GotFocus, txtPis001_2ndAlm.GotFocus, txtPis001_1stAlm.GotFocus
        sender.Tag = sender.text ' save value
    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles txtGasName.TextChanged, txtFormula.TextChanged, txtFactor.TextChanged, txtShortName.TextChanged, _
            txtPis001_1stAlm.TextChanged, txtPis001_2ndAlm.TextChanged, txtPis001_Stel.TextChanged, txtPis001_Twa.TextChanged, _
            txtPis002_1stAlm.TextChanged, txtPis002_2ndAlm.TextChanged, txtPis002_Stel.TextChanged, txtPis002_Twa.TextChanged, _
            txtMolecularWeight.TextChanged
        m_edited = True
    End Sub

    ''' <summary>
    ''' A key that CheckE2Chr rejects is dropped with a beep. Length is measured before the key is
    ''' applied, so once the box holds three characters every key except Backspace (8) is refused,
    ''' even when it would replace a selection.
    ''' </summary>
    Private Sub txtShortName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtShortName.KeyPress
        Dim keyAsc As Integer = Asc(e.KeyChar)
        If CheckE2Chr(keyAsc, False, False) Then
            e.KeyChar = Chr(keyAsc)
            If Len(sender.text) > 2 And Not (Asc(e.KeyChar) = 8) Then
                e.KeyChar = Chr(0) 'to ignore invalid input Character
                e.Handled = True
                Beep()
            End If
        Else
            e.KeyChar = Chr(0) 'to ignore invalid input Character
            e.Handled = True
            Beep()
        End If
    End Sub

    Private Sub txtFactor_KeyPress(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles txtFactor.KeyPress, txtMolecularWeight.KeyPress, _
            txtPis001_1stAlm.KeyPress, txtPis001_2ndAlm.KeyPress, txtPis001_Stel.KeyPress, txtPis001_Twa.KeyPress, _
            txtPis002_1stAlm.KeyPress, txtPis002_2ndAlm.KeyPress, txtPis002_Stel.KeyPress, txtPis002_Twa.KeyPress
        Dim keyAsc As Integer = Asc(e.KeyChar)
        Dim bOK As Boolean = False

        ' Accepts digits 0 to 9 (codes 48 to 57), the character from getDecimalPoint and Backspace
        ' (8); any other key is dropped with a beep.
        If ((keyAsc >= 48 And keyAsc <= 57) OrElse (keyAsc = Asc(getDecimalPoint))) Then
            bOK = True
        ElseIf keyAsc = 8 Then
            bOK = True 'BackSpace
        End If


        If bOK Then
            ' Text of ten or more characters blocks further keys except Backspace.
            If Len(sender.text) > 9 And Not (keyAsc = 8) Then
                e.KeyChar = Chr(0) 'to ignore invalid input Character
                e.Handled = True
                Beep()
            End If
            ' An accepted key removes any "-" placeholder, so typing into a box showing "-" starts
            ' from an empty value.
            If InStr(sender.text, "-") Then
                sender.text = Replace(sender.text, "-", "")
            End If
        Else
            e.KeyChar = Chr(0) 'to ignore invalid input Character
            e.Handled = True
            Beep()
        End If
    End Sub

    Private Sub rdoPis001_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPis001H_HH.CheckedChanged, rdoPis001L_LL.CheckedChanged, rdoPis001L_H.CheckedChanged
        ' CheckedChanged fires for the button being cleared too, so only the newly checked one
        ' goes on, and only when both alarm boxes hold numbers rather than "-".
        If Not (sender.Checked AndAlso IsNumeric(txtPis001_1stAlm.Text) AndAlso IsNumeric(txtPis001_2ndAlm.Text)) Then
            Return
        End If
        Dim idx As Integer
        If sender Is rdoPis001H_HH Then
            idx = EVItem.H_HH
        ElseIf sender Is rdoPis001L_LL Then
            idx = EVItem.L_LL
        ElseIf sender Is rdoPis001L_H Then
            idx = EVItem.L_H
        End If
        check1st2nd(idx, txtPis001_1stAlm, txtPis001_2ndAlm)
    End Sub

    Private Sub rdoPis002_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPis002H_HH.CheckedChanged, rdoPis002L_LL.CheckedChanged, rdoPis002L_H.CheckedChanged
        If Not (sender.Checked AndAlso IsNumeric(txtPis002_1stAlm.text) AndAlso IsNumeric(txtPis002_2ndAlm.text)) Then
            Exit Sub
        End If
        Dim idx As Integer
        If sender Is rdoPis002H_HH Then
            idx = EVItem.H_HH
        ElseIf sender Is rdoPis002L_LL Then
            idx = EVItem.L_LL
        ElseIf sender Is rdoPis002L_H Then
            idx = EVItem.L_H
        End If
        check1st2nd(idx, txtPis002_1stAlm, txtPis002_2ndAlm)
    End Sub

    ''' <summary>
    ''' Converts both texts to Single and paints both boxes pink when their order breaks the type,
    ''' or returns them to m_BackColor otherwise. H_HH and L_H need the 2nd value not below the 1st,
    ''' and L_LL needs the 2nd not above the 1st; equal values pass all three. For example, H-HH
    ''' with 1st 5000 and 2nd 1000 turns pink. Callers check IsNumeric first.
    ''' </summary>
    Private Sub check1st2nd(ByVal type As Integer, ByRef txt1st As TextBox, _
            ByRef txt2nd As TextBox)
        Dim val1st As Single = txt1st.Text, _
            val2nd As Single = txt2nd.Text
        If type = EVItem.H_HH Then
            If val2nd < val1st Then
                txt1st.BackColor = Color.LightPink
                txt2nd.BackColor = Color.LightPink
            Else
                txt1st.BackColor = m_BackColor
                txt2nd.BackColor = m_BackColor
            End If
        ElseIf type = EVItem.L_LL Then
            If val2nd > val1st Then
                txt1st.BackColor = Color.LightPink
                txt2nd.BackColor = Color.LightPink
            Else
                txt1st.BackColor = m_BackColor
                txt2nd.BackColor = m_BackColor
            End If
        ElseIf type = EVItem.L_H Then
            If val2nd < val1st Then
                txt1st.BackColor = Color.LightPink
                txt2nd.BackColor = Color.LightPink
            Else
                txt1st.BackColor = m_BackColor
                txt2nd.BackColor = m_BackColor
            End If
        End If
    End Sub

    Private Sub txtPis001_Validating(ByVal sender As Object, _
            ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtPis001_1stAlm.Validating, txtPis001_2ndAlm.Validating, txtPis001_Stel.Validating, txtPis001_Twa.Validating
        ' Outside "10.6 eV" every value in this group is forced to "-".
        Dim val As String = sender.text, lng As Long
        If g_PIDForm.g_eV = "10.6 eV" Then
            ' A 1st or 2nd alarm left as "-" or empty takes back the value saved on focus. Stel
            ' and Twa accept "-", and an empty box becomes "-".
            If val = "-" Then
                If sender Is txtPis001_1stAlm Or sender Is txtPis001_2ndAlm Then
                    val = sender.Tag
                End If
            ElseIf val = "" Then
                If sender Is txtPis001_1stAlm Or sender Is txtPis001_2ndAlm Then
                    val = sender.Tag
                Else
                    val = "-"
                End If
            ElseIf IsNumeric(val) Then
                ' Only whole numbers are kept. CLng rounds the value, anything above 40000 is
                ' capped, and anything above 4000 is rounded to tens. For example, 4567 gives
                ' 456.7, CUInt makes 457, and 4570 is stored.
                lng = CLng(val)
                If lng > 40000 Then lng = 40000
                If lng > 4000 Then lng = CUInt(lng / 10) * 10
                val = lng
            Else
                ' A non-numeric value cancels validation, which keeps focus in the box; its text
                ' is written back unchanged.
                e.Cancel = True
            End If
        Else
            val = "-"
        End If
        sender.text = val
        ' After a good 1st or 2nd alarm value, the pair is checked again against the selected
        ' alarm type.
        If Not (e.Cancel) AndAlso (sender Is txtPis001_1stAlm Or sender Is txtPis001_2ndAlm) Then
            If IsNumeric(txtPis001_1stAlm.Text) AndAlso IsNumeric(txtPis001_2ndAlm.Text) Then
                Dim type As Integer
                If rdoPis001H_HH.Checked Then
                    type = EVItem.H_HH
                ElseIf rdoPis001L_LL.Checked Then
                    type = EVItem.L_LL
                ElseIf rdoPis001L_H.Checked Then
                    type = EVItem.L_H
                End If
                check1st2nd(type, txtPis001_1stAlm, txtPis001_2ndAlm)
            End If
        End If
    End Sub

    Private Sub txtPis002_Validating(ByVal sender As Object, _
            ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtPis002_1stAlm.Validating, txtPis002_2ndAlm.Validating, txtPis002_Stel.Validating, txtPis002_Twa.Validating
        Dim val As String = sender.text, lng As Long, sng As Single
        ' Unlike the first group, this one accepts values for every g_eV; the rules for "-" and
        ' empty boxes are the same.
        If val = "-" Then
            If sender Is txtPis002_1stAlm Or sender Is txtPis002_2ndAlm Then
                val = sender.Tag
            End If
        ElseIf val = "" Then
            If sender Is txtPis002_1stAlm Or sender Is txtPis002_2ndAlm Then
                val = sender.Tag
            Else
                val = "-"
            End If
        ElseIf IsNumeric(val) Then
            ' Under "10.6 eV", values up to 400 keep one decimal: 12.34 gives 123.4, CInt makes
            ' 123, and "12.3" is stored. Values above 400 are rounded to a whole number and capped
            ' at 4000.
            If g_PIDForm.g_eV = "10.6 eV" Then
                If CDbl(val) <= 400 Then
                    sng = CInt(CDbl(val) * 10) / 10
                    val = Trim(Strings.Right(Format(sng, "0.0"), 5))
                Else
                    lng = CLng(val)
                    If lng > 4000 Then lng = 4000
                    val = lng
                End If
            ElseIf g_PIDForm.g_eV = "10.0 eV" Then
                ' Up to 10 keeps two decimals, so 3.456 becomes "3.46". Above that it keeps one
                ' decimal capped at 100, with "100.0" the longest; the cap comes first, so that a
                ' long number fits CInt.
                If CDbl(val) <= 10 Then
                    sng = CInt(CDbl(val) * 100) / 100
                    val = Trim(Strings.Right(Format(sng, "0.00"), 5))
                Else
                    sng = CInt(Math.Min(CDbl(val), 100) * 10) / 10
                    If sng > 100 Then sng = 100
                    val = Trim(Strings.Right(Format(sng, "0.0"), 5))
                End If
            Else
                ' Any other g_eV keeps one decimal up to 100; above that it stores a whole number
                ' capped at 1000, so 1234 becomes 1000.
                If CDbl(val) <= 100 Then
                    sng = CInt(CDbl(val) * 10) / 10
                    val = Trim(Strings.Right(Format(sng, "0.0"), 5))
                Else
                    lng = CLng(val)
                    If lng > 1000 Then lng = 1000
                    val = lng
                End If
            End If
        Else
            ' As in the first group, cancelling keeps focus in the box and leaves its text as
            ' typed.
            e.Cancel = True
        End If
        sender.text = val
        ' As in the first group, a good 1st or 2nd value re-runs the pair check with the current
        ' radio choice.
        If Not (e.Cancel) AndAlso (sender Is txtPis002_1stAlm Or sender Is txtPis002_2ndAlm) Then
            If IsNumeric(txtPis002_1stAlm.Text) AndAlso IsNumeric(txtPis002_2ndAlm.Text) Then
                Dim type As Integer
                If rdoPis002H_HH.Checked Then
                    type = EVItem.H_HH
                ElseIf rdoPis002L_LL.Checked Then
                    type = EVItem.L_LL
                ElseIf rdoPis002L_H.Checked Then
                    type = EVItem.L_H
                End If
                check1st2nd(type, txtPis002_1stAlm, txtPis002_2ndAlm)
            End If
        End If
    End Sub
End Class
