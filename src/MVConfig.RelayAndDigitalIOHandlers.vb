' Event handlers for the meter configuration form that turn edits in text boxes, combo boxes and
' radio buttons into changes in the shared ActiveData entries. Entries are looked up by name
' through get_dataframe_index and, for per-relay or per-channel controls, offset by the integer
' stored in the control's Tag. Numeric text boxes go through proc_txt on each key press and fix_DP
' on leave, and the caret is placed at the position those calls return. Relay settings live in
' records of six entries per relay starting at "Array R1 Mode", whose first entry packs
' assignment, action, PC and FS into bit fields of its first byte. Handlers that check
' NoControlFix return at once while it is set.
Imports Microsoft.Win32.Registry
Imports Microsoft.Win32
Imports System.Math
Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    ''' <summary>
    ''' When focus leaves, fix_DP receives the box and its template name and returns a caret
    ''' position. Selecting zero characters there leaves the caret at that spot with nothing
    ''' highlighted. Every Leave handler in this file follows this pattern.
    ''' </summary>
    Private Sub txtHighGate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHighGate.Leave
        Dim pos As Integer
        pos = fix_DP(txtHighGate, "HighGate")
        txtHighGate.Select(pos, 0)
    End Sub

    ''' <summary>
    ''' Each keystroke goes to proc_txt with its key code and the current selection, and proc_txt's
    ''' return value becomes the new caret position. Setting Handled afterwards stops the TextBox
    ''' from inserting the character itself, so the text changes only through what proc_txt does
    ''' with the box.
    ''' </summary>
    Private Sub txtAdjust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdjust.KeyPress
        Dim AscNum As Byte
        AscNum = Asc(e.KeyChar)
        Dim pos As Integer
        With txtAdjust
            pos = proc_txt(txtAdjust, "Adjust", Asc(e.KeyChar), txtAdjust.SelectionStart, txtAdjust.SelectionLength)
            .SelectionStart = pos
        End With
        e.Handled = True
    End Sub

    Private Sub txtAdjust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjust.Leave
        Dim pos As Integer
        pos = fix_DP(txtAdjust, "Adjust")
        txtAdjust.Select(pos, 0)
    End Sub


    ''' <summary>
    ''' Same key handling as txtAdjust, under the "RTDTotal" template name, which the Leave handler
    ''' below must match.
    ''' </summary>
    Private Sub txtRTDTotal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRTDTotal.KeyPress
        Dim AscNum As Byte
        AscNum = Asc(e.KeyChar)
        Dim pos As Integer
        With txtRTDTotal
            pos = proc_txt(txtRTDTotal, "RTDTotal", Asc(e.KeyChar), txtRTDTotal.SelectionStart, txtRTDTotal.SelectionLength)
            .SelectionStart = pos
        End With
        e.Handled = True
    End Sub

    Private Sub txtRTDTotal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRTDTotal.Leave
        Dim pos As Integer
        pos = fix_DP(txtRTDTotal, "RTDTotal")
        txtRTDTotal.Select(pos, 0)
    End Sub

    Private Sub txtKFactor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKFactor.KeyPress
        Dim AscNum As Byte
        AscNum = Asc(e.KeyChar)
        Dim pos As Integer
        With txtKFactor
            pos = proc_txt(txtKFactor, "KFactor", Asc(e.KeyChar), txtKFactor.SelectionStart, txtKFactor.SelectionLength)
            .SelectionStart = pos
        End With
        e.Handled = True
    End Sub

    Private Sub txtKFactor_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKFactor.Leave
        Dim pos As Integer
        pos = fix_DP(txtKFactor, "KFactor")
        txtKFactor.Select(pos, 0)
    End Sub

    ''' <summary>
    ''' The template name here contains a space, "CHB KFactor", and the Leave handler below passes
    ''' the identical string.
    ''' </summary>
    Private Sub txtCHBKFactor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBKFactor.KeyPress
        Dim AscNum As Byte
        AscNum = Asc(e.KeyChar)
        Dim pos As Integer
        With txtCHBKFactor
            pos = proc_txt(txtCHBKFactor, "CHB KFactor", Asc(e.KeyChar), txtCHBKFactor.SelectionStart, txtCHBKFactor.SelectionLength)
            .SelectionStart = pos
        End With
        e.Handled = True
    End Sub

    Private Sub txtCHBKFactor_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBKFactor.Leave
        Dim pos As Integer
        pos = fix_DP(txtCHBKFactor, "CHB KFactor")
        txtCHBKFactor.Select(pos, 0)
    End Sub

    ''' <summary>
    ''' Toggles one relay's manual state. The radio button and its data byte (0 off, 1 on) are
    ''' flipped together so they stay in step; the data byte decides, because Mono flips the button
    ''' itself before the click reaches here. Entries run one per relay from "Array M1", chosen by
    ''' the button's Tag.
    ''' </summary>
    Public Sub srv_man_Relay_event(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer

        DInd = get_dataframe_index("Array M1")
        ' A Tag of 0 selects the "Array M1" entry itself, and a Tag of 2 selects the entry two
        ' past it.
        rel_ind = CType(CType(sender, System.Windows.Forms.RadioButton).Tag, Integer)
        If ActiveData(DInd + rel_ind).ByteValue(0) <> 0 Then
            ActiveData(DInd + rel_ind).ByteValue(0) = 0
            radRelayOnOff(rel_ind).Checked = False
        Else
            ActiveData(DInd + rel_ind).ByteValue(0) = 1
            radRelayOnOff(rel_ind).Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as srv_man_Relay_event, for digital outputs: entries run one per output from
    ''' "Array D1", the data byte decides the new state, and radDOOnOff is set to match it.
    ''' </summary>
    Public Sub srv_man_DigOut_event(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim DO_ind As Integer

        DInd = get_dataframe_index("Array D1")
        DO_ind = CType(CType(sender, System.Windows.Forms.RadioButton).Tag, Integer)
        If ActiveData(DInd + DO_ind).ByteValue(0) <> 0 Then
            ActiveData(DInd + DO_ind).ByteValue(0) = 0
            radDOOnOff(DO_ind).Checked = False
        Else
            ActiveData(DInd + DO_ind).ByteValue(0) = 1
            radDOOnOff(DO_ind).Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Stores the code that FKeyMBXlate gives for the chosen list position, not the position
    ''' itself, in the "Array F1" entry picked by the combo's Tag.
    ''' </summary>
    Public Sub srv_user_FKey(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim FK_ind As Integer

        DInd = get_dataframe_index("Array F1")
        FK_ind = CType(CType(sender, System.Windows.Forms.ComboBox).Tag, Integer)
        ActiveData(DInd + FK_ind).ByteValue(0) = FKeyMBXlate(cboFKey(FK_ind).SelectedIndex)
    End Sub
    ''' <summary>
    ''' Swallows every key press, so the value can only change by picking from the list. The other
    ''' one-line _kp handlers below do the same for their controls.
    ''' </summary>
    Public Sub srv_user_FKey_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Like srv_user_FKey, but for digital inputs under "Array I1", translated through DigIMBXlate.
    ''' </summary>
    Public Sub srv_user_DigIn(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim DI_ind As Integer

        DInd = get_dataframe_index("Array I1")
        DI_ind = CType(CType(sender, System.Windows.Forms.ComboBox).Tag, Integer)
        ActiveData(DInd + DI_ind).ByteValue(0) = DigIMBXlate(cboDigIn(DI_ind).SelectedIndex)
    End Sub
    Public Sub srv_user_DigIn_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Like srv_user_FKey, but for digital outputs under "Array O1", translated through
    ''' DigOMBXlate.
    ''' </summary>
    Public Sub srv_user_DigOut(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim DO_ind As Integer

        DInd = get_dataframe_index("Array O1")
        DO_ind = CType(CType(sender, System.Windows.Forms.ComboBox).Tag, Integer)
        ActiveData(DInd + DO_ind).ByteValue(0) = DigOMBXlate(cboDigOut(DO_ind).SelectedIndex)
    End Sub
    Public Sub srv_user_DigOut_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Rewrites the low three bits of a relay's mode byte from the assignment combo. It then calls
    ''' fix_action_list and fix_relay_break for that record, adjusts the set and reset point boxes
    ''' and the three analog-output display pairs, and finally calls init_batch_options.
    ''' </summary>
    Public Sub srv_relay_Assign(ByVal sender As Object, ByVal e As System.EventArgs)
        If NoControlFix Then Exit Sub
        Dim DInd As Integer
        Dim rel_ind As Integer
        Dim DP As Byte

        DInd = get_dataframe_index("Array R1 Mode")
        rel_ind = CType(CType(sender, System.Windows.Forms.ComboBox).Tag, Integer)
        ' Each relay record spans six entries, so relay Tag 2 starts at the "Array R1 Mode" index
        ' plus 12.
        DInd = DInd + (rel_ind * 6)
        ' DP is read before the mode byte changes, so it comes from the record as it stood before
        ' this selection.
        DP = get_relay_DP(DInd)
        ' Mask &HF8 clears bits 0 to 2 only, keeping the action, PC and FS bits above them. The
        ' value from map_cbo_index_to_relay_assign is ORed in, so it has to fit in those three
        ' bits or it would spill into the action field.
        ActiveData(DInd).ByteValue(0) = ActiveData(DInd).ByteValue(0) And &HF8
        ActiveData(DInd).ByteValue(0) = ActiveData(DInd).ByteValue(0) Or map_cbo_index_to_relay_assign(cboRelAssign(rel_ind).SelectedIndex)
        fix_action_list(DInd, rel_ind)
        fix_relay_break(DInd)
        ' Offsets 1 and 2 of the record give the set and reset point template names, and both
        ' boxes receive the same DP.
        adjust_DP(txtSetPoint(rel_ind), ActiveTemplate(DInd + 1).Name, DP)
        adjust_DP(txtResetPoint(rel_ind), ActiveTemplate(DInd + 2).Name, DP)

        ' Each display pair is adjusted with the source value saved by the previous call, and only
        ' then is that saved value re-read with get_AOut_DP. The next call therefore receives the
        ' value read here.
        adjust_DP(txtAoutDisp_1, "AoutDisplay_1", LastCH1AoutSrc)
        adjust_DP(txtAoutDisp_2, "AoutDisplay_2", LastCH1AoutSrc)

        ' Channel 1's value is read at the "AoutSource" entry, while channels 2 and 3 read at
        ' their first display entry.
        DInd = get_dataframe_index("AoutSource")
        LastCH1AoutSrc = get_AOut_DP(DInd)


        adjust_DP(txtCH2AoutDisp_1, "CH2 AoutDisplay_1", LastCH2AoutSrc)
        adjust_DP(txtCH2AoutDisp_2, "CH2 AoutDisplay_2", LastCH2AoutSrc)

        DInd = get_dataframe_index("CH2 AoutDisplay_1")
        LastCH2AoutSrc = get_AOut_DP(DInd)

        adjust_DP(txtCH3AoutDisp_1, "CH3 AoutDisplay_1", LastCH3AoutSrc)
        adjust_DP(txtCH3AoutDisp_2, "CH3 AoutDisplay_2", LastCH3AoutSrc)

        DInd = get_dataframe_index("CH3 AoutDisplay_1")
        LastCH3AoutSrc = get_AOut_DP(DInd)

        init_batch_options()

    End Sub
    Public Sub srv_relay_Assign_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Sets bit 6 (&amp;H40) of the relay's mode byte and leaves the other bits alone.
    ''' srv_relay_PCOff clears the same bit with &amp;HBF.
    ''' </summary>
    Public Sub srv_relay_PCOn(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer

        DInd = get_dataframe_index("Array R1 Mode")
        rel_ind = CType(CType(sender, System.Windows.Forms.RadioButton).Tag, Integer)
        DInd = DInd + (rel_ind * 6)

        ActiveData(DInd).ByteValue(0) = ActiveData(DInd).ByteValue(0) Or &H40

    End Sub
    Public Sub srv_relay_PCOff(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer

        DInd = get_dataframe_index("Array R1 Mode")
        rel_ind = CType(CType(sender, System.Windows.Forms.RadioButton).Tag, Integer)
        DInd = DInd + (rel_ind * 6)

        ActiveData(DInd).ByteValue(0) = ActiveData(DInd).ByteValue(0) And &HBF
    End Sub

    Public Sub srv_relay_Preclose_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Preclose values run one entry per relay starting at "Preclose R2", so Tag 1 maps to that
    ''' first entry and Tag 3 to the entry two past it.
    ''' </summary>
    Public Sub srv_relay_RelPrec_Val_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer
        Dim AscNum As Byte

        DInd = get_dataframe_index("Preclose R2")
        rel_ind = CType(CType(sender, System.Windows.Forms.TextBox).Tag, Integer)
        DInd = DInd + rel_ind - 1
        AscNum = Asc(e.KeyChar)
        Dim pos As Integer
        With txtRelPrec(rel_ind)
            pos = proc_txt(txtRelPrec(rel_ind), ActiveTemplate(DInd).Name, Asc(e.KeyChar), txtRelPrec(rel_ind).SelectionStart, txtRelPrec(rel_ind).SelectionLength)
            .SelectionStart = pos
        End With
        ' Only the Enter key (code 13) copies the stored value into the monitor's preclose box,
        ' and only when the monitor's PrecloseIndex is this same entry.
        If MVMonitor.PrecloseIndex = DInd And AscNum = 13 Then
            MVMonitor.txtMonPreCls.Text = ActiveData(DInd).StrValue
        End If
        e.Handled = True
    End Sub
    Public Sub srv_relay_RelPrec_Val_lv(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer
        Dim pos As Integer

        DInd = get_dataframe_index("Preclose R2")
        rel_ind = CType(CType(sender, System.Windows.Forms.TextBox).Tag, Integer)
        DInd = DInd + rel_ind - 1
        pos = fix_DP(txtRelPrec(rel_ind), ActiveTemplate(DInd).Name)
        txtRelPrec(rel_ind).Select(pos, 0)
        ' On leave the monitor box is refreshed whenever the indexes match, with no Enter check,
        ' after fix_DP has run.
        If MVMonitor.PrecloseIndex = DInd Then
            MVMonitor.txtMonPreCls.Text = ActiveData(DInd).StrValue
        End If
    End Sub

    ''' <summary>
    ''' Writes the action combo's choice into bits 3 to 5 of the mode byte after clearing them with
    ''' &amp;HC7. The list index is shifted to the stored code: without a reset point, index 0 stays
    ''' 0 and every other index moves up one, and a code of 6 is always bumped to 7. Example without
    ''' a reset point: index 5 becomes 6, then 7, stored as 7 &lt;&lt; 3 = &amp;H38; with a reset
    ''' point it stays 5, stored as &amp;H28. Returns at once while NoControlFix is set.
    ''' </summary>
    Public Sub srv_relay_Action(ByVal sender As Object, ByVal e As System.EventArgs)
        If NoControlFix Then Exit Sub
        Dim DInd As Integer
        Dim rel_ind As Integer
        Dim asgn As Byte

        DInd = get_dataframe_index("Array R1 Mode")
        rel_ind = CType(CType(sender, System.Windows.Forms.ComboBox).Tag, Integer)
        DInd = DInd + (rel_ind * 6)
        asgn = CType(cboRelAction(rel_ind).SelectedIndex, Byte)
        ActiveData(DInd).ByteValue(0) = ActiveData(DInd).ByteValue(0) And &HC7
        ' if relay not configured with ResetPoint, skip Reset option
        If RelayResetOn(rel_ind) = False And asgn > 0 Then asgn = asgn + 1
        ' Alarm W/O PC relay misconfiguration fix
        If asgn = 6 Then asgn = CType(asgn + 1, Byte)
        ActiveData(DInd).ByteValue(0) = ActiveData(DInd).ByteValue(0) Or CType((asgn << 3), Byte)

    End Sub
    Public Sub srv_relay_Action_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Sample entries use the same six-entry relay stride, from "Array R1 Sample". The template
    ''' name is read at the resolved index rather than fixed, so each relay's own entry name goes to
    ''' proc_txt.
    ''' </summary>
    Public Sub srv_relay_Sample_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer
        Dim AscNum As Byte

        DInd = get_dataframe_index("Array R1 Sample")
        rel_ind = CType(CType(sender, System.Windows.Forms.TextBox).Tag, Integer)
        DInd = DInd + (rel_ind * 6)
        AscNum = Asc(e.KeyChar)
        Dim pos As Integer
        With txtSample(rel_ind)
            pos = proc_txt(txtSample(rel_ind), ActiveTemplate(DInd).Name, Asc(e.KeyChar), txtSample(rel_ind).SelectionStart, txtSample(rel_ind).SelectionLength)
            .SelectionStart = pos
        End With
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Leaving a sample box runs fix_DP with the same template name the key handler used, then
    ''' places the caret at the returned position.
    ''' </summary>
    Public Sub srv_relay_Sample_lv(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer
        Dim pos As Integer

        DInd = get_dataframe_index("Array R1 Sample")
        rel_ind = CType(CType(sender, System.Windows.Forms.TextBox).Tag, Integer)
        DInd = DInd + (rel_ind * 6)
        pos = fix_DP(txtSample(rel_ind), ActiveTemplate(DInd).Name)
        txtSample(rel_ind).Select(pos, 0)
    End Sub

    ''' <summary>
    ''' Like the preclose handler, Enter pushes the stored set point into the monitor's preset box,
    ''' but only when this entry is the monitor's PresetIndex.
    ''' </summary>
    Public Sub srv_relay_SetPoint_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer
        Dim AscNum As Byte

        DInd = get_dataframe_index("Array R1 SetP")
        rel_ind = CType(CType(sender, System.Windows.Forms.TextBox).Tag, Integer)
        DInd = DInd + (rel_ind * 6)
        AscNum = Asc(e.KeyChar)
        Dim pos As Integer
        With txtSetPoint(rel_ind)
            pos = proc_txt(txtSetPoint(rel_ind), ActiveTemplate(DInd).Name, Asc(e.KeyChar), txtSetPoint(rel_ind).SelectionStart, txtSetPoint(rel_ind).SelectionLength)
            .SelectionStart = pos
        End With
        If DInd = MVMonitor.PresetIndex And AscNum = 13 Then
            MVMonitor.txtMonPreset.Text = ActiveData(DInd).StrValue
        End If
        e.Handled = True
    End Sub
    Public Sub srv_relay_SetPoint_lv(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer
        Dim pos As Integer

        DInd = get_dataframe_index("Array R1 SetP")
        rel_ind = CType(CType(sender, System.Windows.Forms.TextBox).Tag, Integer)
        DInd = DInd + (rel_ind * 6)
        pos = fix_DP(txtSetPoint(rel_ind), ActiveTemplate(DInd).Name)
        txtSetPoint(rel_ind).Select(pos, 0)
        ' As with preclose, leaving the box refreshes the monitor's preset box whenever the index
        ' matches, without needing Enter.
        If DInd = MVMonitor.PresetIndex Then
            MVMonitor.txtMonPreset.Text = ActiveData(DInd).StrValue
        End If
    End Sub

    ''' <summary>
    ''' Reset points have no monitor field, so unlike the set point handlers nothing is copied to
    ''' MVMonitor.
    ''' </summary>
    Public Sub srv_relay_ResetPoint_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer
        Dim AscNum As Byte

        DInd = get_dataframe_index("Array R1 ResetP")
        rel_ind = CType(CType(sender, System.Windows.Forms.TextBox).Tag, Integer)
        DInd = DInd + (rel_ind * 6)
        AscNum = Asc(e.KeyChar)
        Dim pos As Integer
        With txtResetPoint(rel_ind)
            pos = proc_txt(txtResetPoint(rel_ind), ActiveTemplate(DInd).Name, Asc(e.KeyChar), txtResetPoint(rel_ind).SelectionStart, txtResetPoint(rel_ind).SelectionLength)
            .SelectionStart = pos
        End With
        e.Handled = True
    End Sub
    Public Sub srv_relay_ResetPoint_lv(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer
        Dim pos As Integer

        DInd = get_dataframe_index("Array R1 ResetP")
        rel_ind = CType(CType(sender, System.Windows.Forms.TextBox).Tag, Integer)
        DInd = DInd + (rel_ind * 6)
        pos = fix_DP(txtResetPoint(rel_ind), ActiveTemplate(DInd).Name)
        txtResetPoint(rel_ind).Select(pos, 0)
    End Sub


    ''' <summary>
    ''' Delays follow the same stride-of-six layout and proc_txt and fix_DP pairing as the set and
    ''' reset points, starting from their own "Array R1 OnDelay" and "Array R1 OffDelay" entries.
    ''' </summary>
    Public Sub srv_relay_OnDelay_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer
        Dim AscNum As Byte

        DInd = get_dataframe_index("Array R1 OnDelay")
        rel_ind = CType(CType(sender, System.Windows.Forms.TextBox).Tag, Integer)
        DInd = DInd + (rel_ind * 6)
        AscNum = Asc(e.KeyChar)
        Dim pos As Integer
        With txtOnDelay(rel_ind)
            pos = proc_txt(txtOnDelay(rel_ind), ActiveTemplate(DInd).Name, Asc(e.KeyChar), txtOnDelay(rel_ind).SelectionStart, txtOnDelay(rel_ind).SelectionLength)
            .SelectionStart = pos
        End With
        e.Handled = True
    End Sub
    Public Sub srv_relay_OnDelay_lv(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer
        Dim pos As Integer

        DInd = get_dataframe_index("Array R1 OnDelay")
        rel_ind = CType(CType(sender, System.Windows.Forms.TextBox).Tag, Integer)
        DInd = DInd + (rel_ind * 6)
        pos = fix_DP(txtOnDelay(rel_ind), ActiveTemplate(DInd).Name)
        txtOnDelay(rel_ind).Select(pos, 0)
    End Sub

    Public Sub srv_relay_OffDelay_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer
        Dim AscNum As Byte

        DInd = get_dataframe_index("Array R1 OffDelay")
        rel_ind = CType(CType(sender, System.Windows.Forms.TextBox).Tag, Integer)
        DInd = DInd + (rel_ind * 6)
        AscNum = Asc(e.KeyChar)
        Dim pos As Integer
        With txtOffDelay(rel_ind)
            pos = proc_txt(txtOffDelay(rel_ind), ActiveTemplate(DInd).Name, Asc(e.KeyChar), txtOffDelay(rel_ind).SelectionStart, txtOffDelay(rel_ind).SelectionLength)
            .SelectionStart = pos
        End With
        e.Handled = True
    End Sub
    Public Sub srv_relay_OffDelay_lv(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer
        Dim pos As Integer

        DInd = get_dataframe_index("Array R1 OffDelay")
        rel_ind = CType(CType(sender, System.Windows.Forms.TextBox).Tag, Integer)
        DInd = DInd + (rel_ind * 6)
        pos = fix_DP(txtOffDelay(rel_ind), ActiveTemplate(DInd).Name)
        txtOffDelay(rel_ind).Select(pos, 0)
    End Sub


    ''' <summary>
    ''' Bit 7 (&amp;H80) is cleared, then set again only if radFSOn is checked. srv_relay_FSOff sets
    ''' it only when radFSOff is not checked. In both handlers a set bit 7 goes with the On choice
    ''' and a clear bit with Off, whichever of the pair fires.
    ''' </summary>
    Public Sub srv_relay_FSOn(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer

        DInd = get_dataframe_index("Array R1 Mode")
        rel_ind = CType(CType(sender, System.Windows.Forms.RadioButton).Tag, Integer)
        DInd = DInd + (rel_ind * 6)

        ActiveData(DInd).ByteValue(0) = ActiveData(DInd).ByteValue(0) And &H7F
        If radFSOn(rel_ind).Checked Then ActiveData(DInd).ByteValue(0) = ActiveData(DInd).ByteValue(0) Or &H80
    End Sub

    Public Sub srv_relay_FSOff(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer

        DInd = get_dataframe_index("Array R1 Mode")
        rel_ind = CType(CType(sender, System.Windows.Forms.RadioButton).Tag, Integer)
        DInd = DInd + (rel_ind * 6)

        ActiveData(DInd).ByteValue(0) = ActiveData(DInd).ByteValue(0) And &H7F
        If radFSOff(rel_ind).Checked = False Then ActiveData(DInd).ByteValue(0) = ActiveData(DInd).ByteValue(0) Or &H80
    End Sub

    ''' <summary>
    ''' The in-break choice goes into the low two bits of the second mode byte, ByteValue(1), and
    ''' mask &amp;HFC keeps the other six. The raw SelectedIndex is ORed in, so list indexes 0 to 3
    ''' map directly onto those bits.
    ''' </summary>
    Public Sub srv_relay_InBreak(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DInd As Integer
        Dim rel_ind As Integer

        DInd = get_dataframe_index("Array R1 Mode")
        rel_ind = CType(CType(sender, System.Windows.Forms.ComboBox).Tag, Integer)
        DInd = DInd + (rel_ind * 6)

        ActiveData(DInd).ByteValue(1) = ActiveData(DInd).ByteValue(1) And &HFC
        ActiveData(DInd).ByteValue(1) = ActiveData(DInd).ByteValue(1) Or cboInBreak(rel_ind).SelectedIndex
    End Sub

    Public Sub srv_relay_InBreak_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub
#End Region


    ''' <summary>
    ''' CheckedChanged fires when the button is unchecked as well as when it is checked, but only
    ''' the checked case writes. It sets byte 1 of "InputMode" to &amp;H11, runs fix_relay_break
    ''' over every relay record from "Array R1 Mode", and then calls init_scales. Nothing happens
    ''' while NoControlFix is set or unless MeterType_CURRENT returns True.
    ''' </summary>
    Private Sub radCurrentInput_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radCurrentInput.CheckedChanged
        Dim DInd As Integer
        Dim i As Integer
        If NoControlFix Then Exit Sub
        If MeterType_CURRENT() = True Then
            DInd = get_dataframe_index("InputMode")
            If radCurrentInput.Checked = True Then
                ActiveData(DInd).ByteValue(1) = &H11
                DInd = get_dataframe_index("Array R1 Mode")
                ' Steps six entries per relay so that each call gets the start of a record. With a
                ' RelayCount of zero the loop is skipped, but init_scales still runs.
                For i = 0 To RelayCount - 1
                    fix_relay_break(DInd)
                    DInd = DInd + 6
                Next
                init_scales()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the current-input handler for voltage meters. It writes &amp;H0 to the same
    ''' "InputMode" byte, then reruns fix_relay_break for each relay and calls init_scales.
    ''' </summary>
    Private Sub radVoltageInput_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radVoltageInput.CheckedChanged
        Dim DInd As Integer
        Dim i As Integer
        If NoControlFix Then Exit Sub
        If MeterType_VOLTAGE() = True Then
            DInd = get_dataframe_index("InputMode")
            If radVoltageInput.Checked = True Then
                ActiveData(DInd).ByteValue(1) = &H0
                DInd = get_dataframe_index("Array R1 Mode")
                For i = 0 To RelayCount - 1
                    fix_relay_break(DInd)
                    DInd = DInd + 6
                Next
                init_scales()
            End If
        End If
    End Sub

End Class
