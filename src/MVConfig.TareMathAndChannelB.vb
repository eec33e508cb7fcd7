' Binds the configuration form's tare, auto-zero, units, rounding, math, channel B and scale-mode
' controls to the shared ActiveData table. Each entry is found by name through
' get_dataframe_index, and its ByteValue bytes or StrValue are overwritten from the control. Most
' handlers return early while NoControlFix is set, so only user edits reach ActiveData. Numeric
' text boxes route every keystroke through proc_txt and reformat through fix_DP when focus leaves.
' Channel B changes then call RHT_CHB_calc, init_scales or fixFunction to recompute dependent
' values. The last two public methods place the analog-output and tabbed controls on screen.
Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when Bipolar becomes checked, so unchecking changes nothing here. It sets
    ''' BipolarMode to 1, reloads the four strain ranges and reselects the range stored in bits 1–2
    ''' of InputMode byte 1. For example, a byte of &amp;H0C masks to 4, halves to 2 and selects
    ''' "150 mV". The masked value is always even, so the division through "/" back into an Integer
    ''' is exact and gives an index from 0 to 3.
    ''' </summary>
    Private Sub radBipolar_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radBipolar.CheckedChanged
        Dim i, n, k As Integer
        Dim sData As String
        If radBipolar.Checked Then
            sData = "BipolarMode"
            i = get_dataframe_index(sData)
            ActiveData(i).ByteValue(0) = &H1
            cboStarinRange.Items.Clear()
            cboStarinRange.Items.AddRange(New Object() {"15 mV", "25 mV", "150 mV", "250 mV"})
            sData = "InputMode"
            n = get_dataframe_index(sData)
            k = (ActiveData(n).ByteValue(1) And &H6)
            k = k / 2
            set_cbo_index(cboStarinRange, k)
        End If
    End Sub

    ''' <summary>
    ''' Every key, including editing keys, goes to proc_txt with the "ProgTareValue" field name.
    ''' proc_txt returns the new caret position, and e.Handled stops the TextBox from inserting the
    ''' character itself.
    ''' </summary>
    Private Sub txtProgTare_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtProgTare.KeyPress
        Dim k As Byte
        k = Asc(e.KeyChar)
        txtProgTare.SelectionStart = proc_txt(txtProgTare, "ProgTareValue", Asc(e.KeyChar), txtProgTare.SelectionStart, txtProgTare.SelectionLength)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' fix_DP reformats the text for "ProgTareValue" and returns a caret position, which is applied
    ''' here as an empty selection.
    ''' </summary>
    Private Sub txtProgTare_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtProgTare.Leave
        Dim m As Integer = fix_DP(txtProgTare, "ProgTareValue")
        txtProgTare.Select(m, 0)
    End Sub

    Private Sub txtAZThreshold_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtAZThreshold.KeyPress
        Dim j As Byte
        j = Asc(e.KeyChar)
        txtAZThreshold.SelectionStart = proc_txt(txtAZThreshold, "AutoZeroThreshold", Asc(e.KeyChar), txtAZThreshold.SelectionStart, txtAZThreshold.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtAZThreshold_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtAZThreshold.Leave
        Dim k As Integer = fix_DP(txtAZThreshold, "AutoZeroThreshold")
        txtAZThreshold.Select(k, 0)
    End Sub

    ''' <summary>
    ''' Unlike the combo handlers, the two auto-zero buttons have no NoControlFix guard. They write
    ''' AutoZeroOnOff whenever their state changes, and the threshold box is enabled only while
    ''' auto-zero is on.
    ''' </summary>
    Private Sub radAZOn_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radAZOn.CheckedChanged
        Dim i As Integer
        Dim sData As String
        sData = "AutoZeroOnOff"
        i = get_dataframe_index(sData)
        If radAZOn.Checked Then
            ActiveData(i).ByteValue(0) = &H1
            txtAZThreshold.Enabled = True
        End If
    End Sub

    Private Sub radAZOff_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radAZOff.CheckedChanged
        Dim i As Integer
        Dim sData As String
        sData = "AutoZeroOnOff"
        i = get_dataframe_index(sData)
        If radAZOff.Checked Then
            ActiveData(i).ByteValue(0) = &H0
            txtAZThreshold.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Stores the list position as the TareTypeFlag byte, so the order of the items must match the
    ''' codes the data expects. The programmed-tare box is enabled only when the shown text is
    ''' exactly "Program".
    ''' </summary>
    Private Sub cboTareMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboTareMode.SelectedIndexChanged
        If NoControlFix Then Exit Sub
        Dim i As Integer
        Dim sData As String
        sData = "TareTypeFlag"
        i = get_dataframe_index(sData)
        ActiveData(i).ByteValue(0) = cboTareMode.SelectedIndex
        If cboTareMode.Text = "Program" Then
            txtProgTare.Enabled = True
        Else
            txtProgTare.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Stores the list position as Units byte 0, and txtEngUnits accepts input only for the
    ''' "Custom" entry.
    ''' </summary>
    Private Sub cboUnits_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboUnits.SelectedIndexChanged
        If NoControlFix Then Exit Sub
        Dim i As Integer
        Dim sData As String
        sData = "Units"
        i = get_dataframe_index(sData)
        ActiveData(i).ByteValue(0) = cboUnits.SelectedIndex
        If cboUnits.Text = "Custom" Then
            txtEngUnits.Enabled = True
        Else
            txtEngUnits.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Stores the list position in byte 0 and clears byte 1, the same two-byte form used for CHB
    ''' Function and Math.
    ''' </summary>
    Private Sub cboRounding_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboRounding.SelectedIndexChanged
        If NoControlFix Then Exit Sub
        Dim i As Integer
        Dim sData As String
        sData = "Rounding"
        i = get_dataframe_index(sData)
        ActiveData(i).ByteValue(0) = cboRounding.SelectedIndex
        ActiveData(i).ByteValue(1) = 0
    End Sub

    ''' <summary>
    ''' Records the channel B function as a byte code and as text. Index 0 resets the scales through
    ''' init_scales, while any other index recomputes through RHT_CHB_calc with the current inch/cm
    ''' state. Index 3 also warns when diameter or length is zero. fixFunction runs last in every
    ''' case with the new index and 2.
    ''' </summary>
    Private Sub cboCHBFunction_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCHBFunction.SelectedIndexChanged
        If NoControlFix Then Exit Sub
        Dim i As Integer
        Dim sData As String
        sData = "CHB Function"
        i = get_dataframe_index(sData)
        ActiveData(i).ByteValue(0) = cboCHBFunction.SelectedIndex
        ActiveData(i).ByteValue(1) = 0
        ActiveData(i).StrValue = cboCHBFunction.Text
        If cboCHBFunction.SelectedIndex <> &H0 Then
            RHT_CHB_calc(chkCHBInchCm.Checked)
            If cboCHBFunction.SelectedIndex = &H3 Then
                If CSng(txtCHBDiameter.Text) = 0 Or CSng(txtCHBLength.Text) = 0 Then
                    frmActStat.action_status("Set RHT Diameter and Length to non zero values", 300)
                End If
            End If
        Else
            init_scales()
        End If
        fixFunction(cboCHBFunction.SelectedIndex, 2)
    End Sub

    ''' <summary>
    ''' Writes &amp;H11 into CHB InputMode byte 1, the value cboNumCHBPoints tests to choose the mA
    ''' point count. Starting at "Array R1 Mode", the loop steps the index by 6 for each relay,
    ''' which relies on every relay occupying six consecutive entries; with RelayCount 3 it visits
    ''' base, base+6 and base+12. fix_relay_break is applied to each relay before the scales are
    ''' rebuilt.
    ''' </summary>
    Private Sub radCHBCurrentInput_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radCHBCurrentInput.CheckedChanged
        If NoControlFix Then Exit Sub
        Dim j, k As Integer
        Dim sData As String
        sData = "CHB InputMode"
        j = get_dataframe_index(sData)
        If radCHBCurrentInput.Checked Then
            ActiveData(j).ByteValue(1) = &H11
            sData = "Array R1 Mode"
            j = get_dataframe_index(sData)
            For k = 0 To RelayCount - 1
                fix_relay_break(j)
                j = j + 6
            Next k
            init_scales()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the current-input handler but writes 0, so cboNumCHBPoints falls back to the voltage
    ''' point count. The relay breaks and scales are then refreshed the same way.
    ''' </summary>
    Private Sub radCHBVoltageInput_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radCHBVoltageInput.CheckedChanged
        If NoControlFix Then Exit Sub
        Dim j, k As Integer
        Dim sData As String
        sData = "CHB InputMode"
        j = get_dataframe_index(sData)
        If radCHBVoltageInput.Checked Then
            ActiveData(j).ByteValue(1) = &H0
            sData = "Array R1 Mode"
            j = get_dataframe_index(sData)
            For k = 0 To RelayCount - 1
                fix_relay_break(j)
                j = j + 6
            Next k
            init_scales()
        End If
    End Sub

    Private Sub txtCHBExponent_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtCHBExponent.KeyPress
        Dim j As Byte
        j = Asc(e.KeyChar)
        txtCHBExponent.SelectionStart = proc_txt(txtCHBExponent, "CHB Exponent", Asc(e.KeyChar), txtCHBExponent.SelectionStart, txtCHBExponent.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtCHBExponent_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtCHBExponent.Leave
        Dim j As Integer = fix_DP(txtCHBExponent, "CHB Exponent")
        txtCHBExponent.Select(j, 0)
    End Sub

    ''' <summary>
    ''' Saves the diameter text on entry so the Leave handler can restore it when the new value is
    ''' rejected.
    ''' </summary>
    Private Sub txtCHBDiameter_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtCHBDiameter.Enter
        CHBLastDiameter = txtCHBDiameter.Text
    End Sub

    Private Sub txtCHBDiameter_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtCHBDiameter.KeyPress
        Dim j As Byte
        Dim k As Integer
        j = Asc(e.KeyChar)
        With txtCHBDiameter
            k = proc_txt(txtCHBDiameter, "CHB Diameter", Asc(e.KeyChar), txtCHBDiameter.SelectionStart, txtCHBDiameter.SelectionLength)
            .SelectionStart = k
        End With
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Returns before any formatting while NoControlFix is set. A zero diameter or length only
    ''' shows a status message and is kept. Otherwise, if RHT_CHB_calc reports failure, the text
    ''' saved on entry is restored and formatted again.
    ''' </summary>
    Private Sub txtCHBDiameter_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtCHBDiameter.Leave
        If NoControlFix Then Exit Sub
        Dim j As Integer
        j = fix_DP(txtCHBDiameter, "CHB Diameter")
        txtCHBDiameter.Select(j, 0)
        If CSng(txtCHBDiameter.Text) = 0 Or CSng(txtCHBLength.Text) = 0 Then
            frmActStat.action_status("Set RHT Diameter and Length to non zero values", 300)
        Else
            If Not RHT_CHB_calc(chkCHBInchCm.Checked) Then
                txtCHBDiameter.Text = CHBLastDiameter
                j = fix_DP(txtCHBDiameter, "CHB Diameter")
                txtCHBDiameter.Select(j, 0)
            End If
        End If
    End Sub

    Private Sub txtCHBLength_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtCHBLength.Enter
        CHBLastLength = txtCHBLength.Text
    End Sub

    Private Sub txtCHBLength_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtCHBLength.KeyPress
        Dim j As Byte
        Dim k As Integer
        j = Asc(e.KeyChar)
        With txtCHBLength
            k = proc_txt(txtCHBLength, "CHB Length", Asc(e.KeyChar), txtCHBLength.SelectionStart, txtCHBLength.SelectionLength)
            .SelectionStart = k
        End With
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Unlike the diameter handler, this one formats the text even while NoControlFix is set and
    ''' suppresses only the zero-value warning. A failed RHT_CHB_calc restores the length saved on
    ''' entry.
    ''' </summary>
    Private Sub txtCHBLength_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtCHBLength.Leave
        Dim j As Integer = fix_DP(txtCHBLength, "CHB Length")
        txtCHBLength.Select(j, 0)
        If CSng(txtCHBDiameter.Text) = 0 Or CSng(txtCHBLength.Text) = 0 Then
            If Not NoControlFix Then frmActStat.action_status("Set RHT Diameter and Length to non zero values", 300)
        Else
            If Not RHT_CHB_calc(chkCHBInchCm.Checked) Then
                txtCHBLength.Text = CHBLastLength
                j = fix_DP(txtCHBLength, "CHB Length")
                txtCHBLength.Select(j, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The unit is computed as the inverse of the Checked state read on entry, and RHT_CHB_calc is
    ''' tried with it first. Only on success are Checked, the "CHB Inch cm" byte (1 for True, 0 for
    ''' False) and the caption changed. On failure the overflow message goes to both the status form
    ''' and txtConfigStatus, and the stored unit is left as it was.
    ''' </summary>
    Private Sub chkCHBInchCm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkCHBInchCm.Click
        If NoControlFix Then Exit Sub
        Dim j As Integer
        Dim boCM As Boolean = True
        If chkCHBInchCm.Checked = True Then
            boCM = False
        End If
        If RHT_CHB_calc(boCM) Then
            chkCHBInchCm.Checked = boCM
            Dim sData As String = "CHB Inch cm"
            j = get_dataframe_index(sData)
            ActiveData(j).ByteValue(0) = Convert.ToByte(boCM)
            chkCHBInchCm.Text = "Inch"
            If boCM Then
                chkCHBInchCm.Text = " cm "
            End If
        Else
            frmActStat.action_status("Error - Capacity overflow, adjust diameter and/or length", 0)
            txtConfigStatus.Text = "Error - Capacity overflow, adjust diameter and/or length"
        End If
    End Sub

    ''' <summary>
    ''' Saves the math selection as index, cleared second byte and display text, with no
    ''' recalculation.
    ''' </summary>
    Private Sub cboMath_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboMath.SelectedIndexChanged
        If NoControlFix Then Exit Sub
        Dim j As Integer
        Dim sData As String
        sData = "Math"
        j = get_dataframe_index(sData)
        ActiveData(j).ByteValue(0) = cboMath.SelectedIndex
        ActiveData(j).ByteValue(1) = 0
        ActiveData(j).StrValue = cboMath.Text
    End Sub

    ''' <summary>
    ''' Adder and Factor use the same keystroke and leave handling as the other numeric fields,
    ''' keyed by their own ActiveData names.
    ''' </summary>
    Private Sub txtAdder_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtAdder.KeyPress
        Dim j As Byte
        j = Asc(e.KeyChar)
        txtAdder.SelectionStart = proc_txt(txtAdder, "Adder", Asc(e.KeyChar), txtAdder.SelectionStart, txtAdder.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtAdder_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtAdder.Leave
        Dim j As Integer = fix_DP(txtAdder, "Adder")
        txtAdder.Select(j, 0)
    End Sub

    Private Sub txtFactor_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtFactor.KeyPress
        Dim j As Byte
        j = Asc(e.KeyChar)
        txtFactor.SelectionStart = proc_txt(txtFactor, "Factor", Asc(e.KeyChar), txtFactor.SelectionStart, txtFactor.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtFactor_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtFactor.Leave
        Dim j As Integer = fix_DP(txtFactor, "Factor")
        txtFactor.Select(j, 0)
    End Sub

    ''' <summary>
    ''' Byte 0 of CalScaleMode is the primary channel's mode. Its low nibble is replaced with 5
    ''' while the high nibble is kept, so &amp;H38 becomes &amp;H35. The grid and K-factor enabling
    ''' runs even while NoControlFix is set.
    ''' </summary>
    Private Sub radSelScaleMode_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radSelScaleMode.CheckedChanged
        If radSelScaleMode.Checked Then
            If Not NoControlFix Then
                Dim i As Integer
                Dim sData As String
                sData = "CalScaleMode"
                i = get_dataframe_index(sData)
                ActiveData(i).ByteValue(0) = ActiveData(i).ByteValue(0) And &HF0
                ActiveData(i).ByteValue(0) = ActiveData(i).ByteValue(0) Or &H5
            End If
            dgvPriVScale.Enabled = True
            txtKFactor.Enabled = False
            lblMeterinUserCal.Visible = False
            lblCHAMeterinUserCal.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same nibble replacement with 8 for K-factor mode; &amp;H35 becomes &amp;H38. The scale grid
    ''' is disabled and the K-factor box enabled.
    ''' </summary>
    Private Sub radSelKFactMode_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radSelKFactMode.CheckedChanged
        If radSelKFactMode.Checked Then
            If Not NoControlFix Then
                Dim i As Integer
                Dim sData As String
                sData = "CalScaleMode"
                i = get_dataframe_index(sData)
                ActiveData(i).ByteValue(0) = ActiveData(i).ByteValue(0) And &HF0
                ActiveData(i).ByteValue(0) = ActiveData(i).ByteValue(0) Or &H8
            End If
            dgvPriVScale.Enabled = False
            txtKFactor.Enabled = True
            lblMeterinUserCal.Visible = False
            lblCHAMeterinUserCal.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Channel B uses byte 1 of the same CalScaleMode entry, with the same low-nibble codes 5 and
    ''' 8.
    ''' </summary>
    Private Sub radCHBSelScaleMode_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radCHBSelScaleMode.CheckedChanged
        If radCHBSelScaleMode.Checked Then
            Dim i As Integer
            Dim sData As String
            sData = "CalScaleMode"
            i = get_dataframe_index(sData)
            If Not NoControlFix Then
                ActiveData(i).ByteValue(1) = ActiveData(i).ByteValue(1) And &HF0
                ActiveData(i).ByteValue(1) = ActiveData(i).ByteValue(1) Or &H5
            End If
            dgvPV2VScale.Enabled = True
            txtCHBKFactor.Enabled = False
            lblCHBMeterinUserCal.Visible = False
        End If
    End Sub

    Private Sub radCHBSelKFactMode_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radCHBSelKFactMode.CheckedChanged
        If radCHBSelKFactMode.Checked Then
            If Not NoControlFix Then
                Dim i As Integer
                Dim sData As String
                sData = "CalScaleMode"
                i = get_dataframe_index(sData)
                ActiveData(i).ByteValue(1) = ActiveData(i).ByteValue(1) And &HF0
                ActiveData(i).ByteValue(1) = ActiveData(i).ByteValue(1) Or &H8
            End If
            dgvPV2VScale.Enabled = False
            txtCHBKFactor.Enabled = True
            lblCHBMeterinUserCal.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The point count stored is the list index plus 2, so the first entry means two points. It
    ''' goes to the mA count when CHB InputMode byte 1 is &amp;H11 and to the voltage count
    ''' otherwise, and then the scales are rebuilt. A cleared selection of -1 writes nothing.
    ''' </summary>
    Private Sub cboNumCHBPoints_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboNumCHBPoints.SelectedIndexChanged
        If NoControlFix Then Exit Sub
        If cboNumCHBPoints.SelectedIndex <> -1 Then
            If Not NoControlFix Then
                Dim i, j As Integer
                Dim sData As String
                sData = "CHB InputMode"
                j = get_dataframe_index(sData)
                If ActiveData(j).ByteValue(1) = &H11 Then
                    sData = "CHB ScaleMACount"
                    i = get_dataframe_index(sData)
                Else
                    sData = "CHB ScaleVCount"
                    i = get_dataframe_index(sData)
                End If
                ActiveData(i).ByteValue(0) = cboNumCHBPoints.SelectedIndex + 2
                ActiveData(i).ByteValue(1) = 0
                ActiveData(i).StrValue = cboNumCHBPoints.Text
                init_scales()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swallowing every key makes this combo, and the strain range combo below, accept changes only
    ''' through list selection.
    ''' </summary>
    Private Sub cboNumCHBPoints_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cboNumCHBPoints.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboStarinRange_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cboStarinRange.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' All three channels' output controls start disabled and are re-enabled only when the meter
    ''' option for their channel is set. Break controls are additionally enabled only when the meter
    ''' is neither strain nor pulse. The channel 1 controls are moved into either the tab page or
    ''' the panel.
    ''' </summary>
    Public Sub add_multi_aout(ByVal useTabbed As Boolean)
        cboAoutSource.Enabled = False
        txtAoutBreak.Enabled = False
        chkBreak.Enabled = False
        cboCH2AoutSource.Enabled = False
        txtCH2AoutBreak.Enabled = False
        chkCH2Break.Enabled = False
        cboCH3AoutSource.Enabled = False
        txtCH3AoutBreak.Enabled = False
        chkCh3Break.Enabled = False

        Dim ratY As Single
        Dim ratX As Single
        If useTabbed Then
            ' Positions and sizes are design coordinates scaled by the container's current size
            ' over its design size (159×74 for the tab page). For a tab 318 wide, ratX is 2 and
            ' the source combo lands at X 28. The Single products are converted to Integer when
            ' passed to Point.
            tabMultiAout.Location = New Point(0.05263157894736842 * panSelectMenu.Width, 0.4050632911392405 * panSelectMenu.Height)
            ratY = tabAOutCh1.Height / 74
            ratX = tabAOutCh1.Width / 159
            cboAoutSource.Location = New Point(14 * ratX, 21 * ratY)
            tabAOutCh1.Controls.Add(cboAoutSource)
            txtAoutBreak.Location = New Point(79 * ratX, 50 * ratY)
            tabAOutCh1.Controls.Add(txtAoutBreak)
            chkBreak.Location = New Point(12 * ratX, 53 * ratY)
            tabAOutCh1.Controls.Add(chkBreak)
            ' Option flags 1, 8 and 16 gate channels 1, 2 and 3 respectively.
            If Meter_Options(1) Then
                cboAoutSource.Enabled = True
                If Not MeterType_STRAIN() And Not MeterType_PULSE() Then
                    txtAoutBreak.Enabled = True
                    chkBreak.Enabled = True
                End If
            End If
            If Meter_Options(8) Then
                cboCH2AoutSource.Enabled = True
                If Not MeterType_STRAIN() And Not MeterType_PULSE() Then
                    txtCH2AoutBreak.Enabled = True
                    chkCH2Break.Enabled = True
                End If
            End If
            If Meter_Options(16) Then
                cboCH3AoutSource.Enabled = True
                If Not MeterType_STRAIN() And Not MeterType_PULSE() Then
                    txtCH3AoutBreak.Enabled = True
                    chkCh3Break.Enabled = True
                End If
            End If
        Else
            ' In the panel layout the design size is 165×225, and only channel 1 is re-enabled, so
            ' the channel 2 and 3 controls stay disabled.
            ratY = panAoutControl.Height / 225
            ratX = panAoutControl.Width / 165
            cboAoutSource.Location = New Point(15 * ratX, 25 * ratY)
            panAoutControl.Controls.Add(cboAoutSource)
            txtAoutBreak.Location = New Point(80 * ratX, 53 * ratY)
            panAoutControl.Controls.Add(txtAoutBreak)
            chkBreak.Location = New Point(12 * ratX, 56 * ratY)
            panAoutControl.Controls.Add(chkBreak)
            If Meter_Options(1) Then
                cboAoutSource.Enabled = True
                If Not MeterType_STRAIN() And Not MeterType_PULSE() Then
                    txtAoutBreak.Enabled = True
                    chkBreak.Enabled = True
                End If
            End If
        End If
        ' Sizes use whichever ratios the chosen branch set, so the ratios must be assigned before
        ' these lines.
        cboAoutSource.Height = 21 * ratY
        cboAoutSource.Width = 130 * ratX
        txtAoutBreak.Height = 20 * ratY
        txtAoutBreak.Width = 65 * ratX
        chkBreak.Height = 17 * ratY
        chkBreak.Width = 54 * ratX
    End Sub

    ''' <summary>
    ''' Applies the same layout choice to each tab builder in a fixed order.
    ''' </summary>
    Public Sub add_tabbed(ByVal useTabbed As Boolean)
        add_total_tab(useTabbed)
        add_DP_tab(useTabbed)
        add_function_tab(useTabbed)
        add_input_type_tab(useTabbed)
        add_filter_tab(useTabbed)
        add_KFact_tab(useTabbed)
        add_batch_count_tab(useTabbed)
        add_units_tab(useTabbed)
    End Sub

End Class
