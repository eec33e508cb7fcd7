' Copies one configuration frame from the ActiveData buffer into the matching MVConfig or
' MVMonitor control, chosen by the frame's ActiveTemplate entry. place_data_on_screen takes a
' frame index and exits early if the frame does not apply to the current register map. Otherwise
' it compares the template name, as an exact name or as a leading prefix, against a long ordered
' ElseIf chain. Each branch decodes that frame's bytes in its own way. Some branches also write
' back into ActiveData, shared Last* and MVStartupState fields, or neighbouring frames, so the
' order of the chain decides which branch handles a name.
Imports System.Drawing.Color
Imports System.Math
Imports System.ComponentModel
Imports System.Reflection
Imports MeterView_Pro.New_MVLabelChoices

Partial Module MVUtilities

#Region "PLACE DATA ON SCREEN ROUTINE"

    ''' <summary>
    ''' Reads ActiveTemplate(placeIndex) and ActiveData(placeIndex) and shows the decoded value in
    ''' the template's DispObj or in a fixed MVConfig control. Frames with several parts are read
    ''' from consecutive indexes that start at placeIndex. The order of the branches matters: a
    ''' frame takes the first branch that matches its name, and only frames that no branch matches
    ''' reach the generic combo or text handling at the end.
    ''' </summary>
    Public Sub place_data_on_screen(ByVal placeIndex As Integer)
        Dim s As Integer = placeIndex
        Dim index, n_char, index_temp, num_index As Integer
        Dim strvalue As String
        Dim byte_temp As Byte
        Dim temp As Single
        Dim count As Integer
        Dim fc As Boolean

        If s = get_dataframe_index("Xmit Delay") Then
            count = 12
        End If

        'Do not update/ display the frame or dialogue item if the regmap rev does not apply
        If (RegMapRev And ActiveTemplate(placeIndex).RegMap) = 0 Then 'regmap bit not set?
            Exit Sub
        Else
            ' A frame whose display object name starts with "rad" is shown only if its template
            ' name contains "InputMode". Every other radio-button frame stops here.
            If InStr(ActiveTemplate(placeIndex).DispObj.Name, "rad") = 1 And InStr(ActiveTemplate(placeIndex).Name, "InputMode") = 0 Then
                Exit Sub
            End If
        End If

        ' The decimal-point frames listed here match first so that they update nothing on screen
        ' and never reach the generic text branch at the end.
        If ActiveTemplate(placeIndex).Name = "RateDP" Or ActiveTemplate(placeIndex).Name = "TotalDP" Or ActiveTemplate(placeIndex).Name = "GTotalDP" Or ActiveTemplate(placeIndex).Name = "CHB RateDP" Or ActiveTemplate(placeIndex).Name = "CHB TotalDP" Or ActiveTemplate(placeIndex).Name = "CHB GTotalDP" Or ActiveTemplate(placeIndex).Name = "CHC RateDP" Or ActiveTemplate(placeIndex).Name = "PV2DP" Then

        ElseIf ActiveTemplate(placeIndex).Name = "PriScaleMACount" Or ActiveTemplate(placeIndex).Name = "PV2ScaleMACount" Then
            ' The mA count combo is set only when the InputMode frame's second byte is &H11. For
            ' example, a stored byte of 5 selects combo index 3.
            index_temp = get_dataframe_index("InputMode")
            If ActiveData(index_temp).ByteValue(1) = &H11 Then
                With ActiveTemplate(placeIndex)
                    set_cbo_index(.DispObj, (ActiveData(placeIndex).ByteValue(0) - 2)) 'always send -2 to store the data and -1 for the Meter. Reason - Negative MA values
                End With
            Else
                'Empty
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "PriScaleVCount" Or ActiveTemplate(placeIndex).Name = "PV2ScaleVCount" Then
            ' Same as the mA case, but the voltage count combo is set only when the InputMode
            ' second byte is zero.
            index_temp = get_dataframe_index("InputMode")
            If ActiveData(index_temp).ByteValue(1) = &H0 Then
                With ActiveTemplate(placeIndex)
                    set_cbo_index(.DispObj, (ActiveData(placeIndex).ByteValue(0) - 2))
                End With
            Else
                'Empty
            End If

        ElseIf ActiveTemplate(placeIndex).Name = "CHB ScaleMACount" Then
            ' Channel B version of the mA count. It is gated on the CHB InputMode frame, not the
            ' primary one.
            index_temp = get_dataframe_index("CHB InputMode")
            If ActiveData(index_temp).ByteValue(1) = &H11 Then
                With ActiveTemplate(placeIndex)
                    set_cbo_index(.DispObj, (ActiveData(placeIndex).ByteValue(0) - 2))
                End With
            Else
                'Empty
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "CHB ScaleVCount" Then
            ' Channel B voltage count, gated on a zero second byte in CHB InputMode.
            index_temp = get_dataframe_index("CHB InputMode")
            If ActiveData(index_temp).ByteValue(1) = &H0 Then
                With ActiveTemplate(placeIndex)
                    set_cbo_index(.DispObj, CInt(ActiveData(placeIndex).ByteValue(0) - 2))
                End With
            Else
                'Empty
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "MainDisplay" Then
            ' Both display selections are rebuilt through update_display_list rather than set
            ' directly.
            update_display_list(placeIndex)
        ElseIf ActiveTemplate(placeIndex).Name = "SmallDisplay" Then
            update_display_list(placeIndex)
        ElseIf ActiveTemplate(placeIndex).Name = "DisplayIntensity" Then

            With MVConfig
                ' For example, a stored byte of 3 selects intensity combo index 2.
                set_cbo_index(.cboDisplayIntensity, (ActiveData(placeIndex).ByteValue(0) - 1)) 'always send -1 to store the data and 0 for the Meter. Reason - Control codes
            End With
        ElseIf ActiveTemplate(placeIndex).Name = "Function" Then 'convert function byte
            With MVConfig
                ' The function byte is used directly as the combo index. fixFunction then receives
                ' the same byte with channel number 1, or 2 in the CHB branch below.
                set_cbo_index(.cboFunction, CInt(ActiveData(placeIndex).ByteValue(0)))
            End With
            fixFunction((ActiveData(placeIndex).ByteValue(0)), 1)
        ElseIf ActiveTemplate(placeIndex).Name = "CHB Function" Then 'convert function byte
            With MVConfig
                set_cbo_index(.cboCHBFunction, ActiveData(placeIndex).ByteValue(0))
            End With
            fixFunction((ActiveData(placeIndex).ByteValue(0)), 2)
        ElseIf ActiveTemplate(placeIndex).Name = "AoutSource" Or ActiveTemplate(placeIndex).Name = "CH2 AoutSource" Or ActiveTemplate(placeIndex).Name = "CH3 AoutSource" Then 'convert function byte
            ' The raw source byte is matched against the AOutSrcXlate table to find the combo
            ' position.
            byte_temp = ActiveData(placeIndex).ByteValue(0)
            For index = 0 To AOutSrcXlate.Length - 1 'convert raw byte to index 
                If byte_temp = AOutSrcXlate(index) Then
                    Exit For
                End If
            Next
            ' When no entry matches, the For loop leaves index equal to the table length, so it is
            ' reset to 0.
            If index = AOutSrcXlate.Length Then index = 0 'Ignore was not matched. point to Ignore
            With ActiveTemplate(placeIndex)
                set_cbo_index(.DispObj, index) 'convert raw byte to index
            End With
            ' Stores get_AOut_DP's result for the channel that matched in its LastCH*AoutSrc
            ' field.
            Select Case ActiveTemplate(placeIndex).Name
                Case "AoutSource" : LastCH1AoutSrc = get_AOut_DP(placeIndex)
                Case "CH2 AoutSource" : LastCH2AoutSrc = get_AOut_DP(placeIndex)
                Case "CH3 AoutSource" : LastCH3AoutSrc = get_AOut_DP(placeIndex)
            End Select
        ElseIf ActiveTemplate(placeIndex).Name = "InputMode" Or ActiveTemplate(placeIndex).Name = "CHB InputMode" Then
            ' Input mode frames are not shown here. They are passed to
            ' SerialSupport.second_process with REC_FLAG and the frame index.
            SerialSupport.second_process(SerialSupport.XR_FLAG.REC_FLAG, CUShort(placeIndex))

        ElseIf ActiveTemplate(placeIndex).Name = "ProcLevelMode" Then
            ' Any nonzero byte counts as enabled.
            If ActiveData(placeIndex).ByteValue(0) Then
                MVConfig.radLevelEnb.Checked = True : MVConfig.radLevelDis.Checked = False
            Else
                MVConfig.radLevelDis.Checked = True : MVConfig.radLevelEnb.Checked = False
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "TotalMode" Then
            ' Bit 0 is channel A's total. When it is set, both level radios are forced to disabled
            ' and locked, so level mode cannot be chosen while totaling.
            If ActiveData(placeIndex).ByteValue(0) And 1 Then
                MVConfig.radTotalEnable.Checked = True : MVConfig.radTotalDisable.Checked = False
                MVConfig.radLevelEnb.Checked = False : MVConfig.radLevelEnb.Enabled = False
                MVConfig.radLevelDis.Checked = True : MVConfig.radLevelDis.Enabled = False
            Else
                MVConfig.radTotalDisable.Checked = True : MVConfig.radTotalEnable.Checked = False
                MVConfig.radLevelEnb.Enabled = True
                MVConfig.radLevelDis.Enabled = True
            End If
            If MeterType_DUAL() Then
                ' On dual meters bit 1 of the same byte holds channel B's total. For example, a
                ' byte of 3 enables both totals.
                If ActiveData(placeIndex).ByteValue(0) And 2 Then
                    MVConfig.radCHBTotalEnable.Checked = True : MVConfig.radCHBTotalDisable.Checked = False
                Else
                    MVConfig.radCHBTotalDisable.Checked = True : MVConfig.radCHBTotalEnable.Checked = False
                End If
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "CalScaleMode" Then
            ' Byte 0 holds channel A's mode and byte 1 holds channel B's mode. The user-cal labels
            ' are hidden first and shown again only when that channel's bit value 2 is set.
            If MeterType_DUAL() And MeterType_PULSE() Then
                MVConfig.lblCHBMeterinUserCal.Visible = False
                MVConfig.lblCHAMeterinUserCal.Visible = False
                ' Bit value 2 (user cal) is tested before bit value 8 (K-factor), so a byte of 10
                ' counts as user cal. User cal clears both radios and disables the scale grid and
                ' the K-factor box. If neither bit is set, scale mode is selected.
                If ActiveData(placeIndex).ByteValue(1) And 2 Then
                    MVConfig.radCHBSelKFactMode.Checked = False : MVConfig.radCHBSelScaleMode.Checked = False
                    MVConfig.dgvPV2VScale.Enabled = False
                    MVConfig.txtCHBKFactor.Enabled = False
                    MVConfig.lblCHBMeterinUserCal.Visible = True

                ElseIf ActiveData(placeIndex).ByteValue(1) And 8 Then
                    MVConfig.radCHBSelKFactMode.Checked = True : MVConfig.radCHBSelScaleMode.Checked = False
                Else
                    MVConfig.radCHBSelScaleMode.Checked = True : MVConfig.radCHBSelKFactMode.Checked = False
                End If
                If ActiveData(placeIndex).ByteValue(0) And 2 Then
                    MVConfig.radSelKFactMode.Checked = False : MVConfig.radSelScaleMode.Checked = False
                    MVConfig.dgvPriVScale.Enabled = False
                    MVConfig.txtKFactor.Enabled = False
                    MVConfig.lblCHAMeterinUserCal.Visible = True
                ElseIf ActiveData(placeIndex).ByteValue(0) And 8 Then
                    MVConfig.radSelKFactMode.Checked = True : MVConfig.radSelScaleMode.Checked = False
                Else
                    MVConfig.radSelScaleMode.Checked = True : MVConfig.radSelKFactMode.Checked = False
                End If
            ElseIf MeterType_PULSE() Then
                ' Single-channel pulse meters use the same bit tests on byte 0 only, with their
                ' own user-cal label.
                MVConfig.lblMeterinUserCal.Visible = False
                If ActiveData(placeIndex).ByteValue(0) And 2 Then
                    MVConfig.radSelKFactMode.Checked = False : MVConfig.radSelScaleMode.Checked = False
                    MVConfig.dgvPriVScale.Enabled = False
                    MVConfig.txtKFactor.Enabled = False
                    MVConfig.lblMeterinUserCal.Visible = True
                ElseIf ActiveData(placeIndex).ByteValue(0) And 8 Then
                    MVConfig.radSelKFactMode.Checked = True : MVConfig.radSelScaleMode.Checked = False
                Else
                    MVConfig.radSelScaleMode.Checked = True : MVConfig.radSelKFactMode.Checked = False
                End If

            End If

        ElseIf ActiveTemplate(placeIndex).Name = "TotalUpDown" Then
            ' Count up with the start box disabled is set first as the default. A nonzero byte
            ' switches to count down. Batch meters keep the count-down start box disabled even
            ' then.
            MVConfig.radTotalCountUp.Checked = True : MVConfig.txtTCountDownStart.Enabled = False
            If ActiveData(placeIndex).ByteValue(0) Then
                MVConfig.radTotalCountDown.Checked = True
                If MeterType_BATCH() = False Then
                    MVConfig.txtTCountDownStart.Enabled = True
                End If
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "GTotalUpDown" Then
            ' The grand total works the same way, except that the start box is enabled for count
            ' down on every meter type.
            MVConfig.radGTotalCountUp.Checked = True : MVConfig.txtGTCountDownStart.Enabled = False
            If ActiveData(placeIndex).ByteValue(0) Then
                MVConfig.radGTotalCountDown.Checked = True : MVConfig.txtGTCountDownStart.Enabled = True
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "CHB TotalUpDown" Then
            ' Channel B total, with the same batch-meter rule as the channel A total.
            MVConfig.radCHBTotalCountUp.Checked = True : MVConfig.txtCHBTCountDownStart.Enabled = False
            If ActiveData(placeIndex).ByteValue(0) Then
                MVConfig.radCHBTotalCountDown.Checked = True
                If MeterType_BATCH() = False Then
                    MVConfig.txtCHBTCountDownStart.Enabled = True
                End If
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "CHB GTotalUpDown" Then
            ' Channel B grand total. The start box is enabled for count down without checking the
            ' meter type.
            MVConfig.radCHBGTotalCountUp.Checked = True : MVConfig.txtCHBGTCountDownStart.Enabled = False
            If ActiveData(placeIndex).ByteValue(0) Then
                MVConfig.radCHBGTotalCountDown.Checked = True : MVConfig.txtCHBGTCountDownStart.Enabled = True
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "Inch cm" Then
            ' Resets the checkbox to unchecked "Inch" first, so a zero byte always shows Inch and
            ' a nonzero byte shows "cm".
            MVConfig.chkInchCm.Checked = False : MVConfig.chkInchCm.Text = "Inch"
            If ActiveData(placeIndex).ByteValue(0) Then
                MVConfig.chkInchCm.Checked = True : MVConfig.chkInchCm.Text = "cm"
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "CHB Inch cm" Then
            MVConfig.chkCHBInchCm.Checked = False : MVConfig.chkCHBInchCm.Text = "Inch"
            If ActiveData(placeIndex).ByteValue(0) Then
                MVConfig.chkCHBInchCm.Checked = True : MVConfig.chkCHBInchCm.Text = "cm"
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "AutoZeroThreshold" Then
            ' Besides the threshold text, this branch also reads the AutoZeroOnOff and BipolarMode
            ' frames from ActiveData. Those settings are refreshed whenever the threshold frame is
            ' placed.
            strvalue = fix_DP_from_data(placeIndex)
            ActiveTemplate(placeIndex).DispObj.Text = strvalue
            index = get_dataframe_index("AutoZeroOnOff")
            ' The threshold box can be edited only while auto-zero is on.
            If ActiveData(index).ByteValue(0) Then
                MVConfig.radAZOn.Checked = True : MVConfig.radAZOff.Checked = False
                MVConfig.txtAZThreshold.Enabled = True
            Else
                MVConfig.radAZOff.Checked = True : MVConfig.radAZOn.Checked = False
                MVConfig.txtAZThreshold.Enabled = False
            End If

            index = get_dataframe_index("BipolarMode")
            If ActiveData(index).ByteValue(0) Then
                MVConfig.radBipolar.Checked = True : MVConfig.radUnipolar.Checked = False
            Else
                MVConfig.radUnipolar.Checked = True : MVConfig.radBipolar.Checked = False
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "TareTypeFlag" Then
            With MVConfig
                ' The tare byte is the combo index. Only value 2 enables the programmable tare
                ' text box.
                set_cbo_index(.cboTareMode, CInt(ActiveData(placeIndex).ByteValue(0)))
            End With
            If ActiveData(placeIndex).ByteValue(0) = 2 Then
                MVConfig.txtProgTare.Enabled = True
            Else
                MVConfig.txtProgTare.Enabled = False
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "Units" And MeterType_STRAIN() Then
            With MVConfig
                set_cbo_index(.cboUnits, CInt(ActiveData(placeIndex).ByteValue(0)))
            End With
            ' Uses the combo's text after it is set, so the custom units box is enabled only when
            ' the selected item reads "Custom".
            If MVConfig.cboUnits.Text = "Custom" Then
                MVConfig.txtEngUnits.Enabled = True
            Else
                MVConfig.txtEngUnits.Enabled = False
            End If
        ElseIf InStr(ActiveTemplate(placeIndex).Name, "AoutOutput_") Then 'Aout output values
            strvalue = fix_DP_from_data(placeIndex)
            ActiveTemplate(placeIndex).DispObj.Text = strvalue
            ' Keeps the shown text of each analog-output point in its LastCH*AoutO* field, reading
            ' it back from the named MVConfig text box.
            Select Case ActiveTemplate(placeIndex).Name
                Case "AoutOutput_1" : LastCH1AoutO1 = MVConfig.txtAoutOutput_1.Text
                Case "AoutOutput_2" : LastCH1AoutO2 = MVConfig.txtAoutOutput_2.Text
                Case "CH2 AoutOutput_1" : LastCH2AoutO1 = MVConfig.txtCH2AoutOutput_1.Text
                Case "CH2 AoutOutput_2" : LastCH2AoutO2 = MVConfig.txtCH2AoutOutput_2.Text
                Case "CH3 AoutOutput_1" : LastCH3AoutO1 = MVConfig.txtCH3AoutOutput_1.Text
                Case "CH3 AoutOutput_2" : LastCH3AoutO2 = MVConfig.txtCH3AoutOutput_2.Text
            End Select
        ElseIf ActiveTemplate(placeIndex).Name = "AoutBreak" Then
            ' Decodes the first two bytes as a signed 16-bit value. A value above 24000, or the
            ' analog-output option not present, resets the frame's bytes to the template default
            ' and shows "Ignore". Otherwise the break value is shown and the break checkbox is
            ' checked.
            If BitConverter.ToInt16(ActiveData(placeIndex).ByteValue, 0) > 24000 Or Not Meter_Options(1) Then
                ActiveData(placeIndex).ByteValue = BitConverter.GetBytes(CType(ActiveTemplate(placeIndex).DefaultValue, Int16))
                ActiveTemplate(placeIndex).DispObj.Text = "Ignore"
                ActiveTemplate(placeIndex).DispObj.Enabled = False
                MVConfig.chkBreak.Checked = False
            Else
                strvalue = fix_DP_from_data(placeIndex)
                ActiveTemplate(placeIndex).DispObj.Text = strvalue
                ActiveTemplate(placeIndex).DispObj.Enabled = True
                MVConfig.chkBreak.Checked = True
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "CH2 AoutBreak" Then 'Aout2 select value
            ' Same rule for analog channel 2, gated on Meter_Options(8).
            If BitConverter.ToInt16(ActiveData(placeIndex).ByteValue, 0) > 24000 Or Not Meter_Options(8) Then
                ActiveData(placeIndex).ByteValue = BitConverter.GetBytes(CType(ActiveTemplate(placeIndex).DefaultValue, Int16))
                ActiveTemplate(placeIndex).DispObj.Text = "Ignore"
                ActiveTemplate(placeIndex).DispObj.Enabled = False
                MVConfig.chkCH2Break.Checked = False
            Else
                strvalue = fix_DP_from_data(placeIndex)
                ActiveTemplate(placeIndex).DispObj.Text = strvalue
                ActiveTemplate(placeIndex).DispObj.Enabled = True
                MVConfig.chkCH2Break.Checked = True
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "CH3 AoutBreak" Then 'Aout3 select value
            ' Same rule for analog channel 3, gated on the METER_OP_AOUT_CH3 option.
            If BitConverter.ToInt16(ActiveData(placeIndex).ByteValue, 0) > 24000 Or Not Meter_Options(METER_OP_AOUT_CH3) Then
                ActiveData(placeIndex).ByteValue = BitConverter.GetBytes(CType(ActiveTemplate(placeIndex).DefaultValue, Int16))
                ActiveTemplate(placeIndex).DispObj.Text = "Ignore"
                ActiveTemplate(placeIndex).DispObj.Enabled = False
                MVConfig.chkCh3Break.Checked = False
            Else
                strvalue = fix_DP_from_data(placeIndex)
                ActiveTemplate(placeIndex).DispObj.Text = strvalue
                ActiveTemplate(placeIndex).DispObj.Enabled = True
                MVConfig.chkCh3Break.Checked = True
            End If
        ElseIf MeterType_TEMP() And (ActiveTemplate(placeIndex).Name = "AoutDisplay_1" Or (ActiveTemplate(placeIndex).Name = "AoutDisplay_2")) Then
            ' On temperature meters these two frames hold a 4-byte single-precision value,
            ' formatted through get_format_string with a first argument of 1.
            temp = BitConverter.ToSingle(ActiveData(placeIndex).ByteValue, 0)
            strvalue = get_format_string(1, temp)
            ActiveTemplate(placeIndex).DispObj.Text = strvalue

        ElseIf InStr(ActiveTemplate(placeIndex).Name, "ManualState") = 1 Then
            set_manual_control(placeIndex)
        ElseIf InStr(ActiveTemplate(placeIndex).Name, "Array R") = 1 Then
            set_relay_frames(placeIndex)
        ElseIf InStr(ActiveTemplate(placeIndex).Name, "Preclose R") = 1 Then
            ' The position in txtRelPrec counts from "Preclose R2" as 1. For example, if "Preclose
            ' R2" is at index 50, placeIndex 52 writes txtRelPrec(3).
            index = placeIndex - get_dataframe_index("Preclose R2") + 1
            ' On non-batch meters the preclose value is forced to zero in both the string and the
            ' 8-byte double form before it is shown.
            If MeterType_BATCH() = False Then
                ActiveData(placeIndex).StrValue = "0.0"
                ActiveData(placeIndex).ByteValue = BitConverter.GetBytes(0.0R)
            End If
            strvalue = fix_DP_from_data(placeIndex)
            txtRelPrec(index).Text = strvalue
            ' The monitor's preclose box is also updated when this frame is the one the monitor
            ' tracks.
            If placeIndex = MVMonitor.PrecloseIndex Then
                strvalue = fix_DP_from_data(placeIndex)
                MVMonitor.txtMonPreCls.Text = strvalue
            End If

        ElseIf InStr(ActiveTemplate(placeIndex).Name, "Array F") = 1 Then
            ' The remaining "Array" prefixes each pass to their own frame routine (function keys,
            ' digital inputs, digital outputs, manual relay, manual digital output).
            set_userFkey_frames(placeIndex)
        ElseIf InStr(ActiveTemplate(placeIndex).Name, "Array I") = 1 Then
            set_userDigIn_frames(placeIndex)
        ElseIf InStr(ActiveTemplate(placeIndex).Name, "Array O") = 1 Then
            set_userDigOut_frames(placeIndex)
        ElseIf InStr(ActiveTemplate(placeIndex).Name, "Array M") = 1 Then
            set_man_Relay(placeIndex)
        ElseIf InStr(ActiveTemplate(placeIndex).Name, "Array D") = 1 Then
            set_man_DigOut(placeIndex)
        ElseIf InStr(ActiveTemplate(placeIndex).Name, "Sfwr I") = 1 Then
            ' Only the "Sfwr ID" frame writes output. It joins "SFT", its own string and the first
            ' character of the next frame's string. Other frames with this prefix are matched only
            ' to keep them out of the generic branch.
            If InStr(ActiveTemplate(placeIndex).Name, "Sfwr ID") = 1 Then
                MVConfig.txtSfwrID.Text = "SFT" & ActiveData(placeIndex).StrValue & ActiveData(placeIndex + 1).StrValue(0)
            End If

        ElseIf InStr(ActiveTemplate(placeIndex).Name, "SfwrRev D") = 1 Then
            If InStr(ActiveTemplate(placeIndex).Name, "SfwrRev Disp") = 1 Then
                ' The integer revision is shown divided by 1000 with three decimals. For example,
                ' 1234 shows as "1.234".
                MVConfig.txtSfwrRev.Text = Format(IntSfwrRev / 1000, "0.000")
            End If
        ElseIf InStr(ActiveTemplate(placeIndex).Name, "SerNum D") = 1 Then
            If InStr(ActiveTemplate(placeIndex).Name, "SerNum Disp") = 1 Then
                MVConfig.txtSerNum.Text = ""
                ' Joins the strings of eight consecutive frames starting at this one. In VB,
                ' comparing a string with Nothing also matches an empty string, so empty and null
                ' parts are both skipped.
                For index = 0 To 7
                    strvalue = ActiveData(placeIndex + index).StrValue
                    If ActiveData(placeIndex + index).StrValue <> Nothing Then
                        MVConfig.txtSerNum.Text = MVConfig.txtSerNum.Text & ActiveData(placeIndex + index).StrValue
                    End If
                Next
            End If
        ElseIf InStr(ActiveTemplate(placeIndex).Name, "EngUnits D") = 1 _
            Or InStr(ActiveTemplate(placeIndex).Name, "CHB EngUnits D") = 1 _
            Or InStr(ActiveTemplate(placeIndex).Name, "CHC EngUnits D") = 1 _
            Or InStr(ActiveTemplate(placeIndex).Name, "CHA TotalUnits D") = 1 _
            Or InStr(ActiveTemplate(placeIndex).Name, "CHA GTotalUnits D") = 1 _
            Or InStr(ActiveTemplate(placeIndex).Name, "CHB TotalUnits D") = 1 _
            Or InStr(ActiveTemplate(placeIndex).Name, "CHB GTotalUnits D") = 1 _
            Or InStr(ActiveTemplate(placeIndex).Name, "CustomUnits D") = 1 _
            And MeterType_STRAIN() Then

            ' Only the "Disp" frame builds the text. It reads one character from ByteValue(0) of
            ' up to six consecutive frames.
            If InStr(ActiveTemplate(placeIndex).Name, "Disp") Then
                strvalue = ""
                ' n_char counts the six display positions left. M, m, w and W take two positions,
                ' so a wide letter is kept only while more than one position remains.
                n_char = 6
                For index = 0 To 5
                    byte_temp = ActiveData(placeIndex + index).ByteValue(0) 'Read a character
                    If valid_EU_key(byte_temp) = False Then
                        byte_temp = &H20 'Blank it
                    End If
                    If Chr(byte_temp) = "Q" Then '"Q" is displayed as "q"
                        byte_temp = &H71
                    End If
                    If Chr(byte_temp) = "M" Or Chr(byte_temp) = "m" Or Chr(byte_temp) = "w" Or Chr(byte_temp) = "W" Then 'm W w are represented by M
                        ' For example, "ABCDEM" gives "ABCDE": after E one position remains, so
                        ' the M is dropped. "MMM" fills all six positions exactly.
                        If n_char > 1 Then
                            strvalue = strvalue & Chr(byte_temp)
                        End If
                        n_char = n_char - 1
                    Else
                        strvalue = strvalue & Chr(byte_temp)
                    End If
                    n_char = n_char - 1
                    If n_char <= 0 Then Exit For
                Next index 'next char

                ' The strain-meter custom units go to txtEngUnits instead of the frame's own
                ' display object.
                If InStr(ActiveTemplate(placeIndex).Name, "Custom") = 1 And MeterType_STRAIN() Then 'Custom engineering units go into separate box
                    MVConfig.txtEngUnits.Text = strvalue
                Else
                    ActiveTemplate(placeIndex).DispObj.Text = strvalue
                End If

            End If 'This is a display frame
        ElseIf InStr(ActiveTemplate(placeIndex).Name, "Pri MA D") = 1 _
                Or InStr(ActiveTemplate(placeIndex).Name, "Pri MA I") = 1 _
                Or InStr(ActiveTemplate(placeIndex).Name, "Pri V D") = 1 _
                Or InStr(ActiveTemplate(placeIndex).Name, "Pri V I") = 1 _
                Or InStr(ActiveTemplate(placeIndex).Name, "Pri P D") = 1 _
                Or InStr(ActiveTemplate(placeIndex).Name, "Pri P I") = 1 _
                Or InStr(ActiveTemplate(placeIndex).Name, "PV2 MA D") = 1 _
                Or InStr(ActiveTemplate(placeIndex).Name, "PV2 MA I") = 1 _
                Or InStr(ActiveTemplate(placeIndex).Name, "PV2 V D") = 1 _
                Or InStr(ActiveTemplate(placeIndex).Name, "PV2 V I") = 1 _
                Or InStr(ActiveTemplate(placeIndex).Name, "CHB MA D") = 1 _
                Or InStr(ActiveTemplate(placeIndex).Name, "CHB MA I") = 1 _
                Or InStr(ActiveTemplate(placeIndex).Name, "CHB V D") = 1 _
                Or InStr(ActiveTemplate(placeIndex).Name, "CHB V I") = 1 Then
            ' Only the first display frame of each scale table calls init_scales. The other frames
            ' in the table are matched only to keep them out of the generic branch.
            If ActiveTemplate(placeIndex).Name = "Pri MA Disp1" _
            Or ActiveTemplate(placeIndex).Name = "Pri V Disp1" _
            Or ActiveTemplate(placeIndex).Name = "PV2 MA Disp1" _
            Or ActiveTemplate(placeIndex).Name = "PV2 V Disp1" _
            Or ActiveTemplate(placeIndex).Name = "CHB MA Disp1" _
            Or ActiveTemplate(placeIndex).Name = "CHB V Disp1" _
            Or ActiveTemplate(placeIndex).Name = "Pri P Disp1" Then
                init_scales()
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "FilterValue" Or ActiveTemplate(placeIndex).Name = "CHB FilterValue" Then
            ' Pulse meters encode the filter value. 900 means high speed: it shows 0, disables the
            ' box and checks the high-speed radio. Values 202 to 250 show the value minus 200 (215
            ' shows 15). Any other value leaves the text as it was.
            num_index = CType(ActiveData(placeIndex).StrValue, Integer)
            fc = False
            If MeterType_PULSE() Then
                If num_index = 900 Then
                    ActiveTemplate(placeIndex).DispObj.Text = CStr(0)
                    ActiveTemplate(placeIndex).DispObj.Enabled = False
                    fc = True
                ElseIf num_index >= 202 And num_index <= 250 Then
                    ActiveTemplate(placeIndex).DispObj.Text = CStr(num_index - 200)
                    ActiveTemplate(placeIndex).DispObj.Enabled = True
                Else
                    ActiveTemplate(placeIndex).DispObj.Enabled = True
                End If
            Else
                ' Non-pulse meters show the number as stored. fc stays False, so high speed is
                ' unchecked.
                ActiveTemplate(placeIndex).DispObj.Text = CStr(num_index)
            End If
            If ActiveTemplate(placeIndex).Name = "CHB FilterValue" Then
                MVConfig.radCHBHighSpeed.Checked = fc
            Else
                MVConfig.radHighSpeed.Checked = fc
            End If
        ElseIf ActiveTemplate(placeIndex).Name = "Xmit Delay" Then
            strvalue = fix_DP_from_data(placeIndex)
            ActiveTemplate(placeIndex).DispObj.Text = strvalue
            ' The raw delay byte is also copied to MVStartupState.XmitDelay, and the Char TO
            ' branch below does the same for CharTO.
            MVStartupState.XmitDelay = ActiveData(placeIndex).ByteValue(0)
        ElseIf ActiveTemplate(placeIndex).Name = "Char TO" Then
            strvalue = fix_DP_from_data(placeIndex)
            ActiveTemplate(placeIndex).DispObj.Text = strvalue
            MVStartupState.CharTO = ActiveData(placeIndex).ByteValue(0)
        ElseIf InStr(ActiveTemplate(placeIndex).DispObj.Name, "cbo") = 1 Then
            With ActiveTemplate(placeIndex)
                set_cbo_index(.DispObj, ActiveData(placeIndex).ByteValue(0))
            End With
        Else
            ' Every remaining frame is shown as text formatted by fix_DP_from_data.
            strvalue = fix_DP_from_data(placeIndex)
            ActiveTemplate(placeIndex).DispObj.Text = strvalue
        End If

    End Sub
#End Region

End Module
