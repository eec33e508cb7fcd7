''' <summary>
''' Builds the choice lists for the function-key, digital-input and digital-output combo boxes for
''' the current meter type, TotalMode and relay count. Alongside each list it builds a translation
''' table (FKeyMBXlate, DigIMBXlate, DigOMBXlate) whose position N holds the data byte behind combo
''' item N. The frame routines take one data frame by its index into ActiveTemplate and ActiveData,
''' turn its stored byte back into a combo index by searching those tables, and push relay, setpoint
''' and manual-control state into shared form controls. init_Func_DIO_arrays must run before
''' set_userFkey_frames, set_userDigIn_frames and set_userDigOut_frames, because it clears and
''' refills the combos and the tables those lookups index into. Most frame routines take a one-based
''' channel number from the eighth character of the template name and subtract one to address
''' control arrays.
''' </summary>
Module MVLabelChoices

    Public Sub init_Func_DIO_arrays()
        ' ScreenLabelsCount sizes the channel A function list (cboFunction) and ScreenLabelsCount2
        ' sizes the channel B list (cboCHBFunction). A value of 4 gives Linear through RHT, 3
        ' drops RHT, and any other value gives Linear only.
        Dim ScreenLabelsCount As Byte
        Dim ScreenLabelsCount2 As Byte
        Dim CurrParIndex As Integer
        ' idx is the write position in a translation table and carries over from one copy loop to
        ' the next. As_index is the read position in the source array and restarts at 0 for each
        ' group.
        Dim idx, i, As_index As Integer
        ' locRelayCount is only ever 0 or 4. It serves both as the number of extra slots in each
        ' ReDim and, being nonzero, as the flag that adds the relay or alarm group.
        Dim locRelayCount As Byte
        Dim pTotalMode As Integer
        Dim TotalMode As Integer
        Dim resultstr As String

        resultstr = "TotalMode"
        ' TotalMode is byte 0 of the TotalMode frame. The single-channel branches test only zero
        ' versus nonzero, while the dual-total branches test only its low two bits.
        pTotalMode = get_dataframe_index(resultstr)
        TotalMode = ActiveData(pTotalMode).ByteValue(0)

        ' These groups are the same for every meter type. Each Str array is paired by position
        ' with its Value array, so both must keep equal length and order, or combo indexes would
        ' land on the wrong codes.
        alarmStr = {"Alarm 5", "Alarm 6", "Alarm 7", "Alarm 8"}
        alarmValue = {15, 16, 17, 18}
        relayStr = {"Set 5 ", "Set 6 ", "Set 7 ", "Set 8 "}
        relayValue = {20, 21, 22, 23}
        menuStr = {"Menu", "Right/F1", "Up/F2", "Enter/F3"}
        menuValue = {1, 2, 3, 4}
        forceOnStr = {"Force On 1", "Force On 2", "Force On 3", "Force On 4"}
        forceOnValue = {40, 41, 42, 43}
        ' This is the default third group. Branches that never assign thirdStr and thirdValue keep
        ' these two entries: PV, plain process, temp, non-pulse dual-total mode 0 and dual without
        ' total. Every third group ends with Disable mapped to 0.
        thirdStr = {"Control Menu", "Disable"}
        thirdValue = {67, 0}

        locRelayCount = 0
        ' Only meters with more than four relays get the Set 5 to Set 8 and Alarm 5 to Alarm 8
        ' groups, always four entries each.
        If RelayCount > 4 Then
            locRelayCount = 4
        End If
        ScreenLabelsCount = 4
        ScreenLabelsCount2 = 4

        'Strain Meter 
        If MeterType_STRAIN() Then
            ' The ElseIf chain takes the first matching meter type, so strain and PV are settled
            ' before the process and pulse tests. A strain meter offers a single function, Linear,
            ' unless the pulse override below changes it.
            ScreenLabelsCount = 1

            firstStr = {"Acknowledge", "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                        "Capture Tare", "Reset Tare", "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
            secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                        "Big Max", "Big Min", "Big Max/Min", "Lit mV", _
                        "Lit Max", "Lit Min", "Lit Max/Min"}
            thirdStr = {"Reset Auto Zero", "Control Menu", "Disable"}

            ' Value lists are position-matched to the strings above them. For example, firstStr(7)
            ' "Relay" pairs with firstValue(7) = 15, and "Set 1 " to "Set 4 " pair with 16 to 19.
            firstValue = {5, 66, 10, 11, 12, 13, 6, 15, 16, 17, 18, 19}
            secondValue = {27, 28, 29, 26, 33, 34, 35, 47, 37, 38, 39}
            thirdValue = {65, 67, 0}

        ElseIf MeterType_PV() Then
            ScreenLabelsCount = 4

            firstStr = {"Acknowledge", "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                        "Capture Tare", "Reset Tare", "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
            secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                        "Big Max", "Big Min", "Big Max/Min", _
                        "Lit Max", "Lit Min", "Lit Max/Min"}
            firstValue = {5, 66, 10, 11, 12, 13, 6, 15, 16, 17, 18, 19}
            secondValue = {27, 28, 29, 26, 33, 34, 35, 37, 38, 39}

            'Process Meter
        ElseIf (MeterType_PROC() Or MeterType_PULSE()) And Not MeterType_DUAL() Then

            ' A batch meter with a totalizer adds Start, Stop and Start/Stop to the second group
            ' and batch-count entries, and limits the function list to three choices.
            If MeterType_BATCH() And TotalMode <> 0 Then
                ScreenLabelsCount = 3

                firstStr = {"Acknowledge", "Reset Menu", "Reset Total", "Reset GTotal", "Reset BCount", _
                            "Reset Max", "Reset Min", "Reset Max/Min", "Relay", "Preset", "Set 2 ", "Set 3 ", "Set 4 "}
                secondStr = {"Start", "Stop", "Start/Stop", _
                             "Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                             "Big Max", "Big Min", "Big Max/Min", _
                             "Lit Max", "Lit Min", "Lit Max/Min"}
                thirdStr = {"Lit GTotal", "Lit BCount", "Control Menu", "Disable"}

                firstValue = {5, 66, 8, 9, 7, 10, 11, 12, 15, 16, 17, 18, 19}
                secondValue = {24, 25, 46, 27, 28, 29, 26, 33, 34, 35, 37, 38, 39}
                thirdValue = {44, 45, 67, 0}

            ElseIf MeterType_BATCH() And TotalMode = 0 Then

                If MeterType_PULSE() Then
                
                    ' Pulse batch meters without totals get no tare entries and only the Linear
                    ' function.
                    ScreenLabelsCount = 1
                    firstStr = {"Acknowledge", "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                                "Relay", "Preset", "Set 2 ", "Set 3 ", "Set 4 "}
                    firstValue = {5, 66, 10, 11, 12, 15, 16, 17, 18, 19}

                Else

                    ScreenLabelsCount = 4
                    firstStr = {"Acknowledge", "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                                "Capture Tare", "Reset Tare", "Relay", "Preset", "Set 2 ", "Set 3 ", "Set 4 "}
                    firstValue = {5, 66, 10, 11, 12, 13, 6, 15, 16, 17, 18, 19}

                End If

                secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                            "Big Max", "Big Min", "Big Max/Min", _
                            "Lit Max", "Lit Min", "Lit Max/Min"}
                thirdStr = {"Lit GTotal", "Lit BCount", "Control Menu", "Disable"}

                secondValue = {27, 28, 29, 26, 33, 34, 35, 37, 38, 39}
                thirdValue = {44, 45, 67, 0}

            ElseIf TotalMode <> 0 Then
               
                ' A non-batch meter with a totalizer gets Reset Total and Reset GTotal codes 8 and
                ' 9 and Lit GTotal code 44, but no batch-count entries.
                ScreenLabelsCount = 3

                firstStr = {"Acknowledge", "Reset Menu", "Reset Total", "Reset GTotal", _
                            "Reset Max", "Reset Min", "Reset Max/Min", "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                             "Big Max", "Big Min", "Big Max/Min", "Lit Max", "Lit Min", "Lit Max/Min"}
                thirdStr = {"Lit GTotal", "Control Menu", "Disable"}
                firstValue = {5, 66, 8, 9, 10, 11, 12, 15, 16, 17, 18, 19}
                secondValue = {27, 28, 29, 26, 33, 34, 35, 37, 38, 39}
                thirdValue = {44, 67, 0}

            Else

                If MeterType_PULSE() Then

                    ScreenLabelsCount = 1
                    firstStr = {"Acknowledge", "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                                "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                    firstValue = {5, 66, 10, 11, 12, 15, 16, 17, 18, 19}
                Else
                    ScreenLabelsCount = 4

                    firstStr = {"Acknowledge", "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                                "Capture Tare", "Reset Tare", "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                    firstValue = {5, 66, 10, 11, 12, 13, 6, 15, 16, 17, 18, 19}
                End If
                secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                            "Big Max", "Big Min", "Big Max/Min", _
                            "Lit Max", "Lit Min", "Lit Max/Min"}


                secondValue = {27, 28, 29, 26, 33, 34, 35, 37, 38, 39}

            End If

            'Temp Meter
        ElseIf MeterType_TEMP() Then

            'Temp meters don't call fix Func HDIO frames so don't need these arrays
            ScreenLabelsCount = 0
            ' Zero in both counts falls through to the Linear-only case when the function combos
            ' are rebuilt below.
            ScreenLabelsCount2 = 0
            firstStr = {"Acknowledge", "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                        "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
            secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                        "Big Max", "Big Min", "Big Max/Min", _
                        "Lit Max", "Lit Min", "Lit Max/Min"}
            firstValue = {5, 66, 10, 11, 12, 15, 16, 17, 18, 19}
            secondValue = {27, 28, 29, 26, 33, 34, 35, 37, 38, 39}

        ElseIf MeterType_DUAL() And MeterType_TOTAL() Then
       
            ' For dual total meters, bit 0 of TotalMode adds the channel A total entries and drops
            ' RHT for channel A, and bit 1 does the same for channel B. Worked example: TotalMode
            ' 6 And 3 = 2 takes the B branch, so channel A keeps four functions and channel B gets
            ' three.
            If (TotalMode And 3) = 0 Then


                ScreenLabelsCount = 4
                ScreenLabelsCount2 = 4
                ' MeterType_PULSE without parentheses is the same call as MeterType_PULSE().
                If MeterType_PULSE Then

                    firstStr = {"Acknowledge", "Reset Menu", "Reset Max A,B,C", "Reset Min A,B,C", "Reset Max/Min A,B,C", _
                                "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                    firstValue = {5, 66, 10, 11, 12, 15, 16, 17, 18, 19}
                    thirdStr = {"Quad Mode CH A", "Quad Mode CH B", "Control Menu", "Disable"}
                    thirdValue = {55, 56, 67, 0}

                Else

                    firstStr = {"Acknowledge", "Reset Menu", "Reset Max A,B,C", "Reset Min A,B,C", "Reset Max/Min A,B,C", _
                                "Set Ch A Tare", "Set Ch B Tare", "Tare Reset", "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}

                    firstValue = {5, 66, 10, 11, 12, 13, 14, 6, 15, 16, 17, 18, 19}
                End If

                secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                            "Ch A, B, & C", "Big Ch A Max", "Big Ch A Min", "Big Ch A Max/Min", _
                            "Lit Ch B Max", "Lit Ch B Min", "Lit Ch B Max/Min", _
                            "Lit Ch C Max", "Lit Ch C Min", "Lit Ch C Max/Min"}

                ' Fourteen codes matching the fourteen secondStr entries. "Ch A, B, & C" is code
                ' 36 and the Ch C entries use 30 to 32, so the codes are not in ascending order;
                ' only position matters.
                secondValue = {27, 28, 29, 26, 36, 33, 34, 35, 37, 38, 39, 30, 31, 32}
       
            ElseIf (TotalMode And 3) = 1 Then

                ScreenLabelsCount = 3
                ScreenLabelsCount2 = 4
                If MeterType_PULSE Then

                    firstStr = {"Acknowledge", "Reset Menu", "Reset Total A", "Reset GTotal A", "Reset Max A,B,C", "Reset Min A,B,C", _
                                "Reset Max/Min A,B,C", "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                    firstValue = {5, 66, 48, 49, 10, 11, 12, 15, 16, 17, 18, 19}
                    thirdStr = {"Quad Mode CH A", "Quad Mode CH B", "Control Menu", "Disable"}
                    thirdValue = {55, 56, 67, 0}

                Else
                    firstStr = {"Acknowledge", "Reset Menu", "Reset Total A", "Reset GTotal A", _
                                "Reset Max A,B,C", "Reset Min A,B,C", "Reset Max/Min A,B,C", "Set Ch B Tare", "Tare Reset", "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                    firstValue = {5, 66, 48, 49, 10, 11, 12, 14, 6, 15, 16, 17, 18, 19}
                End If

                secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                            "Ch A, B, & C", "Big Ch A Max", "Big Ch A Min", "Big Ch A Max/Min", _
                            "Lit Ch B Max", "Lit Ch B Min", "Lit Ch B Max/Min", _
                            "Lit Ch C Max", "Lit Ch C Min", "Lit Ch C Max/Min"}

                secondValue = {27, 28, 29, 26, 36, 33, 34, 35, 37, 38, 39, 30, 31, 32}

            ElseIf (TotalMode And 3) = 2 Then

                ScreenLabelsCount = 4
                ScreenLabelsCount2 = 3

                If MeterType_PULSE() Then

                    firstStr = {"Acknowledge", "Reset Menu", "Reset Total B", "Reset GTotal B", "Reset Max A,B,C", "Reset Min A,B,C", _
                                "Reset Max/Min A, B, & C", "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                    firstValue = {5, 66, 50, 51, 10, 11, 12, 15, 16, 17, 18, 19}
                    thirdStr = {"Quad Mode CH A", "Quad Mode CH B", "Control Menu", "Disable"}
                    thirdValue = {55, 56, 67, 0}

                Else
                    firstStr = {"Acknowledge", "Reset Menu", "Reset Total B", "Reset GTotal B", "Reset Max A,B,C", _
                                "Reset Min A,B,C", "Reset Max/Min A,B,C", "Set Ch A Tare", "Tare Reset", "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                    firstValue = {5, 66, 50, 51, 10, 11, 12, 13, 6, 15, 16, 17, 18, 19}
                End If


                secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                            "Ch A, B, & C", "Big Ch A Max", "Big Ch A Min", "Big Ch A Max/Min", _
                            "Lit Ch B Max", "Lit Ch B Min", "Lit Ch B Max/Min", _
                            "Lit Ch C Max", "Lit Ch C Min", "Lit Ch C Max/Min"}

                secondValue = {27, 28, 29, 26, 36, 33, 34, 35, 37, 38, 39, 30, 31, 32}
            ElseIf (TotalMode And 3) = 3 Then

                ScreenLabelsCount = 3
                ScreenLabelsCount2 = 3

                ' With both totals on, the first group carries combined, A-only and B-only total
                ' resets, which gives sixteen entries.
                firstStr = {"Acknowledge", "Reset Menu", "Reset Total A,B", "Reset GTotal A,B", _
                            "Reset Total A", "Reset GTotal A", "Reset Total B", "Reset GTotal B", "Reset Max A,B,C", _
                            "Reset Min A,B,C", "Rst Max/Min A,B,C", "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}

                firstValue = {5, 66, 8, 9, 48, 49, 50, 51, 10, 11, 12, 15, 16, 17, 18, 19}

                secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                            "Ch A,B,C", "Total Ch A,B,C", "GTotal Ch A,B,C", "Big Ch A Max", _
                            "Big Ch A Min", "Big Ch A Max/Min", "Lit Ch B Max", "Lit Ch B Min", "Lit Ch B Max/Min", _
                            "Lit Ch C Max", "Lit Ch C Min", "Lit Ch C Max/Min"}

                secondValue = {27, 28, 29, 26, 36, 52, 53, 33, 34, 35, 37, 38, 39, 30, 31, 32}

                ' Non-pulse meters in this mode keep the default third group of Control Menu and
                ' Disable.
                If MeterType_PULSE() Then
                    thirdStr = {"Quad Mode CH A", "Quad Mode CH B", "Control Menu", "Disable"}
                    thirdValue = {55, 56, 67, 0}
                End If

            End If

        ElseIf MeterType_DUAL() Then

            ' A dual meter without a totalizer leaves ScreenLabelsCount2 at its initial 4, so both
            ' channels offer all four functions.
            ScreenLabelsCount = 4

            firstStr = {"Acknowledge", "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", "Tare Ch A", "Tare Ch B", "Reset Tare", "Relay", _
                        "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
            secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                        "Ch A, B, & C", "Big Ch A Max", "Big Ch A Min", "Big Ch A Max/Min", _
                        "Lit Ch B Max", "Lit Ch B Min", "Lit Ch B Max/Min", _
                        "Lit Ch C Max", "Lit Ch C Min", "Lit Ch C Max/Min"}
            firstValue = {5, 66, 10, 11, 12, 13, 14, 6, 15, 16, 17, 18, 19}
            secondValue = {27, 28, 29, 26, 36, 33, 34, 35, 37, 38, 39, 30, 31, 32}

        End If


        'fix bug in how quad totalmode turns off pulse mode....
        If MeterType_PULSE() Then
            ' Whatever the branches above chose, a pulse meter ends up with a Linear-only list on
            ' both channels.
            ScreenLabelsCount = 1
            ScreenLabelsCount2 = 1
        End If

        ' The previous selection is read before Items.Clear so it can be compared against the
        ' shorter list.
        CurrParIndex = MVConfig.cboFunction.SelectedIndex

        ' The list is rebuilt only when its item count differs from the wanted count. Worked
        ' example: going from 4 to 3 items while RHT (index 3) was selected moves the selection to
        ' Linear, because index 3 no longer exists.
        If MVConfig.cboFunction.Items.Count <> ScreenLabelsCount Then
            MVConfig.cboFunction.Items.Clear()
            If ScreenLabelsCount = 4 Then
                MVConfig.cboFunction.Items.AddRange(New Object() {"Linear", "Square Root", "Prog Exponent", "RHT"})
            ElseIf ScreenLabelsCount = 3 Then
                MVConfig.cboFunction.Items.AddRange(New Object() {"Linear", "Square Root", "Prog Exponent"})
                If CurrParIndex = 3 Then
                    MVConfig.cboFunction.SelectedIndex = 0
                End If
            Else
                MVConfig.cboFunction.Items.AddRange(New Object() {"Linear"})
                ' In the Linear-only case, any earlier selection other than Linear is moved to
                ' index 0.
                If CurrParIndex <> 0 Then
                    MVConfig.cboFunction.SelectedIndex = 0
                End If
            End If
        End If

        ' Channel B repeats the same rebuild rules, driven by ScreenLabelsCount2.
        CurrParIndex = MVConfig.cboCHBFunction.SelectedIndex

        If MVConfig.cboCHBFunction.Items.Count <> ScreenLabelsCount2 Then

            MVConfig.cboCHBFunction.Items.Clear()
            If ScreenLabelsCount2 = 4 Then
                MVConfig.cboCHBFunction.Items.AddRange(New Object() {"Linear", "Square Root", "Prog Exponent", "RHT"})
            ElseIf ScreenLabelsCount2 = 3 Then
                MVConfig.cboCHBFunction.Items.AddRange(New Object() {"Linear", "Square Root", "Prog Exponent"})
                If CurrParIndex = 3 Then
                    MVConfig.cboCHBFunction.SelectedIndex = 0
                End If
            Else
                MVConfig.cboCHBFunction.Items.AddRange(New Object() {"Linear"})
                If CurrParIndex <> 0 Then
                    MVConfig.cboCHBFunction.SelectedIndex = 0
                End If
            End If
        End If

        'F Key Translation
        ReDim FKeyMBXlate(firstValue.Length + locRelayCount + secondValue.Length + thirdValue.Length - 1)
        ' The table size is first + locRelayCount + second + third. Worked example: PV with four
        ' or fewer relays gives 12 + 0 + 10 + 2 = 24 entries, indexes 0 to 23.
        As_index = 0
        ' When a VB For loop ends normally, its variable is left one past the end value, so idx
        ' here finishes at firstValue.Length, for example 12. Each following loop starts from that
        ' value to append its group.
        For idx = 0 To firstValue.Length - 1
            FKeyMBXlate(idx) = firstValue(As_index)
            As_index = As_index + 1
        Next

        ' A nonzero Byte converts to True, so the relay group is copied only when locRelayCount is
        ' 4.
        If locRelayCount Then
            As_index = 0
            ' The end bound idx + 4 - 1 is evaluated once, as the loop starts, so the loop fills
            ' exactly the next four slots. In the PV example those are 12 to 15, and idx ends at
            ' 16.
            For idx = idx To idx + 4 - 1
                FKeyMBXlate(idx) = relayValue(As_index)
                As_index = As_index + 1
            Next
        End If

        As_index = 0
        For idx = idx To idx + secondValue.Length - 1
            FKeyMBXlate(idx) = secondValue(As_index)
            As_index = As_index + 1
        Next

        As_index = 0
        For idx = idx To idx + thirdValue.Length - 1
            FKeyMBXlate(idx) = thirdValue(As_index)
            As_index = As_index + 1
        Next
        ' Items are added in exactly the order the table was filled, so cboFKey item i selects
        ' FKeyMBXlate(i). The loop always refills all four F-key combos.
        For i = 0 To 3
            cboFKey(i).Items.Clear()
            cboFKey(i).Items.AddRange(firstStr)
            If locRelayCount Then
                cboFKey(i).Items.AddRange(relayStr)
            End If
            cboFKey(i).Items.AddRange(secondStr)
            cboFKey(i).Items.AddRange(thirdStr)
        Next

        ' Input table order is menu, first, relay, second, force-on, third. Worked example: PV
        ' without extra relays gives 4 + 12 + 0 + 10 + 4 + 2 = 32 entries, with Disable last at
        ' index 31.
        ReDim DigIMBXlate(menuStr.Length + firstValue.Length + locRelayCount + secondValue.Length + forceOnStr.Length + thirdValue.Length - 1)
        As_index = 0
        For idx = 0 To menuStr.Length - 1
            DigIMBXlate(idx) = menuValue(As_index)
            As_index = As_index + 1
        Next
        As_index = 0
        For idx = idx To idx + firstValue.Length - 1
            DigIMBXlate(idx) = firstValue(As_index)
            As_index = As_index + 1
        Next
        If locRelayCount Then
            As_index = 0
            For idx = idx To idx + 4 - 1
                DigIMBXlate(idx) = relayValue(As_index)
                As_index = As_index + 1
            Next
        End If
        As_index = 0
        For idx = idx To idx + secondValue.Length - 1
            DigIMBXlate(idx) = secondValue(As_index)
            As_index = As_index + 1
        Next
        As_index = 0
        For idx = idx To idx + forceOnValue.Length - 1
            DigIMBXlate(idx) = forceOnValue(As_index)
            As_index = As_index + 1
        Next
        As_index = 0
        For idx = idx To idx + thirdValue.Length - 1
            DigIMBXlate(idx) = thirdValue(As_index)
            As_index = As_index + 1
        Next

        ' Each of the DigIOCount input combos receives its groups in the same order as
        ' DigIMBXlate, keeping index and code aligned.
        For i = 0 To DigIOCount - 1
            cboDigIn(i).Items.Clear()
            cboDigIn(i).Items.AddRange(menuStr)
            cboDigIn(i).Items.AddRange(firstStr)
            If locRelayCount Then
                cboDigIn(i).Items.AddRange(relayStr)
            End If
            cboDigIn(i).Items.AddRange(secondStr)
            cboDigIn(i).Items.AddRange(forceOnStr)
            cboDigIn(i).Items.AddRange(thirdStr)
        Next

        'MB digout frames

        If MeterType_DUAL() And MeterType_TOTAL() Then
            ' This second pass overwrites the shared firstStr, firstValue, secondStr and
            ' secondValue with the digital-output lists. After the routine returns, those arrays
            ' hold the output choices, not the F-key ones. The meter-type tests run in a different
            ' order from the first pass, and the first match wins.
            If (TotalMode And 3) = 0 Then

                If MeterType_PULSE() Then
                    firstStr = {"Acknowledge", "Reset Max", "Reset Min", "Reset Max/Min", "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
                    ' Output codes form their own numbering, separate from the F-key and input
                    ' codes. Acknowledge is 1 here but 5 above, and the alarms are 11 to 14.
                    firstValue = {1, 6, 7, 8, 11, 12, 13, 14}
                Else
                    firstStr = {"Acknowledge", "Reset Max", "Reset Min", "Reset Max/Min", "Ch A Tare", "Ch B Tare", "Tare Reset", _
                                "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
                    ' Ch B Tare uses code 38 while its neighbours run 9 and 10. Lookup goes by
                    ' position, so the order of the codes does not matter as long as the two
                    ' arrays stay paired.
                    firstValue = {1, 6, 7, 8, 9, 38, 10, 11, 12, 13, 14}
                End If
                secondStr = {"Disable"}
                secondValue = {0}
            ElseIf (TotalMode And 3) = 1 Then
                If MeterType_PULSE() Then
                    firstStr = {"Acknowledge", "Reset Total A", "Reset GTotal A", "Reset Max", "Reset Min", "Reset Max/Min", _
                                "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
                    firstValue = {1, 33, 34, 6, 7, 8, 11, 12, 13, 14}
                Else
                    firstStr = {"Acknowledge", "Reset Total A", "Reset GTotal A", "Reset Max", "Reset Min", "Reset Max/Min", _
                                "Ch B Tare", "Tare Reset", "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
                    firstValue = {1, 33, 34, 6, 7, 8, 38, 10, 11, 12, 13, 14}
                End If
                secondStr = {"Disable"}
                secondValue = {0}
            ElseIf (TotalMode And 3) = 2 Then
                If MeterType_PULSE() Then
                    firstStr = {"Acknowledge", "Reset Total B", "Reset GTotal B", "Reset Max", "Reset Min", "Reset Max/Min", _
                                "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
                    firstValue = {1, 35, 36, 6, 7, 8, 11, 12, 13, 14}
                Else
                    firstStr = {"Acknowledge", "Reset Total B", "Reset GTotal B", "Reset Max", "Reset Min", "Reset Max/Min", _
                                "Ch A Tare", "Tare Reset", "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
                    firstValue = {1, 35, 36, 6, 7, 8, 9, 10, 11, 12, 13, 14}
                End If
                secondStr = {"Disable"}
                secondValue = {0}
            ElseIf (TotalMode And 3) = 3 Then
                firstStr = {"Acknowledge", "Reset Total A,B", "Reset GTotal A,B", "Reset Total A", "Reset GTotal A", _
                            "Reset Total B", "Reset GTotal B", "Reset Max", "Reset Min", "Reset Max/Min", _
                            "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
                ' Codes 4 and 5 are the combined A,B resets, and 33 to 36 are the single-channel
                ' total resets.
                firstValue = {1, 4, 5, 33, 34, 35, 36, 6, 7, 8, 11, 12, 13, 14}
                secondStr = {"Disable"}
                secondValue = {0}
            End If
        ElseIf MeterType_DUAL() Then
            firstStr = {"Acknowledge", "Reset Max", "Reset Min", "Reset Max/Min", "Capture Tare", "Reset Tare", _
                        "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
            secondStr = {"Disable"}
            firstValue = {1, 6, 7, 8, 9, 10, 11, 12, 13, 14}
            secondValue = {0}
        ElseIf MeterType_TEMP() Then
            firstStr = {"Acknowledge", "Reset Max", "Reset Min", "Reset Max/Min", _
                        "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
            secondStr = {"Disable"}
            firstValue = {1, 6, 7, 8, 11, 12, 13, 14}
            secondValue = {0}
        ElseIf MeterType_STRAIN() Then
            firstStr = {"Acknowledge", "Reset Max", "Reset Min", "Reset Max/Min", "Capture Tare", "Reset Tare", _
                         "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
            firstValue = {1, 6, 7, 8, 9, 10, 11, 12, 13, 14}
            secondStr = {"Disable"}
            secondValue = {0}
        ElseIf (MeterType_PULSE() Or MeterType_PROC()) And Not MeterType_DUAL() Then

            If MeterType_BATCH() And TotalMode <> 0 Then
                ' A batch meter with totals is the only case whose second group holds more than
                ' Disable: Batch Start 19, Batch Stop 20, then Disable 0.
                firstStr = {"Acknowledge", "Batch End", "BCount Reset", "Reset Total", "Reset GTotal", "Reset Max", _
                            "Reset Min", "Reset Max/Min", "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
                secondStr = {"Batch Start", "Batch Stop", "Disable"}
                firstValue = {1, 2, 3, 4, 5, 6, 7, 8, 11, 12, 13, 14}
                secondValue = {19, 20, 0}
            ElseIf MeterType_BATCH() And TotalMode = 0 Then
                If MeterType_PULSE() Then
                    firstStr = {"Acknowledge", "Reset Max", "Reset Min", "Reset Max/Min", _
                                 "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
                    firstValue = {1, 6, 7, 8, 11, 12, 13, 14}
                Else
                    firstStr = {"Acknowledge", "Reset Max", "Reset Min", "Reset Max/Min", "Capture Tare", "Reset Tare", _
                                 "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
                    firstValue = {1, 6, 7, 8, 9, 10, 11, 12, 13, 14}
                End If
                secondStr = {"Disable"}
                secondValue = {0}
            ElseIf TotalMode <> 0 Then
                firstStr = {"Acknowledge", "Reset Total", "Reset GTotal", "Reset Max", "Reset Min", "Reset Max/Min", _
                            "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
                secondStr = {"Disable"}
                firstValue = {1, 4, 5, 6, 7, 8, 11, 12, 13, 14}
                secondValue = {0}
            Else
                If MeterType_PULSE() Then
                    firstStr = {"Acknowledge", "Reset Max", "Reset Min", "Reset Max/Min", _
                                 "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
                    firstValue = {1, 6, 7, 8, 11, 12, 13, 14}
                Else
                    firstStr = {"Acknowledge", "Reset Max", "Reset Min", "Reset Max/Min", "Capture Tare", "Reset Tare", _
                                 "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
                    firstValue = {1, 6, 7, 8, 9, 10, 11, 12, 13, 14}
                End If
                secondStr = {"Disable"}
                secondValue = {0}
            End If

        ElseIf MeterType_PV() Then
            ' PV offers tare on outputs, using codes 9 and 10 as the strain case does.
            firstStr = {"Acknowledge", "Reset Max", "Reset Min", "Reset Max/Min", "Capture Tare", "Reset Tare", _
                         "Alarm 1", "Alarm 2", "Alarm 3", "Alarm 4"}
            secondStr = {"Disable"}
            firstValue = {1, 6, 7, 8, 9, 10, 11, 12, 13, 14}
            secondValue = {0}

        End If

        ' The array holds exactly the entries filled below. The final element is Disable, mapped
        ' to 0.
        ReDim DigOMBXlate(firstValue.Length + locRelayCount + secondValue.Length - 1)
        
        ' Worked example: PV with more than four relays gives 10 + 4 + 1 = 15 entries. The four
        ' alarm codes sit at indexes 10 to 13, and Disable (0) is at index 14.
        As_index = 0
        For idx = 0 To firstValue.Length - 1
            DigOMBXlate(idx) = firstValue(As_index)
            As_index = As_index + 1
        Next

        If locRelayCount Then
            As_index = 0
            For idx = idx To idx + 4 - 1
                ' The output table draws its extra group from alarmValue (15 to 18), matching
                ' alarmStr in the output combos, rather than from the relay Set codes.
                DigOMBXlate(idx) = alarmValue(As_index)
                As_index = As_index + 1
            Next
        End If
        As_index = 0
        For idx = idx To idx + secondValue.Length - 1
            DigOMBXlate(idx) = secondValue(As_index)
            As_index = As_index + 1
        Next

      
        ' Output combos receive first, optional alarm and second groups in the same order as
        ' DigOMBXlate.
        For i = 0 To DigIOCount - 1
            cboDigOut(i).Items.Clear()
            cboDigOut(i).Items.AddRange(firstStr)
            If locRelayCount Then
                cboDigOut(i).Items.AddRange(alarmStr)
            End If
            cboDigOut(i).Items.AddRange(secondStr)
        Next


    End Sub








    ''' <summary>
    ''' Copies one relay data frame into that relay's controls. The eighth character of the template
    ''' name gives the relay number, and the text from the tenth character onward names the field to
    ''' update.
    ''' </summary>
    Public Sub set_relay_frames(ByVal locI As Integer)
        Dim LocJ As Integer
        Dim relaybits As Integer
        Dim mode As Integer
        Dim localstr As String
        Dim lsb As Byte
        Dim savedNoControlFix As Boolean

        ' NoControlFix is held True while controls are changed and is restored to its saved value
        ' at the end, so the routine leaves the flag as it found it.
        savedNoControlFix = NoControlFix
        NoControlFix = True

        ' Worked example: a name with "3" at position 8 gives LocJ = 2, so the third relay's
        ' controls are set.
        LocJ = CByte(Mid(ActiveTemplate(locI).Name, 8, 1)) - 1

        'only want to attempt to set relay frames if the relay count 'indicates this particular meter drives the given relays

        localstr = Mid(ActiveTemplate(locI).Name, 10)
        
        ' Relays at or above RelayCount, and unrecognised field names, change no controls.
        If LocJ < RelayCount Then
            Select Case localstr
                Case "Mode"
                    ' The mode word is read from the first two bytes of the frame. Bits 0 to 2
                    ' hold the relay assignment, bits 3 to 5 the action, bit 6 the PC On flag and
                    ' bit 7 the failsafe flag. Worked example: mode 90 gives assignment 2, action
                    ' 3, PC On set and failsafe off.
                    mode = System.BitConverter.ToInt16(ActiveData(locI).ByteValue, 0)

                    ' The source list is rebuilt before its index is set, so the mapped index
                    ' points into the current list.
                    set_relay_source_list(LocJ)

                    lsb = map_relay_assign_to_cbo_index(CByte(mode And 7)) 'set the relay source data
                    set_cbo_index(cboRelAssign(LocJ), lsb)
                    If (mode And 64) <> 0 Then
                        radPCOn(LocJ).Checked = True
                    Else
                        radPCOn(LocJ).Checked = False
                    End If
                    ' An action code of 7 is clamped to 6, so the largest combo index used is 6,
                    ' or 5 after the shift below.
                    relaybits = (mode >> 3) And 7
                    If relaybits = 7 Then
                        relaybits = 6
                    End If

                    'fix to zero index
                    If Not RelayResetOn(LocJ) And relaybits > 0 Then
                        ' Without RelayResetOn, any nonzero action code shifts down by one, so a
                        ' stored action of 3 selects combo index 2, while 0 stays 0.
                        relaybits = relaybits - 1
                    End If
                    set_cbo_index(cboRelAction(LocJ), relaybits)
                    
                    'fix action list for meters other than standard pv,sr
                    fix_action_list(locI, LocJ)
                    ' These calls run after the action index is set, so they act on the newly
                    ' selected values.
                    fix_relay_break(locI)

                    ' Failsafe sets one of a radio pair, whereas PC On above only toggles the
                    ' single radPCOn button.
                    If (mode And 128) <> 0 Then
                        radFSOn(LocJ).Checked = True
                    Else
                        radFSOff(LocJ).Checked = True
                    End If
                Case "SetP"
                    ' Setpoint, reset point, delays and sample are all shown as text formatted by
                    ' fix_DP_from_data from the frame's data.
                    localstr = fix_DP_from_data(locI)
                    txtSetPoint(LocJ).Text = localstr

                    'need to update monitor presetTxt as well.
                    If locI = MVMonitor.PresetIndex Then
                        ' When this frame is also the monitor's preset frame, the same formatted
                        ' text is copied to the monitor's preset box so both views agree.
                        localstr = fix_DP_from_data(locI)
                        MVMonitor.txtMonPreset.Text = localstr
                    End If

                Case "ResetP"
                    localstr = fix_DP_from_data(locI)
                    txtResetPoint(LocJ).Text = localstr

                Case "OnDelay"
                    localstr = fix_DP_from_data(locI)
                    txtOnDelay(LocJ).Text = localstr

                Case "OffDelay"
                    localstr = fix_DP_from_data(locI)
                    txtOffDelay(LocJ).Text = localstr

                Case "Sample"
                    localstr = fix_DP_from_data(locI)
                    txtSample(LocJ).Text = localstr

            End Select
        End If

        ' The saved flag is restored on every path through the Select, including skipped relays.
        NoControlFix = savedNoControlFix

    End Sub

    ''' <summary>
    ''' Selects the F-key combo item whose code in FKeyMBXlate equals the frame's stored byte. It
    ''' relies on the table and combo items built by init_Func_DIO_arrays.
    ''' </summary>
    Public Sub set_userFkey_frames(ByVal locI As Integer)
        Dim index As Integer
        Dim locJ As Integer
        Dim value As Byte

        value = ActiveData(locI).ByteValue(0)
        ' The search is linear and stops at the first match, so if a code appeared twice, the
        ' earlier position would be chosen.
        For index = 0 To FKeyMBXlate.Length - 1
            If value = FKeyMBXlate(index) Then
                Exit For
            End If
        Next

        ' If no code matches, the loop leaves index equal to Length, and this clamps it to the
        ' last entry. In every table built above that entry is Disable (0). Worked example: an
        ' unknown byte with a 24-entry table gives 24, then 23.
        If index = FKeyMBXlate.Length Then
            index = index - 1
        End If

        ' The F-key number comes from the eighth character of the template name and is made
        ' zero-based.
        locJ = CByte(Mid(ActiveTemplate(locI).Name, 8, 1)) - 1
        set_cbo_index(cboFKey(locJ), index)

    End Sub

    ''' <summary>
    ''' Clears F-key, digital-input and digital-output assignments whose codes refer to a channel's
    ''' totals. It writes 0 to each matching frame and selects the last item of the matching combo,
    ''' which is Disable in every list built by init_Func_DIO_arrays.
    ''' </summary>
    Public Sub fix_FkeyDIOs(ByVal locChan As Byte)
        Dim idx As Integer
        Dim IO As Byte
        Dim IOPCIndex As Integer

        Dim found As Boolean
        Dim resultstr As String
        resultstr = "Array F1"
        ' Frames are read consecutively from "Array F1": four F-key frames first, then DigIOCount
        ' digital-input frames. IOPCIndex advances by one on every pass, whether or not the frame
        ' was cleared.
        IOPCIndex = get_dataframe_index(resultstr)

        For idx = 0 To 4 + DigIOCount - 1
            found = False
            IO = ActiveData(IOPCIndex).ByteValue(0)
            ' Non-dual meters ignore locChan and clear codes 8, 9 and 44 (Reset Total, Reset
            ' GTotal, Lit GTotal). Dual channel 1 clears 48 and 49 (A totals), channel 2 clears 50
            ' and 51 (B totals), and both clear 52 and 53, the combined Ch A,B,C totals. On a dual
            ' meter, any other locChan clears nothing, and codes 8 and 9 are not tested.
            If Not MeterType_DUAL() And (IO = 8 Or IO = 9 Or IO = 44) Then
                found = True
            ElseIf MeterType_DUAL() And locChan = 1 And (IO = 48 Or IO = 49 Or IO = 52 Or IO = 53) Then
                found = True
            ElseIf MeterType_DUAL() And locChan = 2 And (IO = 50 Or IO = 51 Or IO = 52 Or IO = 53) Then
                found = True
            End If
            If found Then
                ' Zero is the Disable code in both the F-key and input tables, so the data and the
                ' selected item stay consistent.
                ActiveData(IOPCIndex).ByteValue(0) = 0
                ' Worked example: idx 0 to 3 address cboFKey, while idx 5 addresses cboDigIn(1).
                If idx < 4 Then
                    set_cbo_index(cboFKey(idx), cboFKey(idx).Items.Count - 1)
                Else
                    set_cbo_index(cboDigIn(idx - 4), cboDigIn(idx - 4).Items.Count - 1)
                End If
            End If
            IOPCIndex = IOPCIndex + 1
        Next

        resultstr = "Array O1"
        ' Output frames are read consecutively from "Array O1", one per digital I/O.
        IOPCIndex = get_dataframe_index(resultstr)

        For idx = 0 To DigIOCount - 1
            found = False
            IO = ActiveData(IOPCIndex).ByteValue(0)
            ' These are output-table codes. Non-dual meters clear 4 and 5 (Reset Total, Reset
            ' GTotal); dual channel 1 clears 33 and 34, and channel 2 clears 35 and 36. Dual codes
            ' 4 and 5 (the combined A,B resets) are not tested.
            If Not MeterType_DUAL() And (IO = 4 Or IO = 5) Then
                found = True
            ElseIf MeterType_DUAL() And locChan = 1 And (IO = 33 Or IO = 34) Then
                found = True
            ElseIf MeterType_DUAL() And locChan = 2 And (IO = 35 Or IO = 36) Then
                found = True
            End If
            If found Then
                ActiveData(IOPCIndex).ByteValue(0) = 0
                set_cbo_index(cboDigOut(idx), cboDigOut(idx).Items.Count - 1)
            End If
            IOPCIndex = IOPCIndex + 1
        Next

    End Sub

    Public Sub set_userDigIn_frames(ByVal locI As Integer)
        Dim Value As Byte
        Dim index As Integer
        Dim locJ As Integer

        locJ = CByte(Mid(ActiveTemplate(locI).Name, 8, 1)) - 1
        'only want to attempt to set digin frames if the digital io count 'indicates this particular meter drives this digio
        If locJ < DigIOCount Then
            ' As with F-keys, the stored byte is looked up in DigIMBXlate and the first matching
            ' position becomes the combo index.
            Value = ActiveData(locI).ByteValue(0)
            For index = 0 To DigIMBXlate.Length - 1
                If Value = DigIMBXlate(index) Then
                    Exit For
                End If
            Next

            ' An unmatched code clamps to the last input entry, which is thirdValue's final 0,
            ' shown as Disable.
            If index = DigIMBXlate.Length Then
                index = index - 1
            End If

            set_cbo_index(cboDigIn(locJ), index)
        Else
            ' A frame for an input this meter lacks (locJ not below DigIOCount) has its data set
            ' to 0 and no combo is touched.
            ActiveData(locI).ByteValue(0) = 0

        End If

    End Sub

    Public Sub set_userDigOut_frames(ByVal locI As Integer)
        Dim Value As Byte
        Dim index As Integer
        Dim locJ As Integer

        locJ = CByte(Mid(ActiveTemplate(locI).Name, 8, 1)) - 1
        'only want to attempt to set digout frames if the digital io count 'indicates this particular meter drives this digio
        If locJ < DigIOCount Then
            ' The lookup uses DigOMBXlate, which init_Func_DIO_arrays fills in the same order as
            ' the output combo items.
            Value = ActiveData(locI).ByteValue(0)
            For index = 0 To DigOMBXlate.Length - 1
                If Value = DigOMBXlate(index) Then
                    Exit For
                End If
            Next
            ' An unmatched code selects the last output entry, secondValue's final 0, which is
            ' Disable in every output list above.
            If index = DigOMBXlate.Length Then
                index = index - 1
            End If

            set_cbo_index(cboDigOut(locJ), index)
        Else
            ' Output frames beyond DigIOCount are zeroed in data only.
            ActiveData(locI).ByteValue(0) = 0

        End If

    End Sub

    Public Sub set_man_Relay(ByVal locI As Integer)
        Dim locJ As Integer
        Dim resultstr As String
        Dim ManModeDFIndx As Integer

        locJ = CByte(Mid(ActiveTemplate(locI).Name, 8, 1)) - 1

        'only want to attempt to set relay controls if the relay count 'indicates this particular meter drives this relay
        If locJ < RelayCount Then
            resultstr = "ManualState"
            ' The manual-mode state comes from byte 0 of the ManualState frame, and only the value
            ' 1 counts as manual.
            ManModeDFIndx = MVUtilities.get_dataframe_index(resultstr)

            ' In manual mode both the label and the panel are enabled. Otherwise only the label is
            ' disabled, and the panel keeps whatever Enabled state it already had.
            If ActiveData(ManModeDFIndx).ByteValue(0) = 1 Then
                lblRelayCntrl(locJ).Enabled = True
                panRelayCntrl(locJ).Enabled = True
            Else
                lblRelayCntrl(locJ).Enabled = False
            End If

            ' Any nonzero stored byte shows the relay as on.
            If ActiveData(locI).ByteValue(0) = 0 Then
                radRelayOnOff(locJ).Checked = False
            Else
                radRelayOnOff(locJ).Checked = True
            End If

        End If

    End Sub

    Public Sub set_man_DigOut(ByVal locI As Integer)
        Dim locJ As Integer
        Dim resultstr As String
        Dim ManModeDFIndx As Integer

        ' The digital-output number comes from the eighth character of the name. The logic mirrors
        ' set_man_Relay, applied to the digital-output controls.
        locJ = CByte(Mid(ActiveTemplate(locI).Name, 8, 1)) - 1

        'only want to attempt to set digout frames if the digital io count 'indicates this particular meter drives this digio
        If locJ < DigIOCount Then

            resultstr = "ManualState"
            ManModeDFIndx = MVUtilities.get_dataframe_index(resultstr)

            If ActiveData(ManModeDFIndx).ByteValue(0) = 1 Then
                lblDOCntrl(locJ).Enabled = True
                panDOCntrl(locJ).Enabled = True
            Else
                lblDOCntrl(locJ).Enabled = False
            End If

            ' Any nonzero stored byte shows the output as on.
            If ActiveData(locI).ByteValue(0) = 0 Then
                radDOOnOff(locJ).Checked = False
            Else
                radDOOnOff(locJ).Checked = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Switches the form between manual and automatic output control based on byte 0 of frame locI,
    ''' where 1 means manual.
    ''' </summary>
    Public Sub set_manual_control(ByVal locI As Integer)
        Dim loc As Integer

        ' configure viewable digout and relay output controls
        If ActiveData(locI).ByteValue(0) = 1 Then
            ' In manual mode the Force Auto button is enabled and the Force Manual button is
            ' highlighted yellow. Every relay label, every digital-output label and the
            ' analog-output label are enabled.
            MVConfig.butForceAuto.Enabled = True
            MVConfig.butForceAuto.BackColor = Color.WhiteSmoke
            MVConfig.butForceManual.BackColor = Color.Yellow
            For loc = 0 To RelayCount - 1
                lblRelayCntrl(loc).Enabled = True
            Next
            For loc = 0 To DigIOCount - 1
                lblDOCntrl(loc).Enabled = True
            Next
            MVConfig.lblAoutMan.Enabled = True
        Else
            ' In automatic mode the Force Manual button is enabled and Force Auto is highlighted
            ' green. The same labels are disabled, but the relay and output panels are left
            ' unchanged.
            MVConfig.butForceManual.Enabled = True
            MVConfig.butForceManual.BackColor = Color.WhiteSmoke
            MVConfig.butForceAuto.BackColor = Color.LawnGreen
            For loc = 0 To RelayCount - 1
                lblRelayCntrl(loc).Enabled = False
            Next
            For loc = 0 To DigIOCount - 1
                lblDOCntrl(loc).Enabled = False
            Next
            MVConfig.lblAoutMan.Enabled = False
        End If
    End Sub

End Module
