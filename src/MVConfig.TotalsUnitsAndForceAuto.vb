' Keeps the in-memory configuration records (ActiveData entries, found by name through
' get_dataframe_index) in step with the form's totalizer, level, sensor-type, count-direction,
' units and force-auto controls. Each handler writes the chosen value into a byte of the named
' record and then calls the shared refresh helpers (enable_disable_totals, set_DP_controls,
' init_cbo, update_display_list, init_Func_DIO_arrays and others) so that dependent lists and
' controls follow the change. The shared NoControlFix flag is raised while code checks radio
' buttons itself, and the level, sensor-type and engineering-units handlers return early while it
' is set. TotalMode holds a single value on non-dual meters, but on dual meters it is a bit field:
' value 1 for the main channel and value 2 for the CHB controls. butForceAuto tests the port,
' reads the password block from the meter, and sends ManualState 0 only when the password check
' does not stop it.
Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when the click leaves the radio checked. On non-dual meters, enabling totals also
    ''' forces level mode off and locks both level radios, so totals and level are never both on
    ''' there.
    ''' </summary>
    Private Sub radTotalEnble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radTotalEnable.Click
        Dim i, data_index As Integer


        ' data_index is reused for several records below, so each write goes to whichever record
        ' was looked up last.
        data_index = get_dataframe_index("TotalMode")
        If radTotalEnable.Checked Then
            If Not MeterType_DUAL() Then
                ' Non-dual meters store the whole mode as 1, which replaces any other bits in the
                ' byte.
                ActiveData(data_index).ByteValue(0) = 1
                ' With NoControlFix raised, the level CheckedChanged handlers return at once, so
                ' checking radLevelDis here skips their PV2 display and scale resets;
                ' ProcLevelMode is written directly on the next lines instead.
                NoControlFix = True
                radLevelEnb.Checked = False
                radLevelEnb.Enabled = False
                radLevelDis.Checked = True
                radLevelDis.Enabled = False
                data_index = get_dataframe_index("ProcLevelMode")
                ActiveData(data_index).ByteValue(0) = 0
                NoControlFix = False
                ' Only the exact text "LEVEL " written by radLevelEnb_CheckedChanged is swapped
                ' for the "mA   " text that radLevelDis_CheckedChanged writes; units the user
                ' typed are left alone.
                If txtEngUnits.Text = "LEVEL " Then
                    txtEngUnits.Text = "mA   "
                End If
                ' Uses the same set_scales argument as the level-disable path.
                set_scales(1)
                If MeterType_TOTAL() Then
                    panBatchUpDn.Visible = True
                    lblBatchUpDn.Visible = True
                End If
            Else
                ' Dual meters keep the CHB bit and set bit 1: a stored 2 becomes 3, and a stored 1
                ' stays 1.
                ActiveData(data_index).ByteValue(0) = (ActiveData(data_index).ByteValue(0) Or 1)
            End If
            enable_disable_totals()
            set_DP_controls()
            If (MeterType_TOTAL()) Then
                ' Each relay owns a block of entries starting at "Array R1 Mode", 6 entries apart,
                ' so relay i starts at that index plus 6 * i; if RelayCount is 0 the loop body
                ' never runs.
                data_index = get_dataframe_index("Array R1 Mode")
                For i = 0 To RelayCount - 1
                    fix_assign_list_on_total_change(data_index, i)
                    fix_relay_break(data_index)
                    data_index += 6
                Next
                ' init_cbo runs after every relay block is fixed, so the rebuilt lists see the
                ' updated relay data.
                init_cbo()
                tabDualTotalizer.Enabled = True
                data_index = get_dataframe_index("MainDisplay")
                ' Only a MainDisplay of 0 is moved to 12 when totals turn on; any other choice is
                ' kept.
                Dim MainDisp As Integer = ActiveData(data_index).ByteValue(0)
                If MainDisp = 0 Then
                    ActiveData(data_index).ByteValue(0) = 12
                End If
                update_display_list(data_index)
                init_Func_DIO_arrays()
                init_scales()
            End If
        End If
        ' This test sits outside the Checked branch, so it runs on every click of the radio.
        If MeterType_PULSE() And radHighSpeed.Checked Then
            txtFilterValue.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Disable counterpart of radTotalEnble_Click; besides clearing the mode it resets display and
    ''' analog-output selections holding particular values to fixed defaults and unlocks the level
    ''' radios.
    ''' </summary>
    Private Sub radTotalDisable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radTotalDisable.Click
        Dim i, data_index As Integer
        data_index = get_dataframe_index("TotalMode")
        If radTotalDisable.Checked Then
            If Not MeterType_DUAL() Then
                ' Non-dual meters clear the whole byte.
                ActiveData(data_index).ByteValue(0) = 0
                If MeterType_TOTAL() Then
                    panBatchUpDn.Visible = False
                    lblBatchUpDn.Visible = False
                End If
            Else
                ' And Not 1 clears only bit 1: 3 becomes 2 and 1 becomes 0, so the CHB setting
                ' survives.
                ActiveData(data_index).ByteValue(0) = (ActiveData(data_index).ByteValue(0) And Not 1)
            End If
            enable_disable_totals()
            set_DP_controls()
            If (MeterType_TOTAL()) Then
                data_index = get_dataframe_index("Array R1 Mode")
                For i = 0 To RelayCount - 1
                    fix_assign_list_on_total_change(data_index, i)
                    ' fix_action_list is called only on the disable paths; the enable paths skip
                    ' it.
                    fix_action_list(data_index, i)
                    fix_relay_break(data_index)
                    data_index += 6
                Next
                init_cbo()
                ' init_batch_options is called only from this handler.
                init_batch_options()
                data_index = get_dataframe_index("MainDisplay")
                Dim MainDisp As Integer = ActiveData(data_index).ByteValue(0)
                ' Values 12 through 17 (above 11 and below 18) go back to 0. Enabling totals from
                ' a MainDisplay of 0 wrote 12, so enable then disable returns to 0.
                If MainDisp > 11 And MainDisp < 18 Then
                    ActiveData(data_index).ByteValue(0) = 0
                End If
                update_display_list(data_index)
                data_index = get_dataframe_index("SmallDisplay")
                MainDisp = ActiveData(data_index).ByteValue(0)
                If MainDisp > 11 And MainDisp < 18 Then
                    ' The small display uses the same 12 to 17 range but falls back to 21 rather
                    ' than 0.
                    ActiveData(data_index).ByteValue(0) = 21
                End If
                update_display_list(data_index)
                ' Each analog output is checked only when its Meter_Options flag (1, 8 or 16) is
                ' set; a source of 4 or 5 goes back to 0, and the three blocks differ only in the
                ' record name.
                If Meter_Options(1) Then
                    data_index = get_dataframe_index("AoutSource")
                    MainDisp = ActiveData(data_index).ByteValue(0)
                    If MainDisp = 4 Or MainDisp = 5 Then
                        ActiveData(data_index).ByteValue(0) = 0
                    End If
                    update_display_list(data_index)
                End If
                If Meter_Options(8) Then
                    data_index = get_dataframe_index("CH2 AoutSource")
                    MainDisp = ActiveData(data_index).ByteValue(0)
                    If MainDisp = 4 Or MainDisp = 5 Then
                        ActiveData(data_index).ByteValue(0) = 0
                    End If
                    update_display_list(data_index)
                End If
                If Meter_Options(16) Then
                    data_index = get_dataframe_index("CH3 AoutSource")
                    MainDisp = ActiveData(data_index).ByteValue(0)
                    If MainDisp = 4 Or MainDisp = 5 Then
                        ActiveData(data_index).ByteValue(0) = 0
                    End If
                    update_display_list(data_index)
                End If
                ' Non-dual meters unlock both level radios but leave level disabled; NoControlFix
                ' keeps the CheckedChanged handlers from running while radLevelDis is checked, and
                ' ProcLevelMode is written as 0 directly.
                If Not (MeterType_DUAL()) Then
                    NoControlFix = True
                    radLevelEnb.Enabled = True
                    radLevelDis.Checked = True
                    radLevelDis.Enabled = True
                    data_index = get_dataframe_index("ProcLevelMode")
                    ActiveData(data_index).ByteValue(0) = 0
                    NoControlFix = False
                End If
                init_Func_DIO_arrays()
                ' The argument 1 here matches the main channel; the CHB disable handler passes 2.
                fix_FkeyDIOs(1)
                ' Unlike the enable handler, this filter test runs only inside the TOTAL branch.
                If MeterType_PULSE() And radHighSpeed.Checked Then
                    txtFilterValue.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' CHB enable only ORs in bit 2; it has no non-dual special case and leaves the level radios
    ''' alone.
    ''' </summary>
    Private Sub radCHBTotalEnble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBTotalEnable.Click
        Dim i, data_index As Integer

        data_index = get_dataframe_index("TotalMode")
        If radCHBTotalEnable.Checked Then
            ' Example: a stored 1 becomes 3, and 0 becomes 2.
            ActiveData(data_index).ByteValue(0) = (ActiveData(data_index).ByteValue(0) Or 2)
            enable_disable_totals()
            set_DP_controls()
            If (MeterType_TOTAL()) Then
                data_index = get_dataframe_index("Array R1 Mode")
                For i = 0 To RelayCount - 1
                    fix_assign_list_on_total_change(data_index, i)
                    fix_relay_break(data_index)
                    data_index += 6
                Next
                init_cbo()
                tabDualTotalizer.Enabled = True
                ' When CHB totals are enabled, a CHB function selection of index 3 is reset to
                ' index 0.
                If cboCHBFunction.SelectedIndex = 3 Then
                    cboCHBFunction.SelectedIndex = 0
                End If
                init_Func_DIO_arrays()
            End If
        End If
        If MeterType_PULSE() And radCHBHighSpeed.Checked Then
            txtCHBFilterValue.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' CHB counterpart of radTotalDisable_Click, using its own value ranges and defaults.
    ''' </summary>
    Private Sub radCHBTotalDisable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBTotalDisable.Click
        Dim i, data_index As Integer
        data_index = get_dataframe_index("TotalMode")
        If radCHBTotalDisable.Checked Then
            ' Clears only bit 2: 3 becomes 1 and 2 becomes 0.
            ActiveData(data_index).ByteValue(0) = (ActiveData(data_index).ByteValue(0) And Not 2)
            enable_disable_totals()
            set_DP_controls()
            If (MeterType_TOTAL()) Then
                data_index = get_dataframe_index("Array R1 Mode")
                For i = 0 To RelayCount - 1
                    fix_assign_list_on_total_change(data_index, i)
                    fix_action_list(data_index, i)
                    fix_relay_break(data_index)
                    data_index += 6
                Next
                init_cbo()
                data_index = get_dataframe_index("MainDisplay")
                Dim MainDisp As Integer = ActiveData(data_index).ByteValue(0)
                ' MainDisplay values 44 through 48 inclusive become 24, and the small display's
                ' same range becomes 21 below.
                If MainDisp >= 44 And MainDisp <= 48 Then
                    ActiveData(data_index).ByteValue(0) = 24
                End If
                update_display_list(data_index)
                data_index = get_dataframe_index("SmallDisplay")
                MainDisp = ActiveData(data_index).ByteValue(0)
                If MainDisp >= 44 And MainDisp <= 48 Then
                    ActiveData(data_index).ByteValue(0) = 21
                End If
                update_display_list(data_index)
                If Meter_Options(1) Then
                    data_index = get_dataframe_index("AoutSource")
                    MainDisp = ActiveData(data_index).ByteValue(0)
                    ' For each analog output present, a source of 20 or 21 is replaced by 14.
                    If MainDisp = 20 Or MainDisp = 21 Then
                        ActiveData(data_index).ByteValue(0) = 14
                    End If
                    update_display_list(data_index)
                End If
                If Meter_Options(8) Then
                    data_index = get_dataframe_index("CH2 AoutSource")
                    MainDisp = ActiveData(data_index).ByteValue(0)
                    If MainDisp = 20 Or MainDisp = 21 Then
                        ActiveData(data_index).ByteValue(0) = 14
                    End If
                    update_display_list(data_index)
                End If
                If Meter_Options(16) Then
                    data_index = get_dataframe_index("CH3 AoutSource")
                    MainDisp = ActiveData(data_index).ByteValue(0)
                    If MainDisp = 20 Or MainDisp = 21 Then
                        ActiveData(data_index).ByteValue(0) = 14
                    End If
                    update_display_list(data_index)
                End If

                init_Func_DIO_arrays()
                fix_FkeyDIOs(2)
                If MeterType_PULSE() And radCHBHighSpeed.Checked Then
                    txtCHBFilterValue.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns at once while NoControlFix is set, so code that checks the level radios itself does
    ''' not trigger the resets below.
    ''' </summary>
    Private Sub radLevelEnb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radLevelEnb.CheckedChanged
        Dim data_index As Integer
        If NoControlFix Then
            Exit Sub
        End If
        data_index = get_dataframe_index("ProcLevelMode")
        ' CheckedChanged fires on both radios when the selection moves, but only the newly checked
        ' one passes this test, so each switch writes ProcLevelMode once.
        If radLevelEnb.Checked Then
            ActiveData(data_index).ByteValue(0) = 1
            ' Only PV2 meters get the follow-up resets: MainDisplay is forced to 0 and
            ' SmallDisplay to 21 whatever they held, then units and scales change.
            If MeterType_PV2() Then
                init_cbo()
                data_index = get_dataframe_index("MainDisplay")
                ActiveData(data_index).ByteValue(0) = 0
                update_display_list(data_index)
                data_index = get_dataframe_index("SmallDisplay")
                ActiveData(data_index).ByteValue(0) = 21
                update_display_list(data_index)
                ' Strain meters keep their units text; the others show "LEVEL ", the exact text
                ' the total-enable handler tests for.
                If Not MeterType_STRAIN() Then
                    txtEngUnits.Text = "LEVEL "
                End If
                set_scales(2)
                set_DP_controls()
                init_scales()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of radLevelEnb_CheckedChanged that writes 0, restores the "mA   " units and scale set
    ''' 1, and reselects the input-type radio.
    ''' </summary>
    Private Sub radLevelDis_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radLevelDis.CheckedChanged
        Dim data_index As Integer
        If NoControlFix Then
            Exit Sub
        End If
        data_index = get_dataframe_index("ProcLevelMode")
        If radLevelDis.Checked Then
            ActiveData(data_index).ByteValue(0) = 0
            If MeterType_PV2() Then
                init_cbo()
                data_index = get_dataframe_index("MainDisplay")
                ActiveData(data_index).ByteValue(0) = 0
                update_display_list(data_index)
                data_index = get_dataframe_index("SmallDisplay")
                ActiveData(data_index).ByteValue(0) = 21
                update_display_list(data_index)
                If Not MeterType_STRAIN() Then
                    txtEngUnits.Text = "mA   "
                End If
                set_scales(1)
                set_DP_controls()
                ' The second byte of InputMode picks the radio: 17 checks radCurrentInput and any
                ' other value checks radVoltageInput.
                data_index = get_dataframe_index("InputMode")
                If (ActiveData(data_index).ByteValue(1) = 17) Then
                    radCurrentInput.Checked = True
                Else
                    radVoltageInput.Checked = True
                End If
                init_scales()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting thermocouple input writes 35 to byte 1 of InputMode, shows the TC combo in place
    ''' of the RTD combo and resets it to its first entry.
    ''' </summary>
    Private Sub radTCType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radTCType.CheckedChanged
        If NoControlFix Then
            Exit Sub
        End If
        If radTCType.Checked Then
            Dim data_index As Integer
            data_index = get_dataframe_index("InputMode")
            ActiveData(data_index).ByteValue(1) = 35
            cboTCType.Enabled = True
            cboTCType.Visible = True
            cboTCType.SelectedIndex = 0
            ' The combo handler is called directly because setting SelectedIndex to 0 raises
            ' SelectedIndexChanged only when the index actually changes, and the dependent update
            ' must run either way.
            cboTCType_SelectedIndexChanged(sender, e)
            lblSensorType.Text = "TC Type"
            cboRTDType.Enabled = False
            cboRTDType.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' RTD counterpart of radTCType_CheckedChanged: writes 34 to byte 1 of InputMode and swaps
    ''' which combo is shown, with the same direct handler call.
    ''' </summary>
    Private Sub radRTDType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRTDType.CheckedChanged
        If NoControlFix Then
            Exit Sub
        End If
        If radRTDType.Checked Then
            Dim data_index As Integer
            data_index = get_dataframe_index("InputMode")
            ActiveData(data_index).ByteValue(1) = 34
            cboRTDType.Enabled = True
            cboRTDType.Visible = True
            cboRTDType.SelectedIndex = 0
            cboRTDType_SelectedIndexChanged(sender, e)
            lblSensorType.Text = "RTD Type"
            cboTCType.Enabled = False
            cboTCType.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Counting down stores 1 in TotalUpDown and enables the start value box; the count-up handler
    ''' stores 0 and disables it.
    ''' </summary>
    Private Sub radTotalCountDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radTotalCountDown.Click
        Dim data_index As Integer
        data_index = get_dataframe_index("TotalUpDown")
        ActiveData(data_index).ByteValue(0) = 1
        txtTCountDownStart.Enabled = True
    End Sub

    Private Sub radTotalCountUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radTotalCountUp.Click
        Dim data_index As Integer
        data_index = get_dataframe_index("TotalUpDown")
        ActiveData(data_index).ByteValue(0) = 0
        txtTCountDownStart.Enabled = False
    End Sub
    ''' <summary>
    ''' Same up/down pattern for the GTotalUpDown record and its start box.
    ''' </summary>
    Private Sub radGTotalCountUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radGTotalCountUp.Click
        Dim data_index As Integer
        data_index = get_dataframe_index("GTotalUpDown")
        ActiveData(data_index).ByteValue(0) = 0
        txtGTCountDownStart.Enabled = False
    End Sub

    Private Sub radGTotalCountDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radGTotalCountDown.Click
        Dim data_index As Integer
        data_index = get_dataframe_index("GTotalUpDown")
        ActiveData(data_index).ByteValue(0) = 1
        txtGTCountDownStart.Enabled = True
    End Sub
    ''' <summary>
    ''' Same pattern for the CHB total record and its start box.
    ''' </summary>
    Private Sub radCHBTotalCountDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBTotalCountDown.Click
        Dim data_index As Integer
        data_index = get_dataframe_index("CHB TotalUpDown")
        ActiveData(data_index).ByteValue(0) = 1
        txtCHBTCountDownStart.Enabled = True
    End Sub

    Private Sub radCHBTotalCountUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBTotalCountUp.Click
        Dim data_index As Integer
        data_index = get_dataframe_index("CHB TotalUpDown")
        ActiveData(data_index).ByteValue(0) = 0
        txtCHBTCountDownStart.Enabled = False
    End Sub
    ''' <summary>
    ''' Same pattern for the CHB GTotal record and its start box.
    ''' </summary>
    Private Sub radCHBGTotalCountUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBGTotalCountUp.Click
        Dim data_index As Integer
        data_index = get_dataframe_index("CHB GTotalUpDown")
        ActiveData(data_index).ByteValue(0) = 0
        txtCHBGTCountDownStart.Enabled = False
    End Sub
    Private Sub radCHBGTotalCountDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBGTotalCountDown.Click
        Dim data_index As Integer
        data_index = get_dataframe_index("CHB GTotalUpDown")
        ActiveData(data_index).ByteValue(0) = 1
        txtCHBGTCountDownStart.Enabled = True
    End Sub

    ''' <summary>
    ''' proc_txt takes the box, its record name, the key code, the caret and the selection length,
    ''' and returns the new caret position; setting e.Handled stops the TextBox inserting the key
    ''' itself, so every edit goes through proc_txt.
    ''' </summary>
    Private Sub txtTCountDownStart_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTCountDownStart.KeyPress
        Dim keyval As Byte
        keyval = Asc(e.KeyChar)
        Dim val As Integer = proc_txt(txtTCountDownStart, "TCountDownStart", Asc(e.KeyChar), txtTCountDownStart.SelectionStart, txtTCountDownStart.SelectionLength)
        txtTCountDownStart.SelectionStart = val
        e.Handled = True
    End Sub
    ''' <summary>
    ''' On leaving the box, fix_DP reformats the text for its record and returns a caret position;
    ''' Nothing passed as an Integer is 0, so the selection ends up empty at that position.
    ''' </summary>
    Private Sub txtTCountDownStart_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTCountDownStart.Leave
        Dim val As Integer
        val = fix_DP(txtTCountDownStart, "TCountDownStart")
        txtTCountDownStart.Select(val, Nothing)
    End Sub

    ''' <summary>
    ''' Same keypress handling as txtTCountDownStart, keyed to "GTCountDownStart".
    ''' </summary>
    Private Sub txtGTCountDownStart_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGTCountDownStart.KeyPress
        Dim keyval As Byte
        keyval = Asc(e.KeyChar)
        Dim val As Integer = proc_txt(txtGTCountDownStart, "GTCountDownStart", Asc(e.KeyChar), txtGTCountDownStart.SelectionStart, txtGTCountDownStart.SelectionLength)
        txtGTCountDownStart.SelectionStart = val
        e.Handled = True
    End Sub

    Private Sub txtGTCountDownStart_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGTCountDownStart.Leave
        Dim val As Integer
        val = fix_DP(txtGTCountDownStart, "GTCountDownStart")
        txtGTCountDownStart.Select(val, Nothing)
    End Sub

    ''' <summary>
    ''' Same keypress handling keyed to "CHB TCountDownStart".
    ''' </summary>
    Private Sub txtCHBTCountDownStart_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBTCountDownStart.KeyPress
        Dim keyval As Byte
        keyval = Asc(e.KeyChar)
        Dim val As Integer = proc_txt(txtCHBTCountDownStart, "CHB TCountDownStart", Asc(e.KeyChar), txtCHBTCountDownStart.SelectionStart, txtCHBTCountDownStart.SelectionLength)
        txtCHBTCountDownStart.SelectionStart = val
        e.Handled = True
    End Sub
    Private Sub txtCHBTCountDownStart_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHBTCountDownStart.Leave
        Dim val As Integer
        val = fix_DP(txtCHBTCountDownStart, "CHB TCountDownStart")
        txtCHBTCountDownStart.Select(val, Nothing)
    End Sub

    ''' <summary>
    ''' Same keypress handling keyed to "CHB GTCountDownStart".
    ''' </summary>
    Private Sub txtCHBGTCountDownStart_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBGTCountDownStart.KeyPress
        Dim keyval As Byte
        keyval = Asc(e.KeyChar)
        Dim val As Integer = proc_txt(txtCHBGTCountDownStart, "CHB GTCountDownStart", Asc(e.KeyChar), txtCHBGTCountDownStart.SelectionStart, txtCHBGTCountDownStart.SelectionLength)
        txtCHBGTCountDownStart.SelectionStart = val
        e.Handled = True
    End Sub

    Private Sub txtCHBGTCountDownStart_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHBGTCountDownStart.Leave
        Dim val As Integer
        val = fix_DP(txtCHBGTCountDownStart, "CHB GTCountDownStart")
        txtCHBGTCountDownStart.Select(val, Nothing)
    End Sub

    ''' <summary>
    ''' This is the only units box whose TextChanged handler checks NoControlFix; while it is set,
    ''' text changes are not passed to fix_units_text.
    ''' </summary>
    Private Sub txtEngUnits_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEngUnits.TextChanged
        If Not NoControlFix Then
            fix_units_text("EngUnits Disp", txtEngUnits)
        End If
    End Sub

    ''' <summary>
    ''' fix_units_keypress applies the key for the "EngUnits Disp" record; e.Handled stops the box
    ''' inserting the character itself.
    ''' </summary>
    Private Sub txtEngUnits_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEngUnits.KeyPress
        fix_units_keypress("EngUnits Disp", txtEngUnits, e)

        e.Handled = True
    End Sub
    ''' <summary>
    ''' The remaining units boxes follow the same TextChanged and KeyPress pair, differing only in
    ''' the display record name they pass.
    ''' </summary>
    Private Sub txtCHBUnits_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHBUnits.TextChanged
        fix_units_text("CHB EngUnits Disp", txtCHBUnits)
    End Sub

    Private Sub txtCHBUnits_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBUnits.KeyPress
        fix_units_keypress("CHB EngUnits Disp", txtCHBUnits, e)
        e.Handled = True
    End Sub
    Private Sub txtCHCUnits_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHCUnits.TextChanged
        fix_units_text("CHC EngUnits Disp", txtCHCUnits)
    End Sub
    Private Sub txtCHCUnits_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHCUnits.KeyPress
        fix_units_keypress("CHC EngUnits Disp", txtCHCUnits, e)
        e.Handled = True
    End Sub

    Private Sub txtCHATotalUnits_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHATotalUnits.TextChanged
        fix_units_text("CHA TotalUnits Disp", txtCHATotalUnits)
    End Sub

    Private Sub txtCHATotalUnits_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHATotalUnits.KeyPress
        fix_units_keypress("CHA TotalUnits Disp", txtCHATotalUnits, e)
        e.Handled = True
    End Sub

    Private Sub txtCHAGTotalUnits_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHAGTotalUnits.TextChanged
        fix_units_text("CHA GTotalUnits Disp", txtCHAGTotalUnits)
    End Sub

    Private Sub txtCHAGTotalUnits_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHAGTotalUnits.KeyPress
        fix_units_keypress("CHA GTotalUnits Disp", txtCHAGTotalUnits, e)
        e.Handled = True
    End Sub

    Private Sub txtCHBTotalUnits_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHBTotalUnits.TextChanged
        fix_units_text("CHB TotalUnits Disp", txtCHBTotalUnits)
    End Sub

    Private Sub txtCHBTotalUnits_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBTotalUnits.KeyPress
        fix_units_keypress("CHB TotalUnits Disp", txtCHBTotalUnits, e)
        e.Handled = True
    End Sub

    Private Sub txtCHBGTotalUnits_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHBGTotalUnits.TextChanged
        fix_units_text("CHB GTotalUnits Disp", txtCHBGTotalUnits)
    End Sub

    Private Sub txtCHBGTotalUnits_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBGTotalUnits.KeyPress
        fix_units_keypress("CHB GTotalUnits Disp", txtCHBGTotalUnits, e)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Shows the About form by making it visible.
    ''' </summary>
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        About.Visible = True
    End Sub

    ''' <summary>
    ''' Ends silently when test_port returns False. Otherwise it reads the password block and sends
    ''' auto mode only when none of the three password checks stops it.
    ''' </summary>
    Private Sub butForceAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butForceAuto.Click
        Dim result As String
        Dim pw_index, i, data_index As Integer
        Dim zero_pw As Boolean
        If Not SerialSupport.test_port() Then
            Return
        End If
        SendDataPWFlag = 3
        txtConfigStatus.Text = "Checking Passwords"
        frmActStat.action_status("Checking Passwords", 100)
        ' The read repeats with no retry limit; only an "Ok" result or ErrorAction 1 after
        ' close_retry ends the loop.
        Do
            result = MVStartup.get_block_data(5, "PassWord1")
            If result = "Ok" Then
                Exit Do
            End If
            frmActStat.close_retry(result)
            If ErrorAction = 1 Then
                Return
            End If
        Loop
        ' PassWord1 and the two entries after it are read as three passwords. zero_pw ends True
        ' when any stored value is nonzero; MVPassword is then shown and the mode change is not
        ' sent.
        pw_index = get_dataframe_index("PassWord1")
        zero_pw = False
        For i = 0 To 2
            If password_set(pw_index + i) Then
                zero_pw = True
                MVPassword.Visible = True
            End If
        Next
        If zero_pw Then
            Return
        End If
        frmActStat.action_status("Sending Auto Mode - Please wait", 12000)
        data_index = get_dataframe_index("ManualState")
        ' ManualState is set to 0 in ActiveData before sending. If the send is abandoned, the
        ' previous local value is put back and set_manual_control is not called.
        Dim old_state As Integer = ActiveData(data_index).ByteValue(0)
        ActiveData(data_index).ByteValue(0) = 0
        ' Same retry rule as the password read: the loop ends only on "Ok" or on ErrorAction 1.
        Do
            result = MVStartup.send_manual_data(1, "ManualState")
            If result = "Ok" Then
                Exit Do
            End If
            frmActStat.close_retry(result)
            If ErrorAction = 1 Then
                ActiveData(data_index).ByteValue(0) = old_state
                Return
            End If
        Loop
        ' Reached only after the meter accepted the send, so the form's manual-control state is
        ' updated only when the meter really changed.
        set_manual_control(data_index)
        frmActStat.action_status("Meter changed to Auto mode", 200)
    End Sub
End Class
