Partial Module MVUtilities

    ''' <summary>
    ''' Creates, once, the relay and I/O control arrays of the Configure screen, puts them on their
    ''' tabs and panels and attaches the srv_ handlers of MVConfig, which read the array index from
    ''' each control's Tag. Every call then shows only RelayCount relays and DigIOCount I/O points,
    ''' so it may run before a meter is known, when both counts are 0.
    ''' </summary>
    Public Sub build_panels()
        Dim r, k As Integer
        ' Each relay owns 13 labels in lblRelays, one per row of its column; offset 11 is the break
        ' caption and 12 the preclose caption (fixUtil.vb, MVUtilities_2.vb). Offsets 9 and 10 are
        ' not used.
        Dim relCaption() As String = {"Relay ", "Assignment", "Action", "Set Point", "Reset Point", "On Delay", _
                                      "Off Delay", "Sample", "Fail Safe", "", "", "Break Input", "Preclose"}
        Dim relRow() As Integer = {0, 1, 2, 3, 4, 5, 6, 7, 8, 0, 0, 9, 10}

        If Not PanelExists Then
            For r = 0 To MAX_RELAYS - 1
                ' Relays 1 to 4 are columns of Relays_1_4, relays 5 to 8 of the relay 5-8 page.
                panRelay(r) = new_panel_control(New Panel, "panRelay", r, IIf(r < 4, MVConfig.Relays_1_4, MVConfig.Relays_5_8), 5 + (r Mod 4) * 183, 5, 178, 405)
                panRelay(r).BorderStyle = BorderStyle.FixedSingle
                For k = 0 To 12
                    If relCaption(k) <> "" Then
                        lblRelays(r * 13 + k) = new_panel_control(New Label, "lblRelays", r * 13 + k, panRelay(r), 5, 13 + relRow(k) * 32, 75, 15)
                        lblRelays(r * 13 + k).Text = relCaption(k)
                    End If
                Next
                lblRelays(r * 13).Text = "Relay " & CStr(r + 1)
                lblRelays(r * 13).Font = New Font(lblRelays(r * 13).Font, FontStyle.Bold)

                cboRelAssign(r) = new_panel_control(New ComboBox, "cboRelAssign", r, panRelay(r), 80, 10 + 32, 90, 21)
                cboRelAction(r) = new_panel_control(New ComboBox, "cboRelAction", r, panRelay(r), 80, 10 + 2 * 32, 90, 21)
                ' Action codes 0 to 5 and 7 (code 6 is stored as 7). Item 1 is the manual reset entry
                ' that fix_action_list removes and inserts; the list starts with it, as RelayResetOn
                ' records. The other names are not known, so they show the code.
                cboRelAction(r).Items.AddRange(New Object() {"Action 0", "Auto w/ Man Reset", "Action 2", "Action 3", "Action 4", "Action 5", "Action 7"})
                RelayResetOn(r) = True
                txtSetPoint(r) = new_panel_control(New TextBox, "txtSetPoint", r, panRelay(r), 80, 10 + 3 * 32, 90, 20)
                txtResetPoint(r) = new_panel_control(New TextBox, "txtResetPoint", r, panRelay(r), 80, 10 + 4 * 32, 90, 20)
                txtOnDelay(r) = new_panel_control(New TextBox, "txtOnDelay", r, panRelay(r), 80, 10 + 5 * 32, 90, 20)
                txtOffDelay(r) = new_panel_control(New TextBox, "txtOffDelay", r, panRelay(r), 80, 10 + 6 * 32, 90, 20)
                txtSample(r) = new_panel_control(New TextBox, "txtSample", r, panRelay(r), 80, 10 + 7 * 32, 90, 20)
                panFailSafe(r) = new_panel_control(New Panel, "panFailSafe", r, panRelay(r), 80, 10 + 8 * 32, 90, 24)
                radFSOn(r) = new_panel_control(New RadioButton, "radFSOn", r, panFailSafe(r), 0, 2, 45, 20)
                radFSOn(r).Text = "On"
                radFSOff(r) = new_panel_control(New RadioButton, "radFSOff", r, panFailSafe(r), 45, 2, 45, 20)
                radFSOff(r).Text = "Off"
                ' The break input holds 0 to 3 in the mode's second byte; its choices are not named
                ' in the code.
                cboInBreak(r) = new_panel_control(New ComboBox, "cboInBreak", r, panRelay(r), 80, 10 + 9 * 32, 90, 21)
                cboInBreak(r).Items.AddRange(New Object() {"Break 0", "Break 1", "Break 2", "Break 3"})
                panPreclose(r) = new_panel_control(New Panel, "panPreclose", r, panRelay(r), 80, 10 + 10 * 32, 90, 50)
                radPCOn(r) = new_panel_control(New RadioButton, "radPCOn", r, panPreclose(r), 0, 2, 45, 20)
                radPCOn(r).Text = "On"
                radPCOff(r) = new_panel_control(New RadioButton, "radPCOff", r, panPreclose(r), 45, 2, 45, 20)
                radPCOff(r).Text = "Off"
                txtRelPrec(r) = new_panel_control(New TextBox, "txtRelPrec", r, panPreclose(r), 0, 26, 90, 20)

                AddHandler cboRelAssign(r).SelectedIndexChanged, AddressOf MVConfig.srv_relay_Assign
                AddHandler cboRelAssign(r).KeyPress, AddressOf MVConfig.srv_relay_Assign_kp
                AddHandler cboRelAction(r).SelectedIndexChanged, AddressOf MVConfig.srv_relay_Action
                AddHandler cboRelAction(r).KeyPress, AddressOf MVConfig.srv_relay_Action_kp
                AddHandler txtSetPoint(r).KeyPress, AddressOf MVConfig.srv_relay_SetPoint_kp
                AddHandler txtSetPoint(r).Leave, AddressOf MVConfig.srv_relay_SetPoint_lv
                AddHandler txtResetPoint(r).KeyPress, AddressOf MVConfig.srv_relay_ResetPoint_kp
                AddHandler txtResetPoint(r).Leave, AddressOf MVConfig.srv_relay_ResetPoint_lv
                AddHandler txtOnDelay(r).KeyPress, AddressOf MVConfig.srv_relay_OnDelay_kp
                AddHandler txtOnDelay(r).Leave, AddressOf MVConfig.srv_relay_OnDelay_lv
                AddHandler txtOffDelay(r).KeyPress, AddressOf MVConfig.srv_relay_OffDelay_kp
                AddHandler txtOffDelay(r).Leave, AddressOf MVConfig.srv_relay_OffDelay_lv
                AddHandler txtSample(r).KeyPress, AddressOf MVConfig.srv_relay_Sample_kp
                AddHandler txtSample(r).Leave, AddressOf MVConfig.srv_relay_Sample_lv
                AddHandler radFSOn(r).CheckedChanged, AddressOf MVConfig.srv_relay_FSOn
                AddHandler radFSOff(r).CheckedChanged, AddressOf MVConfig.srv_relay_FSOff
                AddHandler cboInBreak(r).SelectedIndexChanged, AddressOf MVConfig.srv_relay_InBreak
                AddHandler cboInBreak(r).KeyPress, AddressOf MVConfig.srv_relay_InBreak_kp
                ' The preclose handlers set or clear the bit whatever the Checked state, so they run
                ' on a click only, not when code checks a button.
                AddHandler radPCOn(r).Click, AddressOf MVConfig.srv_relay_PCOn
                AddHandler radPCOff(r).Click, AddressOf MVConfig.srv_relay_PCOff
                AddHandler txtRelPrec(r).KeyPress, AddressOf MVConfig.srv_relay_RelPrec_Val_kp
                AddHandler txtRelPrec(r).Leave, AddressOf MVConfig.srv_relay_RelPrec_Val_lv

                ' Manual control rows: relays in the left column of panManRelays, digital outputs in
                ' the right one. Each button sits in its own panel so the buttons do not act as one
                ' group; the handlers flip Checked themselves.
                lblRelayCntrl(r) = new_panel_control(New Label, "lblRelayCntrl", r, MVConfig.panManRelays, 15, 47 + r * 26, 25, 15)
                lblRelayCntrl(r).Text = CStr(r + 1)
                panRelayCntrl(r) = new_panel_control(New Panel, "panRelayCntrl", r, MVConfig.panManRelays, 40, 43 + r * 26, 24, 22)
                radRelayOnOff(r) = new_panel_control(New RadioButton, "radRelayOnOff", r, panRelayCntrl(r), 4, 2, 18, 20)
                radRelayOnOff(r).AutoCheck = False
                AddHandler radRelayOnOff(r).Click, AddressOf MVConfig.srv_man_Relay_event
                lblDOCntrl(r) = new_panel_control(New Label, "lblDOCntrl", r, MVConfig.panManRelays, 100, 47 + r * 26, 25, 15)
                lblDOCntrl(r).Text = CStr(r + 1)
                panDOCntrl(r) = new_panel_control(New Panel, "panDOCntrl", r, MVConfig.panManRelays, 125, 43 + r * 26, 24, 22)
                radDOOnOff(r) = new_panel_control(New RadioButton, "radDOOnOff", r, panDOCntrl(r), 4, 2, 18, 20)
                radDOOnOff(r).AutoCheck = False
                AddHandler radDOOnOff(r).Click, AddressOf MVConfig.srv_man_DigOut_event

                ' Digital inputs and outputs, a caption over each combo, 40 pixels a row.
                lblDigIn(r) = new_panel_control(New Label, "lblDigIn", r, MVConfig.panDigIn, 10, 10 + r * 40, 100, 15)
                lblDigIn(r).Text = "Digital Input " & CStr(r + 1)
                cboDigIn(r) = new_panel_control(New ComboBox, "cboDigIn", r, MVConfig.panDigIn, 10, 25 + r * 40, 103, 21)
                AddHandler cboDigIn(r).SelectedIndexChanged, AddressOf MVConfig.srv_user_DigIn
                AddHandler cboDigIn(r).KeyPress, AddressOf MVConfig.srv_user_DigIn_kp
                lblDigOut(r) = new_panel_control(New Label, "lblDigOut", r, MVConfig.panDigOut, 10, 10 + r * 40, 100, 15)
                lblDigOut(r).Text = "Digital Output " & CStr(r + 1)
                cboDigOut(r) = new_panel_control(New ComboBox, "cboDigOut", r, MVConfig.panDigOut, 10, 25 + r * 40, 103, 21)
                AddHandler cboDigOut(r).SelectedIndexChanged, AddressOf MVConfig.srv_user_DigOut
                AddHandler cboDigOut(r).KeyPress, AddressOf MVConfig.srv_user_DigOut_kp
            Next
            ' There is no "Preclose R1": relay 1 has no preclose.
            panPreclose(0).Visible = False
            lblRelays(12).Visible = False

            ' Function keys in the same rows.
            For k = 0 To 3
                lblFKey(k) = new_panel_control(New Label, "lblFKey", k, MVConfig.panFuncKey, 10, 10 + k * 40, 100, 15)
                lblFKey(k).Text = "Function Key " & CStr(k + 1)
                cboFKey(k) = new_panel_control(New ComboBox, "cboFKey", k, MVConfig.panFuncKey, 10, 25 + k * 40, 103, 21)
                AddHandler cboFKey(k).SelectedIndexChanged, AddressOf MVConfig.srv_user_FKey
                AddHandler cboFKey(k).KeyPress, AddressOf MVConfig.srv_user_FKey_kp
            Next
            PanelExists = True
        End If

        For r = 0 To MAX_RELAYS - 1
            panRelay(r).Visible = r < RelayCount
            lblRelayCntrl(r).Visible = r < RelayCount
            panRelayCntrl(r).Visible = r < RelayCount
            ' init_batch_options enables the preclose of the relays that qualify.
            panPreclose(r).Enabled = False
            lblRelays(r * 13 + 12).Enabled = False
        Next
        For r = 0 To MAX_DIGIO - 1
            lblDigIn(r).Visible = r < DigIOCount
            cboDigIn(r).Visible = r < DigIOCount
            lblDigOut(r).Visible = r < DigIOCount
            cboDigOut(r).Visible = r < DigIOCount
            lblDOCntrl(r).Visible = r < DigIOCount
            panDOCntrl(r).Visible = r < DigIOCount
        Next
        ' F4 exists only with the F4 option, for which fix_dependencies makes panFuncKey taller.
        lblFKey(3).Visible = Meter_Options(METER_OP_F4)
        cboFKey(3).Visible = Meter_Options(METER_OP_F4)
    End Sub

    ''' <summary>
    ''' Names a new array control after its array, sets its Tag to its index, places and sizes it
    ''' on its parent and returns it.
    ''' </summary>
    Private Function new_panel_control(ByVal ctl As Control, ByVal arrayName As String, ByVal index As Integer, _
                                       ByVal parent As Control, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer) As Control
        ctl.Name = arrayName & CStr(index)
        ctl.Tag = index
        ctl.Location = New Point(x, y)
        ctl.Size = New Size(width, height)
        parent.Controls.Add(ctl)
        Return ctl
    End Function

End Module
