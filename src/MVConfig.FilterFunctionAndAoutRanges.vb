#Region "Imports"
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Math
Imports System.Windows.Forms
#End Region

Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

#Region ""
    Private Sub txtCHBFilterValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBFilterValue.KeyPress

        Dim i, x As Integer
        Dim keyascii As Byte = Asc(e.KeyChar)

        i = get_dataframe_index("CHB FilterValue")
        Select Case keyascii                                            'Enter key, check (should always pass because reading form)
            Case 13                                                     'Check and clip if necessary
                If MeterType_PULSE() Then
                    ' Enter applies the same defaults as txtCHBFilterValue_Leave, so change both
                    ' together.
                    If (txtCHBFilterValue.Text = "") Or (txtCHBFilterValue.Text = "0") Or (txtCHBFilterValue.Text = "1") Then
                        txtCHBFilterValue.Text = "2"                    'If pls mtr and 0 or 1, use default of 2
                        ActiveData(i).ByteValue = BitConverter.GetBytes(202)
                        ActiveData(i).StrValue = "202"
                    End If
                Else
                    If (txtCHBFilterValue.Text = "") Then
                        ' On a non-pulse meter an empty box takes the template default, and that
                        ' default must parse for CInt.
                        txtCHBFilterValue.Text = ActiveTemplate(i).DefaultValue
                        ActiveData(i).ByteValue = BitConverter.GetBytes(CInt(txtCHBFilterValue.Text))
                        ActiveData(i).StrValue = txtCHBFilterValue.Text
                    ElseIf txtCHBFilterValue.Text = "1" Then
                        ' On a non-pulse meter a filter of 1 is turned into 0.
                        txtCHBFilterValue.Text = "0"
                        ActiveData(i).ByteValue = BitConverter.GetBytes(0)
                        ActiveData(i).StrValue = CStr(0)
                    End If
                End If
            ' The minus key does nothing here and is then discarded by e.Handled.
            Case 45
            Case Else
                x = chk_limits_2(txtCHBFilterValue, "CHB FilterValue", keyascii)            'Get the number of digits
                txtCHBFilterValue.Select(x, 0)
                ' CInt cannot parse an empty box or a lone minus, so those are left for Enter or
                ' Leave to settle.
                If txtCHBFilterValue.Text <> "" And txtCHBFilterValue.Text <> "-" Then                      'Filter special case, numeric
                    x = 0
                    x = CInt(txtCHBFilterValue.Text)                        'Handles neg case
                    If MeterType_PULSE() Then
                        'Filter value is written twice for high speed
                        ' any value applies to slow speed
                        ' value+200 is the value written
                        If x > 50 Then x = 50
                        ' The capped value is written back before 200 is added, so the box shows
                        ' the slow-speed filter and not the stored number.
                        txtCHBFilterValue.Text = CStr(x)
                        ' Pulse meters store the displayed filter plus 200. A typed 12 is stored
                        ' as 212, and the capped maximum of 50 is stored as 250.
                        x = x + 200
                        ActiveData(i).ByteValue = BitConverter.GetBytes(x)
                        ActiveData(i).StrValue = CStr(x)
                    Else
                        If x < 0 Then
                            x = 0
                        ElseIf x > 199 Then
                            x = 199
                        End If
                        txtCHBFilterValue.Text = CStr(x)
                        ActiveData(i).ByteValue = BitConverter.GetBytes(x)
                        ActiveData(i).StrValue = CStr(x)
                    End If
                    ' The text may have been rewritten, so the caret goes back to its end.
                    x = Len(txtCHBFilterValue.Text)                                             'Set selection
                    txtCHBFilterValue.Select(x, 0)
                End If
        End Select
        ' Every key is marked handled, so the box never inserts characters itself. Text changes
        ' only through chk_limits_2 or the assignments above.
        e.Handled = True

    End Sub

    '-----------------------------------------------------------------------------------
    '                       txtCHBFilterValue_Leave
    'Date: 8/19/08
    'Purpose: Process contents of control, give a numeric result
    '-----------------------------------------------------------------------------------
    Private Sub txtCHBFilterValue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBFilterValue.Leave

        Dim i As Integer
        i = get_dataframe_index("CHB FilterValue")
        ' Leave rewrites only an empty box, "0" and "1". Any other text keeps its current stored
        ' value.
        If MeterType_PULSE() Then
            'Filter value is written twice for high speed
            ' any value applies to slow speed
            ' value+200 is the value written
            If (txtCHBFilterValue.Text = "") Or (txtCHBFilterValue.Text = "0") Or (txtCHBFilterValue.Text = "1") Then
                txtCHBFilterValue.Text = "2"                    'If pls mtr and < 2, use default of 2
                ActiveData(i).ByteValue = BitConverter.GetBytes(202)
                ActiveData(i).StrValue = "202"
            End If
        Else
            If (txtCHBFilterValue.Text = "") Then
                txtCHBFilterValue.Text = ActiveTemplate(i).DefaultValue
                ActiveData(i).ByteValue = BitConverter.GetBytes(CInt(txtCHBFilterValue.Text))
                ActiveData(i).StrValue = txtCHBFilterValue.Text
            ElseIf txtCHBFilterValue.Text = "1" Then
                txtCHBFilterValue.Text = "0"
                ActiveData(i).ByteValue = BitConverter.GetBytes(0)
                ActiveData(i).StrValue = CStr(0)
            End If
        End If

    End Sub


    '-----------------------------------------------------------------------------------
    '                       radHighSpeed_Click
    'Date:  8/19/08
    'Purpose: Set high speed filter if pulse meter, else do nothing at this point
    '-----------------------------------------------------------------------------------
    Private Sub radHighSpeed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radHighSpeed.Click

        Dim i, x As Integer

        i = get_dataframe_index("FilterValue")
        x = chk_limits_2(txtFilterValue, "FilterValue", 32)         'Fix field if necessary

        ' This is the same toggle as radCHBHighSpeed_Click, for the FilterValue entry.
        If MeterType_PULSE() Then
            If radHighSpeed.Checked = False Then
                radHighSpeed.Checked = True
                txtFilterValue.Enabled = False
                ActiveData(i).ByteValue = BitConverter.GetBytes(900)
                ActiveData(i).StrValue = "900"
            Else
                radHighSpeed.Checked = False
                txtFilterValue.Enabled = True
                If txtFilterValue.Text = "" Then
                    txtFilterValue.Text = "2"               'If pls mtr and < 2, use default of 2
                ElseIf CInt(txtFilterValue.Text) < 2 Then
                    txtFilterValue.Text = "2"
                End If
                ActiveData(i).ByteValue = BitConverter.GetBytes(CShort(txtFilterValue.Text) + 200)
                ActiveData(i).StrValue = CStr(CShort(txtFilterValue.Text) + 200)
            End If
        End If

    End Sub

    Private Sub radCHBHighSpeed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radCHBHighSpeed.Click

        Dim i, x As Integer

        i = get_dataframe_index("CHB FilterValue")
        x = chk_limits_2(txtCHBFilterValue, "CHB FilterValue", 32)         'Fix field if necessary

        If MeterType_PULSE() Then
            ' The handler flips Checked itself, so each click toggles between high speed and the
            ' typed slow-speed filter.
            If radCHBHighSpeed.Checked = False Then
                radCHBHighSpeed.Checked = True
                ' While high speed is stored, the slow-speed box is disabled, so no keypress in it
                ' can overwrite the 900.
                txtCHBFilterValue.Enabled = False
                ' High speed is stored as 900. That is outside both 0..199 and 200..250, the
                ' ranges written for slow-speed filters.
                ActiveData(i).ByteValue = BitConverter.GetBytes(900)
                ActiveData(i).StrValue = "900"
            Else
                radCHBHighSpeed.Checked = False
                txtCHBFilterValue.Enabled = True
                ' Returning to slow speed never keeps a value under 2. An empty box, 0 or 1
                ' becomes 2 and is stored as 202.
                If txtCHBFilterValue.Text = "" Then
                    txtCHBFilterValue.Text = "2"               'If pls mtr and < 2, use default of 2
                ElseIf CInt(txtCHBFilterValue.Text) < 2 Then
                    txtCHBFilterValue.Text = "2"
                End If
                ' Short plus the Integer literal 200 widens to Integer, so ByteValue gets four
                ' bytes, the same width as the keypress path writes. A box holding 2 is stored as
                ' 202.
                ActiveData(i).ByteValue = BitConverter.GetBytes(CShort(txtCHBFilterValue.Text) + 200)
                ActiveData(i).StrValue = CStr(CShort(txtCHBFilterValue.Text) + 200)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The bypass, cutoff, exponent, diameter, length, analog out and gate boxes all use this
    ''' pattern. The caret goes where proc_txt says, and e.Handled stops the text box from also
    ''' inserting the key.
    ''' </summary>
    Private Sub txtBypass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBypass.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtBypass.SelectionStart = proc_txt(txtBypass, "BypassValue", Asc(e.KeyChar), txtBypass.SelectionStart, txtBypass.SelectionLength)
        e.Handled = True

    End Sub

    ''' <summary>
    ''' On Leave these boxes pass through fix_DP, and its result becomes the caret position.
    ''' </summary>
    Private Sub txtBypass_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBypass.Leave

        Dim x As Integer

        x = fix_DP(txtBypass, "BypassValue")
        txtBypass.Select(x, 0)

    End Sub

    Private Sub txtCutoff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCutoff.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtCutoff.SelectionStart = proc_txt(txtCutoff, "CutoffValue", Asc(e.KeyChar), txtCutoff.SelectionStart, txtCutoff.SelectionLength)
        e.Handled = True

    End Sub

    Private Sub txtCutoff_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCutoff.Leave

        Dim x As Integer

        x = fix_DP(txtCutoff, "CutoffValue")
        txtCutoff.Select(x, 0)

    End Sub

    Private Sub txtCHBBypass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBBypass.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtCHBBypass.SelectionStart = proc_txt(txtCHBBypass, "CHB BypassValue", Asc(e.KeyChar), txtCHBBypass.SelectionStart, txtCHBBypass.SelectionLength)
        e.Handled = True

    End Sub

    Private Sub txtCHBBypass_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBBypass.Leave

        Dim x As Integer

        x = fix_DP(txtCHBBypass, "CHB BypassValue")
        txtCHBBypass.Select(x, 0)

    End Sub

    Private Sub txtCHBCutoff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBCutoff.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtCHBCutoff.SelectionStart = proc_txt(txtCHBCutoff, "CHB CutoffValue", Asc(e.KeyChar), txtCHBCutoff.SelectionStart, txtCHBCutoff.SelectionLength)
        e.Handled = True

    End Sub

    Private Sub txtCHBCutoff_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBCutoff.Leave

        Dim x As Integer

        x = fix_DP(txtCHBCutoff, "CHB CutoffValue")
        txtCHBCutoff.Select(x, 0)

    End Sub

    Private Sub cboFunction_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFunction.SelectedIndexChanged

        Dim i As Integer

        ' While NoControlFix is True, a selection change writes nothing to ActiveData.
        If NoControlFix Then
            Exit Sub
        End If

        i = get_dataframe_index("Function")                                 'Get index
        ' SelectedIndex goes straight into one byte, so it must be 0..255, and -1 with nothing
        ' selected does not fit a Byte. ByteValue is written in place and must already hold at
        ' least two bytes.
        ActiveData(i).ByteValue(0) = cboFunction.SelectedIndex              'Convert list selection to byte (always okay)
        ActiveData(i).ByteValue(1) = 0
        ActiveData(i).StrValue = cboFunction.Text
        If cboFunction.SelectedIndex <> 0 Then                              'Fix all values based on value switching (in meter)
            Call RHT_calc(chkInchCm.Checked)                                    'Make sure RHT values are valid before sending data to meter
            If cboFunction.SelectedIndex = 3 Then
                ' For index 3 a zero dimension only raises a warning, and the selection stays
                ' stored. Both boxes must hold numbers for CSng.
                If CSng(txtDiameter.Text) = 0 Or CSng(txtLength.Text) = 0 Then
                    frmActStat.action_status("Set RHT Diameter and Length to non zero values", 300)
                End If
            End If
        Else
            init_scales()                                                   'Enforce setting of some RHT values on config valid
        End If
        ' fixFunction runs for every selection, after the RHT values or the scales have been set.
        Call fixFunction(cboFunction.SelectedIndex, 1)                      'Check for special RHT filtering if any

    End Sub

    Private Sub txtExponent_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtExponent.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtExponent.SelectionStart = proc_txt(txtExponent, "Exponent", Asc(e.KeyChar), txtExponent.SelectionStart, txtExponent.SelectionLength)
        e.Handled = True

    End Sub

    Private Sub txtExponent_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExponent.Leave

        Dim x As Integer

        x = fix_DP(txtExponent, "Exponent")
        txtExponent.Select(x, 0)

    End Sub

    Private Sub txtDiameter_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiameter.Enter

        ' LastDiameter is the value restored on Leave if RHT_calc rejects the edited diameter.
        LastDiameter = txtDiameter.Text

    End Sub

    Private Sub txtDiameter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiameter.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtDiameter.SelectionStart = proc_txt(txtDiameter, "Diameter", Asc(e.KeyChar), txtDiameter.SelectionStart, txtDiameter.SelectionLength)
        e.Handled = True

    End Sub

    Private Sub txtDiameter_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiameter.Leave

        Dim x As Integer

        If NoControlFix = True Then
            Exit Sub
        Else
            x = fix_DP(txtDiameter, "Diameter")
            txtDiameter.Select(x, 0)
            ' A zero diameter or length only raises a message. RHT_calc is not run, and the zero
            ' stays in the box.
            If CSng(txtDiameter.Text) = 0 Or CSng(txtLength.Text) = 0 Then
                frmActStat.action_status("Set RHT Diameter and Length to non zero values", 300)
            Else
                ' When RHT_calc fails, the previous diameter is put back and reformatted through
                ' fix_DP.
                If RHT_calc(chkInchCm.Checked) = False Then
                    txtDiameter.Text = LastDiameter
                    x = fix_DP(txtDiameter, "Diameter")
                    txtDiameter.Select(x, 0)
                End If
            End If
        End If

    End Sub

    Private Sub chkInchCm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInchCm.Click

        Dim i As Integer
        Dim y As Boolean = True

        ' y is the unit being switched to, the opposite of the current check state. The conversion
        ' runs first, and the box only flips when RHT_calc returns True.
        If chkInchCm.Checked Then y = False
        If RHT_calc(y) = True Then                                  '(y=false)=inch, use cm to convert to in
            chkInchCm.Checked = y                                   'y=true=cm, use inch to convert to cm
            i = get_dataframe_index("Inch cm")
            ' Convert.ToByte stores True as 1 for cm and False as 0 for inch.
            ActiveData(i).ByteValue(0) = Convert.ToByte(y)
            chkInchCm.Text = "Inch"
            If y = True Then chkInchCm.Text = " cm "
        Else
            ' On overflow the checkbox, its label and the stored unit all stay unchanged.
            frmActStat.action_status("Error - Capacity overflow, adjust diameter and/or length", 0)
            txtConfigStatus.Text = "Error - Capacity overflow, adjust diameter and/or length"
        End If

    End Sub

    Private Sub txtLength_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLength.Enter

        ' LastLength is the value restored on Leave if RHT_calc rejects the edited length.
        LastLength = txtLength.Text

    End Sub

    Private Sub txtLength_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLength.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtLength.SelectionStart = proc_txt(txtLength, "Length", Asc(e.KeyChar), txtLength.SelectionStart, txtLength.SelectionLength)
        e.Handled = True

    End Sub

    Private Sub txtLength_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLength.Leave

        Dim x As Integer

        x = fix_DP(txtLength, "Length")
        txtLength.Select(x, 0)
        If CSng(txtDiameter.Text) = 0 Or CSng(txtLength.Text) = 0 Then
            frmActStat.action_status("Set RHT Diameter and Length to non zero values", 300)
        Else
            ' When RHT_calc fails, the previous length is put back and reformatted through fix_DP.
            If RHT_calc(chkInchCm.Checked) = False Then
                txtLength.Text = LastLength
                x = fix_DP(txtLength, "Length")
                txtLength.Select(x, 0)
            End If
        End If

    End Sub

    '-----------------------------------------------------------------------------------
    '                       Edit of Analog out range + limits
    'Date: 9/19/08
    'Purpose: Do edit of analog out danger zone value control
    'Warning: txtAoutORange can be of a much lower value than the meter
    '         If this value is less than meter or if the value is too high,
    '         will never give an analog output display since the analog output would
    '         not be able to function
    'Index into Active data array: "AoutORange"
    '-----------------------------------------------------------------------------------
    Private Sub txtAoutORange_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAoutORange.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtAoutORange.SelectionStart = proc_txt(txtAoutORange, "AoutORange", Asc(e.KeyChar), txtAoutORange.SelectionStart, txtAoutORange.SelectionLength)
        e.Handled = True

    End Sub

    Private Sub txtAoutORange_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoutORange.Leave

        Dim x As Integer

        x = fix_DP(txtAoutORange, "AoutORange")
        txtAoutORange.Select(x, 0)

    End Sub

    '-----------------------------------------------------------------------------------
    '                       Edit of Analog out range limits
    'Date: 9/19/08
    'Purpose: Do edit of analog out URange value
    'Index into Active data array: "AoutURange"
    '-----------------------------------------------------------------------------------
    Private Sub txtAoutURange_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAoutURange.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtAoutURange.SelectionStart = proc_txt(txtAoutURange, "AoutURange", Asc(e.KeyChar), txtAoutURange.SelectionStart, txtAoutURange.SelectionLength)
        e.Handled = True

    End Sub

    Private Sub txtAoutURange_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoutURange.Leave

        Dim x As Integer

        x = fix_DP(txtAoutURange, "AoutURange")
        txtAoutURange.Select(x, 0)

    End Sub

    '-----------------------------------------------------------------------------------
    '                       Edit of Analog out range + limits
    'Date: 9/19/08
    'Purpose: Do edit of analog out max control
    'Index into Active data array: "AoutMax"
    '-----------------------------------------------------------------------------------
    Private Sub txtAoutMax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAoutMax.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtAoutMax.SelectionStart = proc_txt(txtAoutMax, "AoutMax", Asc(e.KeyChar), txtAoutMax.SelectionStart, txtAoutMax.SelectionLength)
        e.Handled = True

    End Sub

    Private Sub txtAoutMax_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoutMax.Leave

        Dim x As Integer

        x = fix_DP(txtAoutMax, "AoutMax")
        txtAoutMax.Select(x, 0)

    End Sub

    '-----------------------------------------------------------------------------------
    '                       Edit of Analog out range + limits
    'Date: 9/19/08
    'Purpose: Do edit of analog out min control
    'Index into Active data array: "AoutMin"
    '-----------------------------------------------------------------------------------
    Private Sub txtAoutMin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAoutMin.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtAoutMin.SelectionStart = proc_txt(txtAoutMin, "AoutMin", Asc(e.KeyChar), txtAoutMin.SelectionStart, txtAoutMin.SelectionLength)
        e.Handled = True

    End Sub

    Private Sub txtAoutMin_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoutMin.Leave

        Dim x As Integer

        x = fix_DP(txtAoutMin, "AoutMin")
        txtAoutMin.Select(x, 0)

    End Sub

    '-----------------------------------------------------------------------------------
    '                       Edit of Analog out break
    'Date: 9/19/08
    'Purpose: Do edit of analog out break
    'Index into Active data array: "AoutBreak"
    '-----------------------------------------------------------------------------------
    Private Sub txtAoutBreak_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAoutBreak.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtAoutBreak.SelectionStart = proc_txt(txtAoutBreak, "AoutBreak", Asc(e.KeyChar), txtAoutBreak.SelectionStart, txtAoutBreak.SelectionLength)
        e.Handled = True

    End Sub

    Private Sub txtAoutBreak_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoutBreak.Leave

        Dim x As Integer

        x = fix_DP(txtAoutBreak, "AoutBreak")
        txtAoutBreak.Select(x, 0)

    End Sub

    '-----------------------------------------------------------------------------------
    '                       Edit of Analog out break
    'Date: 3/17/14
    'Purpose: Do edit of analog out break
    'Index into Active data array: "CH2 AoutBreak"
    '-----------------------------------------------------------------------------------
    Private Sub txtCH2AoutBreak_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCH2AoutBreak.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtCH2AoutBreak.SelectionStart = proc_txt(txtCH2AoutBreak, "CH2 AoutBreak", Asc(e.KeyChar), txtCH2AoutBreak.SelectionStart, txtCH2AoutBreak.SelectionLength)
        e.Handled = True

    End Sub

    Private Sub txtCH2AoutBreak_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH2AoutBreak.Leave

        Dim x As Integer

        x = fix_DP(txtCH2AoutBreak, "CH2 AoutBreak")
        txtCH2AoutBreak.Select(x, 0)

    End Sub

    '-----------------------------------------------------------------------------------
    '                       Edit of Analog out break
    'Date: 4/21/15
    'Purpose: Do edit of analog out break
    'Index into Active data array: "CH3 AoutBreak"
    '-----------------------------------------------------------------------------------
    Private Sub txtCH3AoutBreak_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCH3AoutBreak.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtCH3AoutBreak.SelectionStart = proc_txt(txtCH3AoutBreak, "CH3 AoutBreak", Asc(e.KeyChar), txtCH3AoutBreak.SelectionStart, txtCH3AoutBreak.SelectionLength)
        e.Handled = True

    End Sub

    Private Sub txtCH3AoutBreak_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH3AoutBreak.Leave

        Dim x As Integer

        x = fix_DP(txtCH3AoutBreak, "CH3 AoutBreak")
        txtCH3AoutBreak.Select(x, 0)

    End Sub

    '-----------------------------------------------------------------------------------
    '                       Edit of Low Gate
    'Date: 2/12/09
    'Purpose: Do edit of Low Gate
    'Index into Active data array: "LowGate"
    '-----------------------------------------------------------------------------------
    Private Sub txtLowGate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLowGate.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtLowGate.SelectionStart = proc_txt(txtLowGate, "LowGate", Asc(e.KeyChar), txtLowGate.SelectionStart, txtLowGate.SelectionLength)
        e.Handled = True

    End Sub

    '-----------------------------------------------------------------------------------
    '                       Edit of Low Gate
    'Date: 2/12/09
    'Purpose: Do edit of Low Gate (requires special testing for over-case)
    'Index into Active data array: "LowGate"
    '-----------------------------------------------------------------------------------
    Private Sub txtLowGate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLowGate.Leave

        Dim i, x As Integer
        Dim a, b As Single

        x = fix_DP(txtLowGate, "LowGate")
        txtLowGate.Select(x, 0)
        'Make sure that high gate is at least 1 above low gate
        If (txtLowGate.Text <> "") And (txtLowGate.Text <> "-") And (txtLowGate.Text <> ".") Then
            a = CSng(txtLowGate.Text)                               'Get contents of low gate
            b = CSng(txtHighGate.Text)                              ' and high gate
            ' High gate must stay at least 1.0 above low gate. Only the high gate is moved, never
            ' the low one. Example: low 12.5 with high 13.0 gives high 13.5.
            If a > b - 1.0 Then                                     'Enforce separation
                b = a + 1.0                                         'b now equals low gate plus 1
                i = get_dataframe_index("HighGate")
                ' Even after moving above the low gate, the high gate can still be under the
                ' template minimum, and in that case the minimum is used.
                If b < ActiveTemplate(i).Minvalue Then              'Enforce high gate limits and set up to send to meter and reset
                    b = ActiveTemplate(i).Minvalue
                End If
                txtHighGate.Text = Format(b, "##0.0")
                ' The stored value is tenths taken from the formatted text, so it matches the one
                ' decimal shown: 13.5 is stored as 135.
                ActiveData(i).ByteValue = BitConverter.GetBytes(CInt(CSng(txtHighGate.Text) * 10))
                ActiveData(i).StrValue = txtHighGate.Text
            End If
        End If

    End Sub

    '-----------------------------------------------------------------------------------
    '                       Edit of High Gate
    'Date: 2/12/09
    'Purpose: Do edit of High Gate
    'Index into Active data array: "HighGate"
    '-----------------------------------------------------------------------------------
    Private Sub txtHighGate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHighGate.KeyPress

        Dim keyascii As Byte = Asc(e.KeyChar)

        txtHighGate.SelectionStart = proc_txt(txtHighGate, "HighGate", Asc(e.KeyChar), txtHighGate.SelectionStart, txtHighGate.SelectionLength)
        e.Handled = True

    End Sub

#End Region

End Class
