' Keeps a meter's configuration data set (ActiveData, looked up by name through
' get_dataframe_index and described by ActiveTemplate) consistent with the MVConfig and
' MVUtilities forms. Some routines write fixed values into parameters the current meter type does
' not use, or show and hide channel controls. Others check and reformat typed numbers against
' template limits and decimal places, or rescale values when a decimal-point setting changes. Many
' steps rely on fixed layouts of consecutive ActiveData entries after a named index: four per
' totalizer group, six per relay, six unit characters. The relay assignment list, its parallel
' RelayDPList and the two index-mapping tables all branch on meter type and the low two bits of
' "TotalMode", so they must change together.
Imports Microsoft.VisualBasic.Strings, Microsoft.VisualBasic.ControlChars, System.Threading

Module fixUtil
    ''' <summary>
    ''' Shows the input fields that go with the selected function for one channel. Channel 1 uses
    ''' the plain and CHA controls, and any other channel value uses the CHB controls. funcIndex 2
    ''' reveals the exponent field, 3 reveals diameter, length and the inch/cm box, and any other
    ''' value leaves all of them hidden.
    ''' </summary>
    Public Sub fixFunction(ByVal funcIndex As Byte, ByVal channel As Byte)

        'Modified 12-22-09 for MVX

        If channel = 1 Then
            ' Everything is hidden and disabled first, so switching from one function to another
            ' never leaves the previous function's fields on screen.
            MVConfig.lblCHADiameter.Visible = False
            MVConfig.lblCHALength.Visible = False
            MVConfig.lblCHAExponent.Visible = False
            MVConfig.lblDiameter.Visible = False
            MVConfig.lblLength.Visible = False
            MVConfig.lblExponent.Visible = False
            MVConfig.chkInchCm.Visible = False
            MVConfig.chkInchCm.Enabled = False
            MVConfig.txtDiameter.Visible = False
            MVConfig.txtDiameter.Enabled = False
            MVConfig.txtLength.Visible = False
            MVConfig.txtLength.Enabled = False
            MVConfig.txtExponent.Visible = False
            MVConfig.txtExponent.Enabled = False

            If funcIndex = 2 Then

                ' Dual meters label channel 1 with the CHA captions and single meters with the
                ' plain captions, while both share the same text boxes.
                If MeterType_DUAL() Then
                    MVConfig.lblCHAExponent.Visible = True
                Else
                    MVConfig.lblExponent.Visible = True
                End If

                MVConfig.lblCHAExponent.Visible = True

                MVConfig.txtExponent.Visible = True
                MVConfig.txtExponent.Enabled = True

            ElseIf funcIndex = 3 Then

                If MeterType_DUAL() Then
                    MVConfig.lblCHADiameter.Visible = True
                    MVConfig.lblCHALength.Visible = True
                Else
                    MVConfig.lblDiameter.Visible = True
                    MVConfig.lblLength.Visible = True
                End If
                MVConfig.txtDiameter.Visible = True
                MVConfig.txtDiameter.Enabled = True
                MVConfig.txtLength.Visible = True
                MVConfig.txtLength.Enabled = True
                MVConfig.chkInchCm.Visible = True
                MVConfig.chkInchCm.Enabled = True

            End If
        Else
            ' Channel B has a single caption set, so there is no dual/single choice here, and its
            ' labels are also enabled again when shown.
            MVConfig.lblCHBDiameter.Visible = False
            MVConfig.lblCHBExponent.Visible = False
            MVConfig.lblCHBLength.Visible = False
            MVConfig.chkCHBInchCm.Visible = False
            MVConfig.chkCHBInchCm.Enabled = False
            MVConfig.txtCHBDiameter.Visible = False
            MVConfig.txtCHBDiameter.Enabled = False
            MVConfig.txtCHBLength.Visible = False
            MVConfig.txtCHBLength.Enabled = False
            MVConfig.txtCHBExponent.Visible = False
            MVConfig.txtCHBExponent.Enabled = False

            If funcIndex = 2 Then
                MVConfig.lblCHBExponent.Visible = True
                MVConfig.lblCHBExponent.Enabled = True
                MVConfig.txtCHBExponent.Visible = True
                MVConfig.txtCHBExponent.Enabled = True
            ElseIf funcIndex = 3 Then
                MVConfig.lblCHBDiameter.Visible = True
                MVConfig.lblCHBDiameter.Enabled = True
                MVConfig.txtCHBDiameter.Visible = True
                MVConfig.txtCHBDiameter.Enabled = True
                MVConfig.lblCHBLength.Visible = True
                MVConfig.lblCHBLength.Enabled = True
                MVConfig.txtCHBLength.Visible = True
                MVConfig.txtCHBLength.Enabled = True
                MVConfig.chkCHBInchCm.Visible = True
                MVConfig.chkCHBInchCm.Enabled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Writes fixed values into parameters that the current meter type or option set leaves unused,
    ''' so those entries always carry known contents. Each parameter is found by name, and both its
    ''' raw bytes and its display string are replaced, because other routines read one or the other.
    ''' </summary>
    Sub fix_non_used_values()
        Dim locIndex As Integer
        Dim locValue As Single
        Dim locShortValue As UInt16
        Dim locStr As String

        If MeterType_TEMP() = False Then
            ' Non-temperature meters get 1 in Adjust and RTDTotal, stored as a two-byte UInt16.
            locShortValue = 1
            locStr = "Adjust"
            locIndex = get_dataframe_index(locStr)
            ActiveData(locIndex).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex).StrValue = "1"

            locStr = "RTDTotal"
            locIndex = get_dataframe_index(locStr)
            ActiveData(locIndex).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex).StrValue = "1"
        End If

        If MeterType_PULSE() = False Then
            locStr = "LowGate"
            locIndex = get_dataframe_index(locStr)
            ' The literal 10 is an Integer, so GetBytes returns four bytes here, while the UInt16
            ' values elsewhere in this routine give two.
            ActiveData(locIndex).ByteValue = BitConverter.GetBytes(10)
            ActiveData(locIndex).StrValue = "10"

            locStr = "HighGate"
            locIndex = get_dataframe_index(locStr)
            ActiveData(locIndex).ByteValue = BitConverter.GetBytes(30)
            ActiveData(locIndex).StrValue = "30"
        End If

        If MeterType_PULSE() = True Then
            locStr = "BypassValue"
            locIndex = get_dataframe_index(locStr)
            ActiveData(locIndex).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex).StrValue = "2"
        End If

        'altered 2/6/08 for TEMP

        If MeterType_TEMP() = True Then
            ' Temperature meters have no function choice, so the function group is zeroed through
            ' fix_no_function.
            fix_no_function()
        End If

        If MeterType_TOTAL() = False Then
            ' Meters without a totalizer get their totalizer groups reset by fix_no_total.
            fix_no_total()
        End If

        ' Meter_Options indices 1, 8 and 16 gate the three Aout parameter sets. Each disabled set
        ' gets both display points as Single 0.0 (four bytes each) and both output points as
        ' UInt16 0 (two bytes each).
        If Meter_Options(1) = False Then
            locShortValue = 0 : locValue = 0
            locStr = "AoutDisplay_1"
            locIndex = get_dataframe_index(locStr)
            ActiveData(locIndex).ByteValue = BitConverter.GetBytes(locValue)
            ' The entry directly after each first point is written as the second point of the
            ' pair, so the _1 and _2 entries must stay adjacent in the data set.
            ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(locValue)
            ActiveData(locIndex).StrValue = "0.0"
            ActiveData(locIndex + 1).StrValue = "0.0"

            locStr = "AoutOutput_1"
            locIndex = get_dataframe_index(locStr)
            ActiveData(locIndex).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex).StrValue = "0"
            ActiveData(locIndex + 1).StrValue = "0"

        End If

        If Meter_Options(8) = False Then
            locShortValue = 0 : locValue = 0
            ' Same reset for the second Aout set, whose names carry the "CH2 " prefix.
            locStr = "CH2 AoutDisplay_1"
            locIndex = get_dataframe_index(locStr)
            ActiveData(locIndex).ByteValue = BitConverter.GetBytes(locValue)
            ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(locValue)
            ActiveData(locIndex).StrValue = "0.0"
            ActiveData(locIndex + 1).StrValue = "0.0"

            locStr = "CH2 AoutOutput_1"
            locIndex = get_dataframe_index(locStr)
            ActiveData(locIndex).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex).StrValue = "0"
            ActiveData(locIndex + 1).StrValue = "0"

        End If

        If Meter_Options(16) = False Then
            locShortValue = 0 : locValue = 0
            ' Same reset for the third Aout set, whose names carry the "CH3 " prefix.
            locStr = "CH3 AoutDisplay_1"
            locIndex = get_dataframe_index(locStr)
            ActiveData(locIndex).ByteValue = BitConverter.GetBytes(locValue)
            ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(locValue)
            ActiveData(locIndex).StrValue = "0.0"
            ActiveData(locIndex + 1).StrValue = "0.0"

            locStr = "CH3 AoutOutput_1"
            locIndex = get_dataframe_index(locStr)
            ActiveData(locIndex).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex).StrValue = "0"
            ActiveData(locIndex + 1).StrValue = "0"
        End If

    End Sub
    ''' <summary>
    ''' Resets the totalizer parameters. It clears two four-entry groups starting at
    ''' "TotalTimeBase", each set to UInt16 0, Single 1.0, UInt16 0, UInt16 0, then the two entries
    ''' starting at "TotalDP". Dual meters repeat the same steps for the "CHB " names.
    ''' </summary>
    Sub fix_no_total()
        Dim locIndex, loopCount As Integer
        Dim locValue As Single
        Dim locShortValue As UInt16
        Dim locStr As String

        locShortValue = 0 : locValue = 1.0
        locStr = "TotalTimeBase"
        locIndex = get_dataframe_index(locStr)

        ' The loop steps four entries per pass. If TotalTimeBase sat at index 40, the first pass
        ' writes 40 to 43 and the second writes 44 to 47.
        For loopCount = 0 To 1
            'CH A
            ActiveData(locIndex).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex).StrValue = "0"
            ' Only the second entry of each group is a Single, with value 1.0; the others are
            ' UInt16 zeros.
            ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(locValue)
            ActiveData(locIndex + 1).StrValue = "1.0"
            ActiveData(locIndex + 2).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex + 2).StrValue = "0"
            ActiveData(locIndex + 3).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex + 3).StrValue = "0"
            locIndex = locIndex + 4
        Next loopCount

        locStr = "TotalDP"
        locIndex = get_dataframe_index(locStr)
        ' TotalDP and the entry after it are both set to zero, in bytes and in text.
        ActiveData(locIndex).ByteValue = BitConverter.GetBytes(locShortValue)
        ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(locShortValue)
        ActiveData(locIndex).StrValue = "0"
        ActiveData(locIndex + 1).StrValue = "0"

        ' Channel B has its own copies of the same layout, so the steps above repeat under the CHB
        ' names.
        If MeterType_DUAL() Then
            locStr = "CHB TotalTimeBase"
            locIndex = get_dataframe_index(locStr)

            For loopCount = 0 To 1
                ActiveData(locIndex).ByteValue = BitConverter.GetBytes(locShortValue)
                ActiveData(locIndex).StrValue = "0"
                ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(locValue)
                ActiveData(locIndex + 1).StrValue = "1.0"
                ActiveData(locIndex + 2).ByteValue = BitConverter.GetBytes(locShortValue)
                ActiveData(locIndex + 2).StrValue = "0"
                ActiveData(locIndex + 3).ByteValue = BitConverter.GetBytes(locShortValue)
                ActiveData(locIndex + 3).StrValue = "0"
                locIndex = locIndex + 4

            Next loopCount

            locStr = "CHB TotalDP"
            locIndex = get_dataframe_index(locStr)
            ActiveData(locIndex).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex).StrValue = "0"
            ActiveData(locIndex + 1).StrValue = "0"
        End If
    End Sub
    ''' <summary>
    ''' Clears the four entries that start at "Function": the first two as UInt16 0 and the next two
    ''' as Single 0.0. On dual meters it does the same from "CHB Function".
    ''' </summary>
    Sub fix_no_function()
        Dim locIndex As Integer
        Dim locValue As Single
        Dim locShortValue As UInt16
        Dim locStr As String

        locShortValue = 0 : locValue = 0.0
        locStr = "Function"
        locIndex = get_dataframe_index(locStr)
        ActiveData(locIndex).ByteValue = BitConverter.GetBytes(locShortValue)
        ActiveData(locIndex).StrValue = "0"
        ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(locShortValue)
        ActiveData(locIndex + 1).StrValue = "0"
        ActiveData(locIndex + 2).ByteValue = BitConverter.GetBytes(locValue)
        ActiveData(locIndex + 2).StrValue = "0.0"
        ActiveData(locIndex + 3).ByteValue = BitConverter.GetBytes(locValue)
        ActiveData(locIndex + 3).StrValue = "0.0"

        If MeterType_DUAL() Then
            locStr = "CHB Function"
            locIndex = get_dataframe_index(locStr)
            ActiveData(locIndex).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex).StrValue = "0"
            ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(locShortValue)
            ActiveData(locIndex + 1).StrValue = "0"
            ActiveData(locIndex + 2).ByteValue = BitConverter.GetBytes(locValue)
            ActiveData(locIndex + 2).StrValue = "0.0"
            ActiveData(locIndex + 3).ByteValue = BitConverter.GetBytes(locValue)
            ActiveData(locIndex + 3).StrValue = "0.0"
        End If
    End Sub
    ''' <summary>
    ''' Rescales the display column (cell 1) of one channel's scale grids after that channel's
    ''' decimal-point setting changed from lastDPValue. Each row's text is copied into the hidden
    ''' txtGridDummy box, run through adjust_DP against the matching template entry, and written
    ''' back. adjust_DP also stores the new float into ActiveData.
    ''' </summary>
    Sub fix_scale_DP(ByVal lastDPValue As Byte, ByVal locChan As Byte)
        Dim locIndex, mainLimitCount, counter As Integer
        Dim textValue, locStr As String
        Dim locChar, locIn, locChBIn As Byte

        locStr = "InputMode"

        locIndex = get_dataframe_index(locStr)
        locIn = ActiveData(locIndex).ByteValue(1)
        locStr = "CHB InputMode"
        locIndex = get_dataframe_index(locStr)
        locChBIn = ActiveData(locIndex).ByteValue(1)

        ' Channel 1 covers process, PV and strain meters, which have both an mA grid and a V grid,
        ' or pulse meters, which use the V grid with the "Pri P" display names.
        If locChan = 1 Then
            If MeterType_PROC() = True Or MeterType_PV() = True Or MeterType_STRAIN() = True Then
                locStr = "PriScaleMACount"
                locIndex = get_dataframe_index(locStr)
                ' Only byte 0 of the stored count is read, so the row count is 0 to 255, and a
                ' count of 0 makes the loop below run zero times. The grid must hold at least that
                ' many rows.
                mainLimitCount = ActiveData(locIndex).ByteValue(0)

                locStr = "Pri MA Disp1"
                ' The display entries are consecutive from "Pri MA Disp1", so adding 1 to locIndex
                ' moves to the template name of the next row.
                locIndex = get_dataframe_index(locStr)
                For counter = 0 To (mainLimitCount - 1)
                    ' The cell goes through a text box because adjust_DP reads and writes a
                    ' Control's Text.
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPrimaryScale.Rows(counter).Cells(1).Value
                    textValue = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(locIndex).Name, lastDPValue)
                    MVConfig.dgvPrimaryScale.Rows(counter).Cells(1).Value = MVConfig.txtGridDummy.Text
                    locIndex = locIndex + 1
                Next counter

                locStr = "PriScaleVCount"
                locIndex = get_dataframe_index(locStr)
                mainLimitCount = ActiveData(locIndex).ByteValue(0)

                locStr = "Pri V Disp1"
                locIndex = get_dataframe_index(locStr)
                ' The V grid follows the same pattern, with its own count and its own first
                ' display entry.
                For counter = 0 To (mainLimitCount - 1)
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPriVScale.Rows(counter).Cells(1).Value
                    textValue = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(locIndex).Name, lastDPValue)
                    MVConfig.dgvPriVScale.Rows(counter).Cells(1).Value = MVConfig.txtGridDummy.Text
                    locIndex = locIndex + 1
                Next counter

            ElseIf MeterType_PULSE() = True Then
                locStr = "PriScaleVCount"
                locIndex = get_dataframe_index(locStr)
                mainLimitCount = ActiveData(locIndex).ByteValue(0)

                locStr = "Pri P Disp1"
                locIndex = get_dataframe_index(locStr)
                ' Pulse meters read their count from PriScaleVCount but rescale entries named from
                ' "Pri P Disp1".
                For counter = 0 To (mainLimitCount - 1)
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPriVScale.Rows(counter).Cells(1).Value
                    textValue = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(locIndex).Name, lastDPValue)
                    MVConfig.dgvPriVScale.Rows(counter).Cells(1).Value = MVConfig.txtGridDummy.Text
                    locIndex = locIndex + 1
                Next counter
            End If
        End If

        ' Channel 2 tests PV2 first, then dual pulse, then any other dual meter. A dual pulse
        ' meter would also pass the last test, so the dual pulse branch must come before it.
        If locChan = 2 Then
            If MeterType_PV2() = True Then
                locStr = "PV2ScaleMACount"
                locIndex = get_dataframe_index(locStr)
                mainLimitCount = ActiveData(locIndex).ByteValue(0)

                locStr = "PV2 MA Disp1"
                locIndex = get_dataframe_index(locStr)
                For counter = 0 To (mainLimitCount - 1)
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPV2Scale.Rows(counter).Cells(1).Value
                    textValue = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(locIndex).Name, lastDPValue)
                    MVConfig.dgvPV2Scale.Rows(counter).Cells(1).Value = MVConfig.txtGridDummy.Text
                    locIndex = locIndex + 1
                Next counter

                locStr = "PV2ScaleVCount"
                locIndex = get_dataframe_index(locStr)
                mainLimitCount = ActiveData(locIndex).ByteValue(0)

                locStr = "PV2 V Disp1"
                locIndex = get_dataframe_index(locStr)
                For counter = 0 To (mainLimitCount - 1)
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPV2VScale.Rows(counter).Cells(1).Value
                    textValue = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(locIndex).Name, lastDPValue)
                    MVConfig.dgvPV2VScale.Rows(counter).Cells(1).Value = MVConfig.txtGridDummy.Text
                    locIndex = locIndex + 1
                Next counter

            ElseIf MeterType_DUAL() And MeterType_PULSE() Then
                locStr = "CHB ScaleVCount"
                locIndex = get_dataframe_index(locStr)
                mainLimitCount = ActiveData(locIndex).ByteValue(0)

                locStr = "CHB P Disp1"
                locIndex = get_dataframe_index(locStr)
                For counter = 0 To (mainLimitCount - 1)
                    ' Dual pulse meters reuse the dgvPV2VScale grid for channel B, with the "CHB
                    ' P" display names.
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPV2VScale.Rows(counter).Cells(1).Value
                    textValue = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(locIndex).Name, lastDPValue)
                    MVConfig.dgvPV2VScale.Rows(counter).Cells(1).Value = MVConfig.txtGridDummy.Text
                    locIndex = locIndex + 1
                Next counter

            ElseIf MeterType_DUAL() Then
                locStr = "CHB ScaleMACount"
                locIndex = get_dataframe_index(locStr)
                mainLimitCount = ActiveData(locIndex).ByteValue(0)

                locStr = "CHB MA Disp1"
                locIndex = get_dataframe_index(locStr)
                For counter = 0 To (mainLimitCount - 1)
                    ' Other dual meters also reuse the PV2 grids, the mA grid first and then the V
                    ' grid, against the CHB template names.
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPV2Scale.Rows(counter).Cells(1).Value
                    textValue = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(locIndex).Name, lastDPValue)
                    MVConfig.dgvPV2Scale.Rows(counter).Cells(1).Value = MVConfig.txtGridDummy.Text
                    locIndex = locIndex + 1
                Next counter

                locStr = "CHB ScaleVCount"
                locIndex = get_dataframe_index(locStr)
                mainLimitCount = ActiveData(locIndex).ByteValue(0)

                locStr = "CHB V Disp1"
                locIndex = get_dataframe_index(locStr)
                For counter = 0 To (mainLimitCount - 1)
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPV2VScale.Rows(counter).Cells(1).Value
                    textValue = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(locIndex).Name, lastDPValue)
                    MVConfig.dgvPV2VScale.Rows(counter).Cells(1).Value = MVConfig.txtGridDummy.Text
                    locIndex = locIndex + 1
                Next counter

            End If
        End If

    End Sub
    ''' <summary>
    ''' Copies a units text box into six consecutive one-character ActiveData entries that start at
    ''' locName. Each character code goes into byte 0 of its entry, and the remaining entries are
    ''' padded with spaces, so an empty box writes six spaces. On a strain meter with Custom units
    ''' selected, "EngUnits Disp" is redirected to "CustomUnits Disp".
    ''' </summary>
    Public Sub fix_units_text(ByRef locName As String, ByRef locControl As TextBox)
        Dim locStr As String
        Dim count1, strLen As Integer
        Dim locIndex As Integer = get_dataframe_index(locName)

        'custom units

        If locName = "EngUnits Disp" And MeterType_STRAIN() And MVConfig.cboUnits.Text = "Custom" Then
            locStr = "CustomUnits Disp"
            locIndex = get_dataframe_index(locStr)
        End If

        locStr = locControl.Text
        strLen = locStr.Length
        ' Callers are expected to keep the text to six characters or fewer, because each extra
        ' character would go into the next entry.
        If strLen <> 0 Then
            For count1 = 1 To strLen
                ' Asc stores the character code, so "k" writes 107 into byte 0 of that entry.
                ActiveData(locIndex + count1 - 1).ByteValue(0) = Asc(Mid(locStr, count1, 1))
            Next count1

            For count1 = strLen + 1 To 6
                ActiveData(locIndex + count1 - 1).ByteValue(0) = Asc(" ")
            Next count1
        Else
            For count1 = 1 To 6
                ActiveData(locIndex + count1 - 1).ByteValue(0) = Asc(" ")
            Next count1
        End If

    End Sub
    ''' <summary>
    ''' Handles one key typed into a units box. It appends the key itself and rewrites ActiveData in
    ''' the same layout as fix_units_text. The allowed length is six minus one for each m, w, M or W
    ''' already in the text, so "mW" allows four characters and "kg" allows six.
    ''' </summary>
    Public Sub fix_units_keypress(ByRef locName As String, ByRef locControl As TextBox, ByVal locKey As System.Windows.Forms.KeyPressEventArgs)
        Dim locStr As String
        Dim count1, strLen, locIndex As Integer
        Dim locChar, maxValue As Byte

        locStr = locControl.Text
        strLen = locStr.Length
        locChar = Asc(locKey.KeyChar)

        maxValue = 6

        For count1 = 1 To 6
            ' Mid returns an empty string past the end of the text, so short text is scanned
            ' safely for all six positions.
            If Mid(locStr, count1, 1) = "m" Or Mid(locStr, count1, 1) = "w" Or Mid(locStr, count1, 1) = "M" Or Mid(locStr, count1, 1) = "W" Then
                maxValue = maxValue - 1
            End If
        Next count1

        ' Backspace drops the last character and moves the caret to the end.
        If locChar = Asc(Chr(8)) Then
            'delete char
            If strLen <> 0 Then
                locControl.Text = Mid(locStr, 1, strLen - 1)
                locControl.Select(strLen, 0)
            End If
        ElseIf ((locChar = Asc(Chr(109))) Or (locChar = Asc(Chr(119))) Or (locChar = Asc(Chr(77))) Or (locChar = Asc(Chr(87)))) And strLen = maxValue - 1 Then
            'altered 09-11-08
            maxValue = 6
        ElseIf locChar <> Asc(Chr(13)) Then 'means enter key is not pressed
            ' A wide letter pressed when only one slot is left is caught by the branch above and
            ' not appended, because it would shrink the limit below the new length. Any other key,
            ' except Enter, is appended only when valid_EU_key accepts it and the text is under
            ' the limit.
            If valid_EU_key(locChar) = True And strLen < maxValue Then
                locControl.Text = locControl.Text & locKey.KeyChar
                locIndex = get_dataframe_index(locName)

                ' The same Custom-units redirection as in fix_units_text applies, so both routines
                ' write the same entries.
                If locName = "EngUnits Disp" And MeterType_STRAIN() And MVConfig.cboUnits.Text = "Custom" Then
                    locStr = "CustomUnits Disp"
                    locIndex = get_dataframe_index(locStr)
                End If

                locStr = locControl.Text
                strLen = locStr.Length
                If strLen <> 0 Then

                    For count1 = 1 To strLen
                        ActiveData(locIndex + count1 - 1).ByteValue(0) = Asc(Mid(locStr, count1, 1))
                    Next count1

                    ' Padding runs only up to maxValue. With two wide letters, only entries up to
                    ' the fourth are padded to spaces.
                    For count1 = strLen + 1 To maxValue
                        ActiveData(locIndex + count1 - 1).ByteValue(0) = Asc(" ")
                    Next count1
                    locControl.Select(strLen, 0)
                End If

            End If

        End If

    End Sub
    ''' <summary>
    ''' Applies one keystroke (locChar) to a numeric text control and returns the new text length.
    ''' Backspace removes the last character. A period needs DPPLaces other than 0 and no period
    ''' already in the text, and a minus sign is accepted only into empty text. Any other key must
    ''' be a digit or 0, and the value with the new key must not exceed the maximum adjusted for
    ''' decimal places. If the value would go over, the text is replaced by that maximum.
    ''' </summary>
    Public Function chk_limits_2(ByRef tstControl As Control, ByRef frameIndex As String, ByVal locChar As Byte) As Integer
        Dim minValue, charPointer, locIndex, textStrLen As Integer
        Dim atDP, maxValue As Single
        Dim dp_value As Byte
        Dim bailOut, negDataAllowed As Boolean
        Dim locStr As String


        bailOut = False : negDataAllowed = False

        textStrLen = tstControl.Text.Length
        locIndex = get_dataframe_index(frameIndex)
        locStr = tstControl.Text

        'handle special case if user presses 'back'
        If locChar = 8 Then
            charPointer = locStr.Length
            If charPointer <> 0 Then
                ' Backspace returns at once, so none of the limit checks run on deletion.
                tstControl.Text = locStr.Remove(charPointer - 1, 1)
            End If
            textStrLen = tstControl.Text.Length
            Return textStrLen
        End If

        'bail out if 'period' pressed and decimal point not allowed for this parameter

        If locChar = Asc(".") And ActiveTemplate(locIndex).DPPLaces = 0 Then
            bailOut = True
        ElseIf locChar = Asc(".") Then
            ' dp_value is still 0 at this point, so InStr searches from position 1, and any period
            ' already in the text blocks a second one.
            If InStr(dp_value + 1, tstControl.Text, ".") <> 0 Then
                bailOut = True
            End If

            'bail out if 'negative' sign pressed and input string is not empty
        ElseIf locChar = 45 Then
            If locStr <> "" Then
                bailOut = True
            End If

            'bail out if input key is out of range except for 'negative (45) sign'
        ElseIf locChar < Asc("0") And locChar > 0 Or locChar > Asc("9") Then
            ' A locChar of 0 passes this test, so it runs the limit check on the existing text and
            ' appends nothing.
            bailOut = True
        Else

            If locChar <> Asc(Chr(0)) Then
                locStr = locStr & Chr(locChar)
            End If

            ' The template maximum is scaled below by the decimal places. For example, Maxvalue
            ' 99999 with dp_value 2 becomes 999.99.
            maxValue = str_to_single(ActiveTemplate(locIndex).Maxvalue)
            'altered 6/1/2010 for dual HVI
            If MeterType_DUAL_HVI() And _
                        ((InStr(frameIndex, "Pri V I") Or InStr(frameIndex, "CHB V I"))) Then
                ' On dual HVI meters, a name that contains "Pri V I" or "CHB V I" overrides the
                ' template maximum. InStr gives a position, and any nonzero result counts as a
                ' match.
                maxValue = 99999.9#
            End If

            If locIndex = get_dataframe_index("Adjust") Then
                'check if temperature display is set to Deg F
                If MVConfig.cboDegC_F.Text = "Deg C" Then
                    ' The Adjust limit is divided by 1.8 when Deg C is shown, so a maximum of 90
                    ' becomes 50.
                    maxValue = maxValue / 1.8
                End If
            End If

            dp_value = get_DP_value(locIndex)
            atDP = ActiveTemplate(locIndex).DPPLaces

            'temporary changes to max values depending upon DPP and meter type - altered 2/7/08 for RTD
            If MeterType_TEMP() And ((atDP = 6) Or (atDP = 9) Or (atDP = 12)) Then
                If atDP = 12 Then
                    dp_value = 1
                    maxValue = 9999.9#
                ElseIf atDP = 9 Then
                    If dp_value = 0 Then
                        maxValue = 9999.0#
                    Else
                        maxValue = 9999.9#
                    End If
                Else
                    maxValue = maxValue / (10 ^ dp_value)
                End If
            ElseIf dp_value = 14 Then
                'means we are configuring an input frequency - 01-19-2010
                maxValue = 999.999#
                'For 2.0 design move frequency decimal to right of point - 08-13-2010
                If MeterType_PULSE() = True Then
                    maxValue = 99999.9#
                End If
            ElseIf dp_value <= 5 Then
                ' Other dp_value values of 5 or less divide by 10^dp_value. Values above 5 other
                ' than 14 leave the template maximum unscaled.
                maxValue = maxValue / (10 ^ dp_value)
            End If

            ' locStr already holds the new key, so the check rejects the digit that would go over
            ' the limit. With a maximum of 99.9 and text "99", pressing 9 gives 999, which is
            ' greater than 99.9, so the text becomes "99.9" and the key is dropped.
            If str_to_single(locStr) > maxValue Then
                ' CStr uses the Single's default formatting, so the replacement text can have
                ' fewer decimals than the field normally shows.
                tstControl.Text = CStr(maxValue)
                bailOut = True
            End If

        End If
        If bailOut = False Then
            If locChar <> 0 Then
                tstControl.Text = tstControl.Text & Chr(locChar)
            End If
        End If

        textStrLen = tstControl.Text.Length
        ' The length is measured after any append or replacement, so callers can use it to place
        ' the caret.
        chk_limits_2 = textStrLen
    End Function
    ''' <summary>
    ''' Finishes a numeric entry once editing ends. It fills an empty box from the template default,
    ''' raises the value to the minimum, formats it for the field's decimal places, cuts it to the
    ''' display width, and rejects duplicate Aout output endpoints. It then stores the value in
    ''' ActiveData in the template's data format and returns the length of the formatted text.
    ''' </summary>
    Public Function fix_DP(ByRef tstControl As Control, ByVal locStr As String) As Integer
        Dim minValue, charPointer, textLen, locIndex As Integer
        Dim minDp, curDp, minValue_temp As Single
        Dim text_str As String
        Dim textStrLen As Integer
        Dim AddCharToText, negDataAllowed As Boolean
        Dim dp_value, new_dp_value As Byte

        AddCharToText = False : negDataAllowed = False

        textStrLen = Len(tstControl.Text)

        locIndex = get_dataframe_index(locStr)

        Select Case True
            Case locIndex = get_dataframe_index("BypassValue")
                minDp = 0.01
        End Select

        text_str = tstControl.Text

        ' An empty box takes the template default, divided by 10^DPPLaces when DPPLaces is 5 or
        ' less. A default of "1234" with 2 places becomes 12.34.
        If text_str = "" Then
            text_str = ActiveTemplate(locIndex).DefaultValue
            If text_str <> "" Then
                If ActiveTemplate(locIndex).DPPLaces <= 5 Then
                    minDp = CSng(text_str) / (10 ^ ActiveTemplate(locIndex).DPPLaces)
                    text_str = CStr(minDp)

                End If
            End If
        ElseIf text_str = "." Or text_str = "-" Then
            ' A lone "." or "-" counts as zero, so str_to_single always gets a number.
            text_str = "0"
        End If

        minValue_temp = ActiveTemplate(locIndex).Minvalue

        'altered 6/1/2010 for dual HVI
        If MeterType_DUAL_HVI() And _
                    ((InStr(locStr, "Pri V I") Or InStr(locStr, "CHB V I"))) Then
            ' Dual HVI fields named "Pri V I" or "CHB V I" get a fixed floor of -9999.9 instead of
            ' the template minimum.
            minValue_temp = -9999.9#
        End If

        If locIndex = get_dataframe_index("Adjust") Then
            'check if temperature display is set to Deg F
            If MVConfig.cboDegC_F.Text = "Deg C" Then
                ' The Adjust minimum is converted like the maximum in chk_limits_2: divided by 1.8
                ' when Deg C is shown.
                minValue_temp = minValue_temp / 1.8
            End If
        End If

        curDp = str_to_single(text_str)

        dp_value = get_DP_value(locIndex)
        new_dp_value = ActiveTemplate(locIndex).DPPLaces
        'temporary changes to max values depending upon DPP and meter type - altered 2/7/08 for RTD
        If MeterType_TEMP() And ((new_dp_value = 6) Or (new_dp_value = 9) Or (new_dp_value = 12)) Then
            If new_dp_value = 12 Then
                dp_value = 1
                minValue_temp = -999.9#
            ElseIf new_dp_value = 9 Then
                If dp_value = 0 Then
                    minValue_temp = -999.0#
                Else
                    minValue_temp = -999.9#
                End If
            Else
                minValue_temp = minValue_temp / (10 ^ dp_value)
            End If
        ElseIf new_dp_value = 14 Then
            ' A DPPLaces of 14 sets the floor at 0, whatever the template minimum is.
            minValue_temp = 0.0#
        ElseIf dp_value <= 5 Then
            minValue_temp = minValue_temp / (10 ^ dp_value)
        End If

        ' HighGate must stay at least one above the current LowGate text, but never below its own
        ' template minimum, so a LowGate of 10 gives a floor of 11. txtLowGate must hold numeric
        ' text, because CSng raises an exception otherwise.
        If locIndex = get_dataframe_index("HighGate") Then
            minValue_temp = CSng(MVConfig.txtLowGate.Text) + 1.0
            If minValue_temp < ActiveTemplate(locIndex).Minvalue Then
                minValue_temp = ActiveTemplate(locIndex).Minvalue
            End If
        End If

        ' Only the lower bound is applied here, and a value below it is raised to it without any
        ' message.
        If curDp < minValue_temp Then
            curDp = minValue_temp
        End If

        text_str = get_format_string(dp_value, curDp)
        ' Display width: temperature meters keep 6 characters with a period or 4 without. Other
        ' meters keep 7 with a period or 6 without. When the period is the seventh character, a 0
        ' is added, so "123456.7" becomes "123456.0".
        If MeterType_TEMP() = True Then
            If InStr(text_str, ".") <> 0 Then
                tstControl.Text = Mid(text_str, 1, 6)
            Else
                tstControl.Text = Mid(text_str, 1, 4)
            End If
        Else
            textLen = InStr(text_str, ".")
            If InStr(text_str, ".") <> 0 Then
                tstControl.Text = Mid(text_str, 1, 7)
                If InStr(text_str, ".") = 7 Then
                    tstControl.Text = tstControl.Text & "0"
                End If
            Else
                tstControl.Text = Mid(text_str, 1, 6)
            End If
        End If

        textStrLen = Len(tstControl.Text)

        ' When both endpoints of an Aout output pair would be equal, the edited box goes back to
        ' its saved LastCH1AoutO1 or LastCH1AoutO2 text. The status box reports the error and
        ' start_stat_TO is called with 1500. The function then returns before anything is written
        ' to ActiveData.
        If Meter_Options(1) = True Then
            If locIndex = get_dataframe_index("AoutOutput_1") Then
                If MVConfig.txtAoutOutput_2.Text = tstControl.Text Then
                    tstControl.Text = LastCH1AoutO1
                    MVConfig.txtConfigStatus.Text = "Aout Scale error"
                    MVConfig.start_stat_TO(1500)
                    ' The returned length is the one measured before the revert, so it belongs to
                    ' the rejected text.
                    Return textStrLen
                End If
            ElseIf locIndex = get_dataframe_index("AoutOutput_2") Then
                If MVConfig.txtAoutOutput_1.Text = tstControl.Text Then
                    tstControl.Text = LastCH1AoutO2
                    MVConfig.txtConfigStatus.Text = "Aout Scale error"
                    MVConfig.start_stat_TO(1500)
                    Return textStrLen
                End If
            End If
        End If

        If Meter_Options(8) = True Then
            ' Same endpoint check for the second Aout set, against its own saved values.
            If locIndex = get_dataframe_index("CH2 AoutOutput_1") Then
                If MVConfig.txtCH2AoutOutput_2.Text = tstControl.Text Then
                    tstControl.Text = LastCH2AoutO1
                    MVConfig.txtConfigStatus.Text = "Aout Scale error"
                    MVConfig.start_stat_TO(1500)
                    Return textStrLen
                End If
            ElseIf locIndex = get_dataframe_index("CH2 AoutOutput_2") Then
                If MVConfig.txtCH2AoutOutput_1.Text = tstControl.Text Then
                    tstControl.Text = LastCH2AoutO2
                    MVConfig.txtConfigStatus.Text = "Aout Scale error"
                    MVConfig.start_stat_TO(1500)
                    Return textStrLen
                End If
            End If
        End If

        If Meter_Options(16) = True Then
            ' Same endpoint check for the third Aout set.
            If locIndex = get_dataframe_index("CH3 AoutOutput_1") Then
                If MVConfig.txtCH3AoutOutput_2.Text = tstControl.Text Then
                    tstControl.Text = LastCH3AoutO1
                    MVConfig.txtConfigStatus.Text = "Aout Scale error"
                    MVConfig.start_stat_TO(1500)
                    Return textStrLen
                End If
            ElseIf locIndex = get_dataframe_index("CH3 AoutOutput_2") Then
                If MVConfig.txtCH3AoutOutput_1.Text = tstControl.Text Then
                    tstControl.Text = LastCH3AoutO2
                    MVConfig.txtConfigStatus.Text = "Aout Scale error"
                    MVConfig.start_stat_TO(1500)
                    Return textStrLen
                End If
            End If
        End If

        ' Integer formats are stored scaled by 10^dp_value, so "12.34" with dp_value 2 stores
        ' 1234. CInt rounds halves to the nearest even number, and the display string is read back
        ' from the first two bytes as Int16.
        Select Case ActiveTemplate(locIndex).DataFormat
            Case DATA_TYPES.DT_FLOAT
                ActiveData(locIndex).ByteValue = BitConverter.GetBytes(str_to_single(tstControl.Text))
                ActiveData(locIndex).StrValue = tstControl.Text
            Case DATA_TYPES.DT_INT, DATA_TYPES.DT_UINT
                ActiveData(locIndex).ByteValue = BitConverter.GetBytes(CInt(str_to_single(tstControl.Text) * (10 ^ dp_value)))
                ActiveData(locIndex).StrValue = CStr(BitConverter.ToInt16(ActiveData(locIndex).ByteValue, 0))
            Case DATA_TYPES.DT_BYTE
                ' DT_BYTE stores the value unscaled, rounded by CInt, in a four-byte Integer
                ' array.
                ActiveData(locIndex).ByteValue = BitConverter.GetBytes(CInt(str_to_single(tstControl.Text)))
                ActiveData(locIndex).StrValue = CStr(BitConverter.ToInt16(ActiveData(locIndex).ByteValue, 0))
        End Select

        fix_DP = textStrLen

    End Function
    ''' <summary>
    ''' Rescales an existing value when its decimal-point setting changes from lastDPValue to the
    ''' current get_DP_value, with no limit checks. The difference in places picks the lookup_DP
    ''' factor. Going from 1 to 3 places (dif_dp 2) divides by lookup_DP(2), and going from 3 to 1
    ''' multiplies by it. The text is formatted and cut like in fix_DP, ActiveData is updated only
    ''' for DT_FLOAT fields, and the new text length is returned.
    ''' </summary>
    Public Function adjust_DP(ByRef tstControl As Control, ByVal locStr As String, ByVal lastDPValue As Byte) As Integer
        Dim minValue, charPointer, textLen, locIndex, dif_dp As Integer
        Dim minDp, curDp, minValue_temp As Single
        Dim text_str, line_str As String
        Dim textStrLen As Integer
        Dim AddCharToText, negDataAllowed As Boolean
        Dim dp_value, new_dp_value As Byte

        AddCharToText = False : negDataAllowed = False

        textStrLen = Len(tstControl.Text)

        locIndex = get_dataframe_index(locStr)

        text_str = tstControl.Text

        ' Blank or sign-only text is rescaled as zero, so the box is left showing a formatted 0.
        If text_str = "" Or text_str = "." Or text_str = "-" Then
            text_str = "0"
        End If

        curDp = str_to_single(text_str)

        dp_value = get_DP_value(locIndex)

        ' Temperature fields with DPPLaces 9 skip the rescale and are only reformatted at the
        ' current decimal places.
        If MeterType_TEMP() = False Or Not (ActiveTemplate(locIndex).DPPLaces = 9) Then

            dif_dp = CInt(dp_value) - lastDPValue
            If dif_dp <> 0 Then
                If dif_dp < 0 Then
                    curDp = curDp * lookup_DP(0 - dif_dp)
                Else
                    curDp = curDp / lookup_DP(dif_dp)
                End If
            End If
        End If

        ' The width rules match fix_DP, except that nothing is added when the period is the
        ' seventh character.
        text_str = get_format_string(dp_value, curDp)
        If MeterType_TEMP() = True Then
            If InStr(text_str, ".") <> 0 Then
                tstControl.Text = Mid(text_str, 1, 6)
            Else
                tstControl.Text = Mid(text_str, 1, 4)
            End If
        Else
            If InStr(text_str, ".") <> 0 Then
                tstControl.Text = Mid(text_str, 1, 7)
            Else
                tstControl.Text = Mid(text_str, 1, 6)
            End If
        End If

        textStrLen = Len(tstControl.Text)

        ' Fields in other formats keep their stored bytes; only the control text changes.
        Select Case ActiveTemplate(locIndex).DataFormat
            Case DATA_TYPES.DT_FLOAT
                ActiveData(locIndex).ByteValue = BitConverter.GetBytes(str_to_single(tstControl.Text))
                ActiveData(locIndex).StrValue = tstControl.Text
        End Select

        adjust_DP = textStrLen

    End Function
    ''' <summary>
    ''' Builds display text for a parameter from its stored bytes, the reverse of fix_DP's store.
    ''' Floats are used as stored. INT, UINT/BYTE, LONG and ULONG values are divided by 10^dp_adj,
    ''' so Int16 1234 with 2 places gives 12.34, and DT_BOOL is shown unscaled. The width rules
    ''' match fix_DP, except that a period in the seventh position keeps eight characters instead of
    ''' adding a 0.
    ''' </summary>
    Function fix_DP_from_data(ByVal locIndex As Integer) As String
        Dim curDp As Single
        Dim text_str As String
        Dim dp_adj As Byte

        Select Case True
            Case locIndex = get_dataframe_index("AoutBreak")
                ' Every listed data format overwrites curDp, so the 0.01 start for AoutBreak shows
                ' only when its format falls to Case Else. Any other parameter shows 0 in that
                ' case.
                curDp = 0.01
        End Select

        dp_adj = get_DP_value(locIndex)

        Select Case ActiveTemplate(locIndex).DataFormat
            Case DATA_TYPES.DT_FLOAT
                curDp = BitConverter.ToSingle(ActiveData(locIndex).ByteValue, 0)
            Case DATA_TYPES.DT_INT
                curDp = CSng(BitConverter.ToInt16(ActiveData(locIndex).ByteValue, 0) / (10 ^ dp_adj))
            ' DT_BYTE is decoded as UInt16 from offset 0, so the stored array must hold at least
            ' two bytes.
            Case DATA_TYPES.DT_BYTE, DATA_TYPES.DT_UINT
                curDp = CSng(BitConverter.ToUInt16(ActiveData(locIndex).ByteValue, 0) / (10 ^ dp_adj))
            Case DATA_TYPES.DT_BOOL
                curDp = BitConverter.ToUInt16(ActiveData(locIndex).ByteValue, 0)
            Case DATA_TYPES.DT_LONG
                curDp = CSng(BitConverter.ToInt32(ActiveData(locIndex).ByteValue, 0) / (10 ^ dp_adj))
            Case DATA_TYPES.DT_ULONG
                curDp = CSng(BitConverter.ToUInt32(ActiveData(locIndex).ByteValue, 0) / (10 ^ dp_adj))
            Case Else
                text_str = ""
        End Select

        ' get_format_string runs in every case, including Case Else, so the result is never left
        ' as the empty string set there.
        text_str = get_format_string(dp_adj, curDp)

        If MeterType_TEMP() = True Then
            If InStr(text_str, ".") <> 0 Then
                fix_DP_from_data = Mid(text_str, 1, 6)
            Else
                fix_DP_from_data = Mid(text_str, 1, 4)
            End If
        Else
            If InStr(text_str, ".") <> 0 Then
                If InStr(text_str, ".") = 7 Then
                    fix_DP_from_data = Mid(text_str, 1, 8)
                Else
                    fix_DP_from_data = Mid(text_str, 1, 7)
                End If
            Else
                fix_DP_from_data = Mid(text_str, 1, 6)
            End If
        End If

    End Function
    ''' <summary>
    ''' Keeps a relay's action combo box in step with its mode. Modes 1, 2, 5 and 6 have no "Auto w/
    ''' Man Reset" item at position 1, and all other modes have it. Adding or removing that item
    ''' shifts the selected index by one so the same action stays selected, and RelayResetOn records
    ''' whether the item is present.
    ''' </summary>
    Sub fix_action_list(ByVal frameIndex As Integer, ByVal arrayIndex As Integer)
        Dim locIndex As Integer
        Dim locStatIndex As Integer
        Dim locStringA As String
        Dim locStringB As Byte
        Dim locData As Byte

        locIndex = frameIndex
        locStatIndex = arrayIndex
        locData = MVUtilities.cboRelAction(locStatIndex).SelectedIndex
        ' Item 1's text decides whether the reset item is currently in the list, so the routine
        ' can be called repeatedly without adding or removing it twice.
        locStringA = MVUtilities.cboRelAction(locStatIndex).Items.Item(1)

        ' And 7 keeps bits 0 to 2, so a byte value of 13 gives mode 5.
        locStringB = ActiveData(locIndex).ByteValue(0) And 7

        'Reconcile the Timer Index with the function
        'Remember that there are two optional function combinations that we have to watch for,
        'Otherwise our indexes will be off for the Modes != 0,(0xff00 and 0xff03)
        '0xff00 0xff02 0xff03 0xff05 0xff06
        If locStringB = 1 Or locStringB = 2 Or locStringB = 5 Or locStringB = 6 Then

            If InStr(locStringA, "Reset") <> 0 Then
                ' Removing item 1 moves later selections down one. Index 3 becomes 2, the result
                ' is capped at 5, and index 0 stays 0.
                If locData <> 0 Then
                    locData = locData - 1
                End If

                If locData > 5 Then
                    locData = 5
                End If
                MVUtilities.cboRelAction(locStatIndex).Items.RemoveAt(1)
                ' RelayResetOn must change together with the list so that other code sees the same
                ' state.
                MVUtilities.RelayResetOn(locStatIndex) = False
            End If

        Else

            If InStr(locStringA, "Reset") = 0 Then
                ' Inserting at position 1 moves later selections up one. Index 2 becomes 3, the
                ' result is capped at 6, and index 0 is unaffected.
                MVUtilities.cboRelAction(locStatIndex).Items.Insert(1, "Auto w/ Man Reset")
                MVUtilities.RelayResetOn(locStatIndex) = True
                If locData <> 0 Then
                    locData = locData + 1
                End If
                If locData > 6 Then
                    locData = 6
                End If
            End If

        End If

        ' The adjusted index is applied only after the list has been changed, so it points at the
        ' same action as before.
        set_cbo_index(MVUtilities.cboRelAction(locStatIndex), locData)

    End Sub

    ''' <summary>
    ''' Rebuilds a relay's assignment list after the totalizer mode changes and selects the previous
    ''' source again. The match uses the old item's text ("Ch A", "Ch B", "Ch C", "Modbus" or
    ''' "Total") to find a position in the new list. The new position's assignment code goes into
    ''' the low three bits of the relay's data byte. The set and reset points after the relay entry
    ''' are then rescaled from the old source's decimal places.
    ''' </summary>
    Sub fix_assign_list_on_total_change(ByVal dataIndex As Integer, ByVal controlIndex As Integer)

        Dim tempVal, locDP, oldSelectValue As Byte
        Dim tempIndex As Integer
        Dim locString, locStr As String

        locString = MVUtilities.cboRelAssign(controlIndex).Text
        oldSelectValue = MVUtilities.cboRelAssign(controlIndex).SelectedIndex
        ' The old decimal source must be read before set_relay_source_list replaces this relay's
        ' RelayDPList.
        locDP = get_common_DP(MVUtilities.RelayDPList(controlIndex)(oldSelectValue))

        locStr = "TotalMode"
        tempIndex = get_dataframe_index(locStr)
        ' The low two bits of TotalMode decide which channel totals are listed, and the branches
        ' below follow the lists built by set_relay_source_list.
        tempVal = ActiveData(tempIndex).ByteValue(0) And &H3
        set_relay_source_list(controlIndex)

        If MeterType_DUAL() = True Then '********
            If MeterType_TOTAL() = True Then
                If tempVal = 3 Then

                    ' Each source maps to the first item of its group in the new list. In mode 3,
                    ' an old "Ch B Grand Total" moves to 3, "Ch B Rate", so a total selection
                    ' falls back to that channel's rate.
                    If InStr(locString, "Ch A") <> 0 Then
                        oldSelectValue = 0
                    ElseIf InStr(locString, "Ch B") <> 0 Then
                        oldSelectValue = 3
                    ElseIf InStr(locString, "Ch C") <> 0 Then
                        oldSelectValue = 6
                    ElseIf InStr(locString, "Modbus") <> 0 Then
                        oldSelectValue = 7
                    End If

                ElseIf tempVal = 2 Then

                    ' Mode 2 lists only channel B totals, so every Ch B match lands on 1, "Ch B
                    ' Rate", and Ch C and Modbus move down to 4 and 5.
                    If InStr(locString, "Ch A") <> 0 Then
                        oldSelectValue = 0
                    ElseIf InStr(locString, "Ch B") <> 0 Then
                        oldSelectValue = 1
                    ElseIf InStr(locString, "Ch C") <> 0 Then
                        oldSelectValue = 4
                    ElseIf InStr(locString, "Modbus") <> 0 Then
                        oldSelectValue = 5
                    End If

                ElseIf tempVal = 1 Then

                    ' Mode 1 lists only channel A totals; an old Ch A selection goes to 0 and Ch B
                    ' lands on its rate at 3.
                    If InStr(locString, "Ch A") <> 0 Then
                        oldSelectValue = 0
                    ElseIf InStr(locString, "Ch B") <> 0 Then
                        oldSelectValue = 3
                    ElseIf InStr(locString, "Ch C") <> 0 Then
                        oldSelectValue = 4
                    ElseIf InStr(locString, "Modbus") <> 0 Then
                        oldSelectValue = 5
                    End If

                Else

                    If InStr(locString, "Ch A") <> 0 Then
                        oldSelectValue = 0
                    ElseIf InStr(locString, "Ch B") <> 0 Then
                        oldSelectValue = 1
                    ElseIf InStr(locString, "Ch C") <> 0 Then
                        oldSelectValue = 2
                    ElseIf InStr(locString, "Modbus") <> 0 Then
                        oldSelectValue = 3
                    End If

                End If
            Else
                ' Without a totalizer the dual list is Ch A Rate, Ch B Rate, Ch C, Modbus,
                ' matching positions 0 to 3.
                If InStr(locString, "Ch A") <> 0 Then
                    oldSelectValue = 0
                ElseIf InStr(locString, "Ch B") <> 0 Then
                    oldSelectValue = 1
                ElseIf InStr(locString, "Ch C") <> 0 Then
                    oldSelectValue = 2
                ElseIf InStr(locString, "Modbus") <> 0 Then
                    oldSelectValue = 3
                End If
            End If
        Else
            ' A single-channel meter with totalizer bit 0 set moves only a Modbus selection, to 3,
            ' and any other selection keeps its old index. Otherwise the list is Rate and Modbus.
            If MeterType_TOTAL() = True And (tempVal And 1) = 1 Then
                If InStr(locString, "Modbus") <> 0 Then
                    oldSelectValue = 3
                End If
            Else
                If InStr(locString, "Total") <> 0 Then
                    oldSelectValue = 0
                ElseIf InStr(locString, "Modbus") <> 0 Then
                    oldSelectValue = 1
                End If
            End If
        End If

        set_cbo_index(MVUtilities.cboRelAssign(controlIndex), oldSelectValue)
        ' 248 clears bits 0 to 2 before the mapped assignment code is ORed in, so bits 3 to 7 of
        ' the byte are kept.
        ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) And 248
        ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) _
                    Or map_cbo_index_to_relay_assign(MVUtilities.cboRelAssign(controlIndex).SelectedIndex)

        'fix DP's as necessary

        adjust_DP(MVUtilities.txtSetPoint(controlIndex), ActiveTemplate(dataIndex + 1).Name, locDP)
        ' The set point follows the relay entry at dataIndex + 1 and the reset point at dataIndex
        ' + 2, and both are rescaled from locDP.
        adjust_DP(MVUtilities.txtResetPoint(controlIndex), ActiveTemplate(dataIndex + 2).Name, locDP)

    End Sub
    ''' <summary>
    ''' Fills a relay's assignment combo box for the current meter type and TotalMode. It also
    ''' stores a parallel RelayDPList array, where element i is the decimal source code for combo
    ''' item i. The two must keep the same length and order, because fix_DP_changed and
    ''' fix_assign_list_on_total_change index RelayDPList with the combo's SelectedIndex.
    ''' </summary>
    Sub set_relay_source_list(ByVal controlIndex As Integer)

        Dim locStr As String
        Dim locIndex As Integer
        Dim tempVal As Byte

        locStr = "TotalMode"
        locIndex = get_dataframe_index(locStr)
        tempVal = ActiveData(locIndex).ByteValue(0) And &H3

        ' The list is cleared first, so any earlier selection is lost; callers that need it must
        ' read it before calling.
        MVUtilities.cboRelAssign(controlIndex).Items.Clear()

        If MeterType_DUAL() = True Then '********
            If MeterType_TOTAL() = True Then
                If tempVal = 3 Then
                    ' Mode 3 lists both channels' totals. Mode 2 adds only channel B totals, and
                    ' mode 1 only channel A totals.
                    MVUtilities.cboRelAssign(controlIndex).Items.AddRange(New Object() {"Ch A Rate", "Ch A Total", "Ch A Grand Total", _
                            "Ch B Rate", "Ch B Total", "Ch B Grand Total", "Ch C", "Modbus"})
                    MVUtilities.RelayDPList(controlIndex) = New Byte() {6, 7, _
                        8, 15, 17, 18, 16, 6}
                ElseIf tempVal = 2 Then
                    MVUtilities.cboRelAssign(controlIndex).Items.AddRange(New Object() {"Ch A Rate", "Ch B Rate", _
                            "Ch B Total", "Ch B Grand Total", "Ch C", "Modbus"})
                    MVUtilities.RelayDPList(controlIndex) = New Byte() {6, 15, _
                        17, 18, 16, 6}
                ElseIf tempVal = 1 Then
                    MVUtilities.cboRelAssign(controlIndex).Items.AddRange(New Object() {"Ch A Rate", _
                            "Ch A Total", "Ch A Grand Total", "Ch B Rate", "Ch C", "Modbus"})
                    MVUtilities.RelayDPList(controlIndex) = New Byte() {6, 7, _
                        8, 15, 16, 6}
                Else
                    MVUtilities.cboRelAssign(controlIndex).Items.AddRange(New Object() {"Ch A Rate", _
                            "Ch B Rate", "Ch C", "Modbus"})
                    MVUtilities.RelayDPList(controlIndex) = New Byte() {6, 15, 16, 6}
                End If
            Else
                MVUtilities.cboRelAssign(controlIndex).Items.AddRange(New Object() {"Ch A Rate", _
                        "Ch B Rate", "Ch C", "Modbus"})
                MVUtilities.RelayDPList(controlIndex) = New Byte() {6, 15, 16, 6}
            End If
        Else
            ' Single-channel meters test bit 0 only, so modes 1 and 3 both give the Rate, Total,
            ' Grand Total, Modbus list.
            If MeterType_TOTAL() = True And (tempVal And 1) = 1 Then
                MVUtilities.cboRelAssign(controlIndex).Items.AddRange(New Object() {"Rate", "Total", "Grand Total", "Modbus"})
                MVUtilities.RelayDPList(controlIndex) = New Byte() {6, 7, 8, 6}
            Else
                MVUtilities.cboRelAssign(controlIndex).Items.AddRange(New Object() {"Rate", "Modbus"})
                MVUtilities.RelayDPList(controlIndex) = New Byte() {6, 6}
            End If
        End If

    End Sub
    ''' <summary>
    ''' Converts a stored relay assignment code (0 to 7) into the position of the matching item in
    ''' the list set_relay_source_list builds for the same mode. A code whose source is not in the
    ''' current list falls back to a nearby item. For example, in dual mode 2, codes 1 and 2 map to
    ''' 0, "Ch A Rate". The firstValue array is reassigned on every call.
    ''' </summary>
    Function map_relay_assign_to_cbo_index(ByVal locAssign As Byte) As Byte
        Dim locCheck As Integer
        Dim tempVal As Byte
        Dim locStr As String

        locStr = "TotalMode"
        locCheck = get_dataframe_index(locStr)
        tempVal = ActiveData(locCheck).ByteValue(0) And &H3

        If MeterType_DUAL() = True Then '********
            If MeterType_TOTAL() = True Then
                If tempVal = 3 Then
                    firstValue = New Byte() {0, 1, 2, 7, 3, 4, 5, 6}
                ElseIf tempVal = 2 Then
                    firstValue = New Byte() {0, 0, 0, 5, 1, 2, 3, 4}
                ElseIf tempVal = 1 Then
                    firstValue = New Byte() {0, 1, 2, 5, 3, 3, 3, 4}
                Else
                    firstValue = New Byte() {0, 0, 0, 3, 1, 1, 1, 2}
                End If
            Else
                firstValue = New Byte() {0, 0, 0, 3, 1, 1, 1, 2}
            End If
        Else
            If MeterType_TOTAL() = True And (tempVal And 1) = 1 Then
                firstValue = New Byte() {0, 1, 2, 3, 0, 0, 0, 0}
            Else
                firstValue = New Byte() {0, 0, 0, 1, 0, 0, 0, 0}
            End If
        End If

        ' A locAssign above 7 is outside every table and raises an index exception.
        map_relay_assign_to_cbo_index = firstValue(locAssign)

    End Function

    ''' <summary>
    ''' Does the reverse of the previous mapping, from combo position to assignment code, and the
    ''' two tables must agree. In dual mode 3, position 3 (Ch B Rate) gives code 4 and position 7
    ''' (Modbus) gives code 3, and map_relay_assign_to_cbo_index maps 4 back to 3 and 3 back to 7.
    ''' Each table has one entry per combo item for that mode, so locIndex must be a valid
    ''' selection.
    ''' </summary>
    Function map_cbo_index_to_relay_assign(ByVal locIndex As Byte) As Byte
        Dim locCheck As Integer
        Dim tempVal As Byte
        Dim i As Integer
        Dim locStr As String

        locStr = "TotalMode"
        locCheck = get_dataframe_index(locStr)
        tempVal = ActiveData(locCheck).ByteValue(0) And &H3

        If MeterType_DUAL() = True Then '********
            If MeterType_TOTAL() = True Then
                If tempVal = 3 Then
                    firstValue = New Byte() {0, 1, 2, 4, 5, 6, 7, 3}
                ElseIf tempVal = 2 Then
                    firstValue = New Byte() {0, 4, 5, 6, 7, 3}
                ElseIf tempVal = 1 Then
                    firstValue = New Byte() {0, 1, 2, 4, 7, 3}
                Else
                    firstValue = New Byte() {0, 4, 7, 3}
                End If
            Else
                firstValue = New Byte() {0, 4, 7, 3}
            End If
        Else
            If MeterType_TOTAL() = True And (tempVal And 1) = 1 Then
                firstValue = New Byte() {0, 1, 2, 3}
            Else
                firstValue = New Byte() {0, 3}
            End If
        End If

        map_cbo_index_to_relay_assign = firstValue(locIndex)

    End Function
    ''' <summary>
    ''' Carries a decimal-point change for one source code (dpSource) from lastDPValue to every
    ''' field that shows values from that source. These are relay set and reset points, batch
    ''' preclose values, the three Aout display pairs, cutoffs, count-down starts and the channel
    ''' scale grids. NoControlFix is True for the whole pass and is set back to False at the end.
    ''' </summary>
    Sub fix_DP_changed(ByVal dpSource As Byte, ByVal lastDPValue As Byte)
        Dim locIndex, relayLocal, dataLocal As Integer
        Dim dpValue As Byte
        Dim locStr As String

        NoControlFix = True
        locStr = "Array R1 SetP"
        locIndex = get_dataframe_index(locStr)
        ' Each relay takes six template entries starting at "Array R1 SetP", with its reset point
        ' right after the set point. A relay is rescaled only when its selected assignment's
        ' decimal code equals dpSource.
        For relayLocal = 0 To RelayCount - 1
            dpValue = RelayDPList(relayLocal)(cboRelAssign(relayLocal).SelectedIndex)
            If dpValue = dpSource Then
                adjust_DP(txtSetPoint(relayLocal), ActiveTemplate(locIndex).Name, lastDPValue)
                adjust_DP(txtResetPoint(relayLocal), ActiveTemplate(locIndex + 1).Name, lastDPValue)
            End If
            locIndex = locIndex + 6
        Next relayLocal

        If MeterType_BATCH() = True Then
            locStr = "Preclose R2"
            locIndex = get_dataframe_index(locStr)
            ' Batch preclose entries start at "Preclose R2", one per relay, so the loop starts at
            ' relay index 1.
            For relayLocal = 1 To RelayCount - 1
                dpValue = RelayDPList(relayLocal)(cboRelAssign(relayLocal).SelectedIndex)
                ' Only decimal codes 7, 8, 17 and 18 update preclose values, and only when they
                ' match dpSource.
                If dpValue = dpSource And (dpValue = 7 Or dpValue = 8 _
                        Or dpValue = 17 Or dpValue = 18) Then
                    adjust_DP(txtRelPrec(relayLocal), ActiveTemplate(locIndex).Name, lastDPValue)
                End If
                locIndex = locIndex + 1
            Next relayLocal
        End If

        If Meter_Options(8) = True Then
            dpValue = AoutDPList(MVConfig.cboCH2AoutSource.SelectedIndex)
            ' Aout source codes 19 to 26 point at relays. Code 19 + n takes the decimal code of
            ' relay n's current assignment, so 21 uses relay index 2's selection.
            If dpValue >= 19 And dpValue <= 26 Then
                dpValue = RelayDPList(dpValue - 19) _
                    (cboRelAssign(dpValue - 19).SelectedIndex)
            End If
            If dpValue = dpSource Then
                ' The Aout displays rescale from their own LastCH2AoutSrc rather than lastDPValue.
                ' The new value from get_AOut_DP is then saved, so the next change starts from it.
                adjust_DP(MVConfig.txtCH2AoutDisp_1, "CH2 AoutDisplay_1", LastCH2AoutSrc)
                adjust_DP(MVConfig.txtCH2AoutDisp_2, "CH2 AoutDisplay_2", LastCH2AoutSrc)
                LastCH2AoutSrc = get_AOut_DP(get_dataframe_index("CH2 AoutDisplay_1"))
            End If
        End If

        If Meter_Options(16) = True Then
            dpValue = AoutDPList(MVConfig.cboCH3AoutSource.SelectedIndex)
            If dpValue >= 19 And dpValue <= 26 Then
                dpValue = RelayDPList(dpValue - 19) _
                    (cboRelAssign(dpValue - 19).SelectedIndex)
            End If
            If dpValue = dpSource Then
                adjust_DP(MVConfig.txtCH3AoutDisp_1, "CH3 AoutDisplay_1", LastCH3AoutSrc)
                adjust_DP(MVConfig.txtCH3AoutDisp_2, "CH3 AoutDisplay_2", LastCH3AoutSrc)
                LastCH3AoutSrc = get_AOut_DP(get_dataframe_index("CH3 AoutDisplay_1"))
            End If
        End If

        dataLocal = MVConfig.cboAoutSource.SelectedIndex
        ' The first Aout set follows the same pattern but is skipped on temperature meters.
        If Meter_Options(1) = True And MeterType_TEMP() = False Then
            dpValue = AoutDPList(MVConfig.cboAoutSource.SelectedIndex)
            If dpValue >= 19 And dpValue <= 26 Then
                dpValue = RelayDPList(dpValue - 19) _
                    (cboRelAssign(dpValue - 19).SelectedIndex)
            End If
            If dpValue = dpSource Then
                adjust_DP(MVConfig.txtAoutDisp_1, "AoutDisplay_1", LastCH1AoutSrc)
                adjust_DP(MVConfig.txtAoutDisp_2, "AoutDisplay_2", LastCH1AoutSrc)
                LastCH1AoutSrc = get_AOut_DP(get_dataframe_index("AoutDisplay_1"))
            End If
        End If

        If dpSource = 6 And MeterType_TEMP() = False Then
            ' The cutoff follows dpSource 6 and the CHB cutoff follows 15 on dual meters; both
            ' rescale from lastDPValue.
            dataLocal = adjust_DP(MVConfig.txtCutoff, "CutoffValue", lastDPValue)
        End If

        If MeterType_DUAL() AndAlso dpSource = 15 Then
            dataLocal = adjust_DP(MVConfig.txtCHBCutoff, "CHB CutoffValue", lastDPValue)
        End If


        ' The total count-down start follows 7 and is skipped on batch meters. The grand total
        ' start follows 8 on every meter type, and the CHB versions follow 17 and 18 on non-batch
        ' dual meters.
        If dpSource = 7 And MeterType_BATCH() = False Then
            dataLocal = adjust_DP(MVConfig.txtTCountDownStart, "TCountDownStart", lastDPValue)
        End If
        If dpSource = 8 Then
            dataLocal = adjust_DP(MVConfig.txtGTCountDownStart, "GTCountDownStart", lastDPValue)
        End If

        If dpSource = 17 And MeterType_BATCH() = False And MeterType_DUAL() Then
            dataLocal = adjust_DP(MVConfig.txtCHBTCountDownStart, "CHB TCountDownStart", lastDPValue)
        End If
        If dpSource = 18 And MeterType_BATCH() = False And MeterType_DUAL() Then
            dataLocal = adjust_DP(MVConfig.txtCHBGTCountDownStart, "CHB GTCountDownStart", lastDPValue)
        End If

        'labeled temporary 2/7/08
        If MeterType_TEMP() = False Then
            If dpSource = 6 Then
                ' When the function combo index is 3, the scales are rebuilt by RHT_calc and
                ' init_scales instead of being rescaled. Otherwise fix_scale_DP rescales the grids
                ' for that channel, and dpSource 10 always rescales the channel 2 grids.
                If MVConfig.cboFunction.SelectedIndex = 3 Then
                    RHT_calc(MVConfig.chkInchCm.Checked)
                    init_scales()
                Else
                    fix_scale_DP(lastDPValue, 1)
                End If
            ElseIf dpSource = 15 Then
                If MVConfig.cboCHBFunction.SelectedIndex = 3 Then
                    RHT_CHB_calc(MVConfig.chkCHBInchCm.Checked)
                    init_scales()
                Else
                    fix_scale_DP(lastDPValue, 2)
                End If
            ElseIf dpSource = 10 Then
                fix_scale_DP(lastDPValue, 2)
            End If
        End If

        NoControlFix = False

    End Sub
    ''' <summary>
    ''' Shows or hides a relay's break selector. The relay is found from the eighth character of the
    ''' template name read as a digit, so a name laid out like "Array R3…" gives disIndex 2. The
    ''' selector is shown for a single-channel meter with a Rate assignment and InputMode byte 1
    ''' equal to 17, for any temperature meter, or for a dual meter whose channel A or B rate
    ''' assignment has its input mode at 17. Otherwise it is reset to 0 and hidden.
    ''' </summary>
    Sub fix_relay_break(ByVal locIndex As Integer)

        Dim disIndex As Integer

        disIndex = CByte(Mid(ActiveTemplate(locIndex).Name, 8, 1)) - 1

        If (Not MeterType_DUAL()) And (InStr(cboRelAssign(disIndex).Text, "Rate") <> 0) And _
                    (ActiveData(get_dataframe_index("InputMode")).ByteValue(1)) = 17 Then

            ' The selector shows bits 0 and 1 of byte 1 of the relay entry. Each relay has a block
            ' of 13 labels, and label 11 of the block is toggled with the selector, so relay index
            ' 2 uses label 37.
            set_cbo_index(cboInBreak(disIndex), CInt(ActiveData(locIndex).ByteValue(1)) And &H3)
            cboInBreak(disIndex).Visible = True
            cboInBreak(disIndex).Enabled = True
            lblRelays(disIndex * 13 + 11).Visible = True

        ElseIf MeterType_TEMP() = True Then

            set_cbo_index(cboInBreak(disIndex), CInt(ActiveData(locIndex).ByteValue(1)) And &H3)
            cboInBreak(disIndex).Visible = True
            cboInBreak(disIndex).Enabled = True
            lblRelays(disIndex * 13 + 11).Visible = True

        ElseIf (MeterType_DUAL()) And ((InStr(cboRelAssign(disIndex).Text, "A Rate") <> 0) And _
                    (ActiveData(get_dataframe_index("InputMode")).ByteValue(1) = 17) Or _
                    ((InStr(cboRelAssign(disIndex).Text, "B Rate") <> 0) And _
                    (ActiveData(get_dataframe_index("CHB InputMode")).ByteValue(1)) = 17)) Then
            ' And binds tighter than Or, so the condition reads as dual And ((A Rate And InputMode
            ' 17) Or (B Rate And CHB InputMode 17)).
            set_cbo_index(cboInBreak(disIndex), CInt(ActiveData(locIndex).ByteValue(1)) And &H3)
            cboInBreak(disIndex).Visible = True
            cboInBreak(disIndex).Enabled = True
            lblRelays(disIndex * 13 + 11).Visible = True
        Else
            ' Selecting 0 before hiding means a hidden selector always shows its first item.
            set_cbo_index(cboInBreak(disIndex), 0)
            cboInBreak(disIndex).Visible = False
            cboInBreak(disIndex).Enabled = False
            lblRelays(disIndex * 13 + 11).Visible = False
        End If

    End Sub
End Module
