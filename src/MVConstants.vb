Partial Module MVUtilities

    ' Running state of init_constants while it fills the map through add_frame: the next template
    ' index, the next Modbus register (0 means the frame is never transferred) and the access of
    ' the block being filled.
    Private mapIndex As Integer
    Private mapReg As Integer
    Private mapRW As READ_WRITE

    ''' <summary>
    ''' Builds the register map: every data frame of ActiveTemplate/ActiveData through fill_record.
    ''' Layout, by template index:
    '''   0 .. 7                    header, read with the main block but never sent
    '''   InputMode .. Max - 1      writable block, sent in one request from InputMode
    '''   Max .. Max + Scale - 1    scale tables, transferred one table group at a time
    '''   StartROnly .. EndROnly    read-only block from "Sfwr ID"
    '''   then the live values the Monitor reads, the passwords, the commands and END_ARRAY.
    ''' A frame's register is one more than the one before it, two more after a DT_FLOAT, DT_LONG
    ''' or DT_ULONG frame, so every block the code transfers in one request is contiguous.
    ''' Frames with a DefaultValue start out holding it in ActiveData.
    ''' </summary>
    Public Sub init_constants()
        Const UINT As DATA_TYPES = DATA_TYPES.DT_UINT
        Const SINT As DATA_TYPES = DATA_TYPES.DT_INT
        Const FLT As DATA_TYPES = DATA_TYPES.DT_FLOAT
        Const STRG As DATA_TYPES = DATA_TYPES.DT_STRING
        Const CHR1 As DATA_TYPES = DATA_TYPES.DT_CHAR
        Const LNG As DATA_TYPES = DATA_TYPES.DT_LONG
        Const SCR As PRT_SRC = PRT_SRC.SCREEN_TEXT
        Const ARR As PRT_SRC = PRT_SRC.ACT_ARRAY
        Dim n, k, liveStart As Integer
        Dim chan, field As String
        Dim bytes() As Byte

        mapIndex = 0
        mapReg = 1

        With MVConfig
            '*** HEADER: identity of the meter, read by start_req(8, "MeterModelRes")
            mapRW = READ_WRITE.RW_READONLY
            add_frame("MeterModelRes", UINT, .panInfo, 0, PG.AllModels)
            ' low nibble relays, high nibble digital IO; &H88 = 8 and 8
            add_frame("RelayCount", UINT, .panInfo, 0, PG.AllModels, CStr(DEF_RELAY_COUNT))
            add_frame("MeterOption", UINT, .panInfo, 0, PG.AllModels)
            add_frame("IntMeterType", UINT, .panInfo, 0, PG.AllModels)
            add_frame("Xmit Delay", UINT, SerialSupport.txtXmitDelay, 0, PG.AllModels, "50", "Meter transmit delay")
            add_frame("Char TO", UINT, SerialSupport.txtCharTO, 0, PG.AllModels, "10", "Meter character time out")
            ' register map revision (get_reg_map_ID) and address the meter reports; shown nowhere
            add_frame("RegMapID", UINT, Nothing, 0, PG.PD_NONE)
            add_frame("MeterAddr", UINT, Nothing, 0, PG.PD_NONE)

            '*** WRITABLE BLOCK: send_data(MaxRegisters - idx("InputMode"), "InputMode")
            mapRW = READ_WRITE.RW_READWRITE
            add_frame("InputMode", UINT, .radCurrentInput, 0, PG.AllModels, , "Select the input type", "Input", , , , , , PROC_TYPE.PT_INPUTMODE_DP)
            add_frame("CHB InputMode", UINT, .radCHBCurrentInput, 0, PG.DUAL, , "Select the Ch B input type", "Input", , , , , , PROC_TYPE.PT_INPUTMODE_DP)
            add_frame("ProcLevelMode", UINT, .panLevel, 0, PG.PV2)
            add_frame("TotalMode", UINT, .panTotEnb, 0, PG.TOTAL)
            add_frame("CalScaleMode", UINT, .panKFactor, 0, PG.PULSE)

            ' decimal points; each grand total DP follows its total DP (fix_no_total)
            add_frame("RateDP", UINT, .cboRateDP, 0, PG.AllModels, , "Set the decimal point", "Decimal Point")
            add_frame("PV2DP", UINT, .cboPV2DP, 0, PG.PV2, , "Set the PV2 decimal point", "PV2 Decimal Point")
            add_frame("TotalDP", UINT, .cboTotalDP, 0, PG.TOTAL, , "Set the total decimal point", "Total Decimal Point")
            add_frame("GTotalDP", UINT, .cboGrandTotalDP, 0, PG.TOTAL, , "Set the grand total decimal point", "Grand Total Decimal Point")
            add_frame("CHB RateDP", UINT, .cboCHBRateDP, 0, PG.DUAL, , "Set the Ch B decimal point", "Decimal Point")
            add_frame("CHB TotalDP", UINT, .cboCHBTotalDP, 0, PG.TOTAL, , "Set the Ch B total decimal point", "Total Decimal Point")
            add_frame("CHB GTotalDP", UINT, .cboCHBGrandTotalDP, 0, PG.TOTAL, , "Set the Ch B grand total decimal point", "Grand Total Decimal Point")
            add_frame("CHC RateDP", UINT, .cboCHCDP, 0, PG.DUAL, , "Set the Ch C decimal point", "Decimal Point")

            ' display codes are DisplayXlate values; the intensity is stored as list index + 1
            add_frame("MainDisplay", UINT, .cboMainDisplay, 0, PG.AllModels, , "Select the main display", "Main Display", SCR)
            add_frame("SmallDisplay", UINT, .cboSmallDisplay, 0, PG.AllModels, , "Select the small display", "Small Display", SCR)
            add_frame("DisplayIntensity", UINT, .cboDisplayIntensity, 0, PG.AllModels, "8", "Set the display intensity", "Display Intensity", SCR)

            ' number of scale points, 2 .. 32 (2 .. 8 for PV2)
            add_frame("PriScaleMACount", UINT, .cboNumPriPoints, 0, PG.noTEMP, "2", "Select the number of scale points", , , , , 2, 32)
            add_frame("PriScaleVCount", UINT, .cboNumPriPoints, 0, PG.noTEMP, "2", "Select the number of scale points", , , , , 2, 32)
            add_frame("PV2ScaleMACount", UINT, .cboNumPV2Points, 0, PG.PV2, "2", "Select the number of PV2 scale points", , , , , 2, 8)
            add_frame("PV2ScaleVCount", UINT, .cboNumPV2Points, 0, PG.PV2, "2", "Select the number of PV2 scale points", , , , , 2, 8)
            add_frame("CHB ScaleMACount", UINT, .cboNumCHBPoints, 0, PG.DUAL, "2", "Select the number of Ch B scale points", , , , , 2, 32)
            add_frame("CHB ScaleVCount", UINT, .cboNumCHBPoints, 0, PG.DUAL, "2", "Select the number of Ch B scale points", , , , , 2, 32)

            ' function blocks: Function, a 16 bit frame, then two Singles (fix_no_function)
            add_frame("Function", UINT, .cboFunction, 0, PG.noTEMP, , "Select the input function", "Function", SCR)
            add_frame("Inch cm", UINT, .chkInchCm, 0, PG.noTEMP, , "Tank size in inch or cm", "Tank Units")
            add_frame("Diameter", FLT, .txtDiameter, DP_PLACES.DPP_DIAM_LEN, PG.noTEMP, , "Enter the tank diameter", "Tank Diameter", SCR, , , 0)
            add_frame("Length", FLT, .txtLength, DP_PLACES.DPP_DIAM_LEN, PG.noTEMP, , "Enter the tank length", "Tank Length", SCR, , , 0)
            add_frame("Exponent", FLT, .txtExponent, DP_PLACES.DPP_NONE, PG.noTEMP, , "Enter the exponent", "Exponent", SCR)
            add_frame("CHB Function", UINT, .cboCHBFunction, 0, PG.DUAL, , "Select the Ch B input function", "Function", SCR)
            add_frame("CHB Inch cm", UINT, .chkCHBInchCm, 0, PG.DUAL, , "Tank size in inch or cm", "Tank Units")
            add_frame("CHB Diameter", FLT, .txtCHBDiameter, DP_PLACES.DPP_DIAM_LEN, PG.DUAL, , "Enter the Ch B tank diameter", "Tank Diameter", SCR, , , 0)
            add_frame("CHB Length", FLT, .txtCHBLength, DP_PLACES.DPP_DIAM_LEN, PG.DUAL, , "Enter the Ch B tank length", "Tank Length", SCR, , , 0)
            add_frame("CHB Exponent", FLT, .txtCHBExponent, DP_PLACES.DPP_NONE, PG.DUAL, , "Enter the Ch B exponent", "Exponent", SCR)

            ' general settings; pulse meters store the filter + 200, 900 is high speed
            add_frame("FilterValue", UINT, .txtFilterValue, 0, PG.AllModels, "0", "Enter the filter value", "Filter", , , , 0, 900)
            add_frame("BypassValue", UINT, .txtBypass, 1, PG.noTEMP_noPULSE, , "Enter the filter bypass value", "Filter Bypass", SCR, " %", , 0, 999)
            add_frame("CutoffValue", FLT, .txtCutoff, DP_PLACES.DPP_RATE, PG.noTEMP, , "Enter the low flow cutoff", "Cutoff", SCR)
            add_frame("CHB FilterValue", UINT, .txtCHBFilterValue, 0, PG.DUAL, "0", "Enter the Ch B filter value", "Filter", , , , 0, 900)
            add_frame("CHB BypassValue", UINT, .txtCHBBypass, 1, PG.DUAL, , "Enter the Ch B filter bypass value", "Filter Bypass", SCR, " %", , 0, 999)
            add_frame("CHB CutoffValue", FLT, .txtCHBCutoff, DP_PLACES.DPP_CHB, PG.DUAL, , "Enter the Ch B low flow cutoff", "Cutoff", SCR)
            add_frame("LowGate", UINT, .txtLowGate, 1, PG.PULSE, "10", "Enter the low gate time", "Low Gate", SCR, " sec", , 1, 999)
            add_frame("HighGate", UINT, .txtHighGate, 1, PG.PULSE, "30", "Enter the high gate time", "High Gate", SCR, " sec", , 2, 999)
            add_frame("KFactor", FLT, .txtKFactor, DP_PLACES.DPP_NONE, PG.PULSE, "1", "Enter the K-Factor", "K-Factor", SCR, , , 0)
            add_frame("CHB KFactor", FLT, .txtCHBKFactor, DP_PLACES.DPP_NONE, PG.PULSE, "1", "Enter the Ch B K-Factor", "K-Factor", SCR, , , 0)
            add_frame("Adjust", SINT, .txtAdjust, 1, PG.PD7000, , "Enter the temperature offset", "Offset", SCR, , , -999, 999)
            add_frame("RTDTotal", UINT, .txtRTDTotal, 0, PG.PD7000, , "Enter the RTD lead resistance", "RTD Lead", SCR, , , 0, 999)

            ' totalizers: 8 frames from each TotalTimeBase (fix_no_total), then up/down and count
            ' down start; the Ch B grand total time base has no control
            Dim tot()() As Control = {New Control() {.cboTotalTimeBase, .txtTotalConvFact, .cboTotalResetMode, .txtTotalDelay, _
                                                     .cboGTotalTimeBase, .txtGTotalConvFact, .cboGTotalResetMode, .txtGTotalDelay, _
                                                     .panTotalUpDn, .panGTotalUpDn, .txtTCountDownStart, .txtGTCountDownStart}, _
                                      New Control() {.cboCHBTotalTimeBase, .txtCHBTotalConvFact, .cboCHBTotalResetMode, .txtCHBTotalDelay, _
                                                     Nothing, .txtCHBGTotalConvFact, .cboCHBGTotalResetMode, .txtCHBGTotalDelay, _
                                                     .tabCHBTotalUpDn, .tabCHBGTotalUpDn, .txtCHBTCountDownStart, .txtCHBGTCountDownStart}}
            For n = 0 To 1
                chan = IIf(n = 0, "", "CHB ")
                Dim t As String = IIf(n = 0, "", "Ch B ")
                add_frame(chan & "TotalTimeBase", UINT, tot(n)(0), 0, PG.TOTAL, , "Select the " & t & "total time base", "Total Time Base", SCR)
                add_frame(chan & "TotalConvFactor", FLT, tot(n)(1), DP_PLACES.DPP_NONE, PG.TOTAL, "1", "Enter the " & t & "total conversion factor", "Total Conversion Factor", SCR, , , 0)
                add_frame(chan & "TotalResetMode", UINT, tot(n)(2), 0, PG.TOTAL, , "Select the " & t & "total reset mode", "Total Reset", SCR)
                add_frame(chan & "TotalResetDelay", UINT, tot(n)(3), 0, PG.TOTAL, , "Enter the " & t & "total reset delay", "Total Reset Delay", SCR, " sec", , 0, 9999)
                If n = 0 Then
                    add_frame("GTotalTimeBase", UINT, tot(n)(4), 0, PG.TOTAL, , "Select the grand total time base", "Grand Total Time Base", SCR)
                Else
                    add_frame("CHB GTotalTimeBase", UINT, Nothing, 0, PG.PD_NONE)
                End If
                add_frame(chan & "GTotalConvFactor", FLT, tot(n)(5), DP_PLACES.DPP_NONE, PG.TOTAL, "1", "Enter the " & t & "grand total conversion factor", "Grand Total Conversion Factor", SCR, , , 0)
                add_frame(chan & "GTotalResetMode", UINT, tot(n)(6), 0, PG.TOTAL, , "Select the " & t & "grand total reset mode", "Grand Total Reset", SCR)
                add_frame(chan & "GTotalResetDelay", UINT, tot(n)(7), 0, PG.TOTAL, , "Enter the " & t & "grand total reset delay", "Grand Total Reset Delay", SCR, " sec", , 0, 9999)
                add_frame(chan & "TotalUpDown", UINT, tot(n)(8), 0, PG.TOTAL, , , "Total Count")
                add_frame(chan & "GTotalUpDown", UINT, tot(n)(9), 0, PG.TOTAL, , , "Grand Total Count")
                add_frame(chan & "TCountDownStart", FLT, tot(n)(10), IIf(n = 0, DP_PLACES.DPP_TOTAL, DP_PLACES.DPP_CHB_TOTAL), PG.TOTAL, , "Enter the " & t & "total count down start", "Total Count Down Start", SCR)
                add_frame(chan & "GTCountDownStart", FLT, tot(n)(11), IIf(n = 0, DP_PLACES.DPP_GTOTAL, DP_PLACES.DPP_CHB_GTOTAL), PG.TOTAL, , "Enter the " & t & "grand total count down start", "Grand Total Count Down Start", SCR)
            Next

            ' dual meter math channel (Ch C) and the quadrature mode of two pulse inputs
            add_frame("QuadMode", UINT, .cboQuadMode, 0, PG.PULSE, , "Select the quadrature mode", "Quad Mode", SCR)
            add_frame("Math", UINT, .cboMath, 0, PG.DUAL, , "Select the Ch C math function", "Math Function", SCR)
            add_frame("Adder", FLT, .txtAdder, DP_PLACES.DPP_NONE, PG.DUAL, , "Enter the Ch C adder", "Adder", SCR)
            add_frame("Factor", FLT, .txtFactor, DP_PLACES.DPP_NONE, PG.DUAL, "1", "Enter the Ch C factor", "Factor", SCR)

            ' strain gauge: tare, auto zero (its radios are set from AutoZeroThreshold) and units
            add_frame("TareTypeFlag", UINT, .cboTareMode, 0, PG.STRAIN, , "Select the tare mode", "Tare Mode")
            add_frame("ProgTareValue", FLT, .txtProgTare, DP_PLACES.DPP_RATE, PG.STRAIN, , "Enter the programmed tare", "Programmed Tare", SCR)
            add_frame("AutoZeroOnOff", UINT, .Panel7, 0, PG.STRAIN, , , "Auto Zero")
            add_frame("AutoZeroThreshold", FLT, .txtAZThreshold, DP_PLACES.DPP_RATE, PG.STRAIN, , "Enter the auto zero threshold", "Auto Zero Threshold", SCR)
            add_frame("BipolarMode", UINT, .Panel4, 0, PG.STRAIN)
            add_frame("Units", UINT, .cboUnits, 0, PG.STRAIN, , "Select the units", "Units", ARR)
            add_frame("Rounding", UINT, .cboRounding, 0, PG.STRAIN, , "Select the display rounding", "Rounding", SCR)

            ' units text: 6 frames a field, one character each; only the "Disp" frame shows it
            Dim unitName() As String = {"EngUnits", "CHB EngUnits", "CHC EngUnits", "CHA TotalUnits", "CHA GTotalUnits", _
                                        "CHB TotalUnits", "CHB GTotalUnits", "CustomUnits"}
            Dim unitCtl() As Control = {.txtEngUnits, .txtCHBUnits, .txtCHCUnits, .txtCHATotalUnits, .txtCHAGTotalUnits, _
                                        .txtCHBTotalUnits, .txtCHBGTotalUnits, .txtEngUnits}
            Dim unitGrp() As PG = {PG.AllModels, PG.DUAL, PG.DUAL, PG.TOTAL, PG.TOTAL, PG.TOTAL, PG.TOTAL, PG.STRAIN}
            Dim unitLabel() As String = {"Units", "Units", "Units", "Total Units", "Grand Total Units", "Total Units", "Grand Total Units", "Units"}
            For n = 0 To unitName.Length - 1
                add_frame(unitName(n) & " Disp", CHR1, unitCtl(n), 0, unitGrp(n), " ", "Enter the units text", unitLabel(n), ARR)
                For k = 2 To 6
                    add_frame(unitName(n) & " D" & k, CHR1, unitCtl(n), 0, unitGrp(n), " ")
                Next
            Next

            ' analog outputs 1 to 3; outputs and break in mA with 3 places, 32000 = break ignored
            Dim aout()() As Control = {New Control() {.cboAoutSource, .txtAoutDisp_1, .txtAoutDisp_2, .txtAoutOutput_1, .txtAoutOutput_2, .txtAoutBreak}, _
                                       New Control() {.cboCH2AoutSource, .txtCH2AoutDisp_1, .txtCH2AoutDisp_2, .txtCH2AoutOutput_1, .txtCH2AoutOutput_2, .txtCH2AoutBreak}, _
                                       New Control() {.cboCH3AoutSource, .txtCH3AoutDisp_1, .txtCH3AoutDisp_2, .txtCH3AoutOutput_1, .txtCH3AoutOutput_2, .txtCH3AoutBreak}}
            For n = 0 To 2
                chan = IIf(n = 0, "", "CH" & (n + 1) & " ")
                add_frame(chan & "AoutSource", UINT, aout(n)(0), 0, PG.AllModels, , "Select the analog output source", "Source", SCR)
                add_frame(chan & "AoutDisplay_1", FLT, aout(n)(1), DP_PLACES.DPP_AOUT_DISP, PG.AllModels, "0", "Enter display value 1", "Display 1", SCR)
                add_frame(chan & "AoutDisplay_2", FLT, aout(n)(2), DP_PLACES.DPP_AOUT_DISP, PG.AllModels, "100", "Enter display value 2", "Display 2", SCR)
                add_frame(chan & "AoutOutput_1", UINT, aout(n)(3), DP_PLACES.DPP_AOUT_OUTPUT, PG.AllModels, "4000", "Enter output value 1", "Output 1", SCR, " mA", , 0, 24000)
                add_frame(chan & "AoutOutput_2", UINT, aout(n)(4), DP_PLACES.DPP_AOUT_OUTPUT, PG.AllModels, "20000", "Enter output value 2", "Output 2", SCR, " mA", , 0, 24000)
                add_frame(chan & "AoutBreak", SINT, aout(n)(5), DP_PLACES.DPP_AOUT_OUTPUT, PG.AllModels, "32000", "Enter the output on input break", "Output on Break", SCR, " mA", , 0, 24000)
            Next
            add_frame("AoutORange", UINT, .txtAoutORange, DP_PLACES.DPP_AOUT_OUTPUT, PG.AllModels, , "Enter the output over range", "Output Over Range", SCR, " mA", , 0, 24000)
            add_frame("AoutURange", UINT, .txtAoutURange, DP_PLACES.DPP_AOUT_OUTPUT, PG.AllModels, , "Enter the output under range", "Output Under Range", SCR, " mA", , 0, 24000)
            add_frame("AoutMax", UINT, .txtAoutMax, DP_PLACES.DPP_AOUT_OUTPUT, PG.AllModels, , "Enter the output maximum", "Output Maximum", SCR, " mA", , 0, 24000)
            add_frame("AoutMin", UINT, .txtAoutMin, DP_PLACES.DPP_AOUT_OUTPUT, PG.AllModels, , "Enter the output minimum", "Output Minimum", SCR, " mA", , 0, 24000)

            ' relays: 6 frames a relay from "Array R1 Mode", Mode/SetP/ResetP first (get_DP_value)
            For n = 1 To MAX_RELAYS
                Dim tab As Control = IIf(n <= 4, .Relays_1_4, .Relays_5_8)
                Dim r As String = "Array R" & n & " "
                add_frame(r & "Mode", UINT, tab, 0, PG.AllModels, , "Relay " & n, "Relay " & n, , , True)
                add_frame(r & "SetP", FLT, tab, DP_PLACES.DPP_RELAY, PG.AllModels, , "Relay " & n, "     Set Point")
                add_frame(r & "ResetP", FLT, tab, DP_PLACES.DPP_RELAY, PG.AllModels, , "Relay " & n, "     Reset Point")
                add_frame(r & "OnDelay", UINT, tab, 1, PG.AllModels, , "Relay " & n, "     On Delay", , " sec", , 0, 9999)
                add_frame(r & "OffDelay", UINT, tab, 1, PG.AllModels, , "Relay " & n, "     Off Delay", , " sec", , 0, 9999)
                add_frame(r & "Sample", FLT, tab, 1, PG.AllModels, , "Relay " & n, "     Sample Time", , " sec", , 0, 9999)
            Next
            For n = 2 To MAX_RELAYS
                add_frame("Preclose R" & n, FLT, IIf(n <= 4, .Relays_1_4, .Relays_5_8), DP_PLACES.DPP_PRECLOSE, PG.BATCH, , , "     Preclose")
            Next

            ' function keys, then the digital inputs right after them (fix_FkeyDIOs), outputs
            For n = 1 To 4
                add_frame("Array F" & n, UINT, .panFuncKey, 0, PG.AllModels, , "Function key " & n, "Function Keys", ARR)
            Next
            For n = 1 To MAX_DIGIO
                add_frame("Array I" & n, UINT, .panDigIn, 0, PG.AllModels, , "Digital input " & n, "Digital Inputs", ARR)
            Next
            For n = 1 To MAX_DIGIO
                add_frame("Array O" & n, UINT, .panDigOut, 0, PG.AllModels, , "Digital output " & n, "Digital Outputs", ARR)
            Next

            ' manual control; send_manual_data(17, "Array M1") sends M1..M8, D1..D8, AoutManual
            add_frame("ManualState", UINT, .panManControl, 0, PG.AllModels, , , "Control Mode")
            For n = 1 To MAX_RELAYS
                add_frame("Array M" & n, UINT, .panManRelays, 0, PG.AllModels, , , "Manual Relays", ARR)
            Next
            For n = 1 To MAX_DIGIO
                add_frame("Array D" & n, UINT, .panManRelays, 0, PG.AllModels, , , "Manual Digital Outputs", ARR)
            Next
            add_frame("AoutManual", UINT, .txtManAout, DP_PLACES.DPP_AOUT_OUTPUT, PG.AllModels, , , "Manual Analog Output", SCR, " mA", , 0, 24000)
            MaxRegisters = mapIndex

            '*** SCALE TABLES: 32 display values, 32 inputs, a USE frame; 8 + 8 + 1 for PV2.
            ' Pri MA and Pri V, PV2 MA and PV2 V, CHB MA and CHB V lie next to each other, so each
            ' pair is covered by one transfer (130, 34, 130) and each single table by 65 or 17.
            mapReg = 2001
            For Each field In New String() {"Pri MA", "Pri V", "Pri P", "PV2 MA", "PV2 V", "CHB MA", "CHB V", "CHB P"}
                Dim points As Integer = IIf(InStr(field, "PV2") = 1, 8, 32)
                Dim grid As Control
                Dim grp As PG
                Dim dispDP As Byte = DP_PLACES.DPP_RATE
                Dim inLo As String = "0", inHi As String = "10"
                If InStr(field, "PV2") = 1 Then dispDP = DP_PLACES.DPP_PV2
                If InStr(field, "CHB") = 1 Then dispDP = DP_PLACES.DPP_CHB
                If InStr(field, " MA") <> 0 Then
                    inLo = "4" : inHi = "20"
                ElseIf InStr(field, " P") <> 0 Then
                    inHi = "1000"
                End If
                Select Case field
                    Case "Pri MA" : grid = .dgvPrimaryScale : grp = PG.noTEMP_noSTRN_noPULSE
                    Case "Pri V" : grid = .dgvPriVScale : grp = PG.noTEMP_noPULSE
                    Case "Pri P" : grid = .dgvPriVScale : grp = PG.PULSE
                    Case "PV2 MA" : grid = .dgvPV2Scale : grp = PG.PV2
                    Case "PV2 V" : grid = .dgvPV2VScale : grp = PG.PV2
                    Case "CHB MA" : grid = .dgvPV2Scale : grp = PG.DUAL
                    Case "CHB V" : grid = .dgvPV2VScale : grp = PG.DUAL
                    Case Else : grid = .dgvPV2VScale : grp = PG.PULSE
                End Select
                For k = 1 To points
                    add_frame(field & " Disp" & k, FLT, grid, dispDP, grp, IIf(k = 1, "0", IIf(k = 2, "100", "")), , _
                              IIf(InStr(field, "CHB") = 1, "Scale", IIf(InStr(field, "PV2") = 1, "PV2 Scale", "PV/Rate Scale")), ARR)
                Next
                For k = 1 To points
                    add_frame(field & " Inp" & k, FLT, grid, IIf(InStr(field, " P") <> 0, DP_PLACES.DPP_DIAM_LEN, DP_PLACES.DPP_SCALE_INP), grp, _
                              IIf(k = 1, inLo, IIf(k = 2, inHi, "")))
                Next
                add_frame("USE " & UCase(field), UINT, grid, 0, grp)
            Next
            ScaleRegisters = mapIndex - MaxRegisters
        End With

        '*** READ-ONLY BLOCK: start_req(ROnlyRegisters, "Sfwr ID"); two characters a frame
        mapRW = READ_WRITE.RW_READONLY
        mapReg = 1001
        StartROnly = mapIndex
        ' the software ID shows "SFT" & this frame & the first character of the next one
        add_frame("Sfwr ID", STRG, MVConfig.txtSfwrID, 0, PG.AllModels, "00")
        add_frame("Sfwr I2", STRG, MVConfig.txtSfwrID, 0, PG.AllModels, "00")
        add_frame("SfwrRev Disp", STRG, MVConfig.txtSfwrRev, 0, PG.AllModels)
        add_frame("SerNum Disp", STRG, MVConfig.txtSerNum, 0, PG.AllModels)
        For k = 2 To 8
            add_frame("SerNum D" & k, STRG, MVConfig.txtSerNum, 0, PG.AllModels)
        Next
        add_frame("IntFmwrRev_1", SINT, MVConfig.panInfo, 0, PG.AllModels)
        EndROnly = mapIndex - 1
        ROnlyRegisters = EndROnly - StartROnly + 1

        '*** LIVE VALUES the Monitor reads, named as its item lists (init_cbo); "PV" is "Rate".
        ' The Channel A names, PV1 and Net are the same registers relocated after the block.
        liveStart = mapIndex
        For Each field In New String() {"Rate|6", "PV2|10", "Total|7", "Grand Total|8", "Max|6", "Min|6", _
                                        "Channel B|15", "Channel B Total|17", "Channel B Grand Total|18", "Channel B Max|15", "Channel B Min|15", _
                                        "Channel C|16", "Channel C Max|16", "Channel C Min|16", "Gross|6", "Milli Volt|3", "PV %|1"}
            add_frame(Split(field, "|")(0), LNG, Nothing, CByte(Split(field, "|")(1)), PG.AllModels)
        Next
        ' relay states, bit n for relay n + 1 (set_alarm_status)
        add_frame("Relay Status", UINT, Nothing, 0, PG.AllModels)
        MonRegisters = mapIndex - liveStart
        n = mapReg
        For Each field In New String() {"Channel A|0", "PV1|0", "Net|0", "Channel A Total|2", "Channel A Grand Total|3", "Channel A Max|4", "Channel A Min|5"}
            k = liveStart + CInt(Split(field, "|")(1))
            mapReg = ActiveTemplate(k).Register
            add_frame(Split(field, "|")(0), LNG, Nothing, ActiveTemplate(k).DPPLaces, PG.AllModels)
        Next
        ' the relay set points of the monitor lists are the relays' SetP registers, in free format
        For k = 0 To liveStart - 1
            If InStr(ActiveTemplate(k).Name, "Array R") = 1 And InStr(ActiveTemplate(k).Name, " SetP") <> 0 Then
                mapReg = ActiveTemplate(k).Register
                add_frame("Relay " & Mid(ActiveTemplate(k).Name, 8, 1) & " SP", FLT, Nothing, DP_PLACES.DPP_NONE, PG.AllModels)
            End If
        Next
        mapReg = n

        '*** PASSWORDS, read together by get_block_data(5, "PassWord1"), sent one at a time
        mapRW = READ_WRITE.RW_READWRITE
        For Each field In New String() {"PassWord1", "PassWord2", "PassWord3", "PassWordTot", "PassWordGTot"}
            add_frame(field, FLT, Nothing, 0, PG.AllModels)
        Next
        PWRegiters = 5

        '*** COMMANDS: written 1 (tare, resets) or &HFF00 (Meter Defaults); the tare frames are
        ' also read, byte 0 <> 0 meaning tared (place_all)
        For Each field In New String() {"Tare Set", "CHB Tare Set", "Tare Reset", "Reset Total", "Reset GTotal", _
                                        "CHB Reset Total", "CHB Reset GTotal", "Meter Defaults"}
            mapRW = IIf(InStr(field, "Tare Set") <> 0, READ_WRITE.RW_READWRITE, READ_WRITE.RW_WRITEONLY)
            add_frame(field, UINT, Nothing, 0, PG.AllModels)
        Next

        ' scratch record for reading data files; never transferred
        mapReg = 0
        mapRW = READ_WRITE.RW_READWRITE
        add_frame("END_ARRAY", DATA_TYPES.DT_NONE, Nothing, 0, PG.PD_NONE)
        TotalRegisters = mapIndex - 1

        ' the template defaults are the data until a meter or a file gives other values
        For n = 0 To TotalRegisters
            If ActiveTemplate(n).DefaultValue <> "" Then
                ActiveData(n).StrValue = ActiveTemplate(n).DefaultValue
                Select Case ActiveTemplate(n).DataFormat
                    Case DATA_TYPES.DT_FLOAT
                        bytes = BitConverter.GetBytes(CSng(ActiveTemplate(n).DefaultValue))
                    Case DATA_TYPES.DT_STRING
                        ' first character in the high byte of the register
                        bytes = New Byte() {Asc(Mid(ActiveTemplate(n).DefaultValue, 2, 1)), Asc(ActiveTemplate(n).DefaultValue)}
                    Case DATA_TYPES.DT_CHAR
                        bytes = New Byte() {Asc(ActiveTemplate(n).DefaultValue)}
                    Case Else
                        bytes = BitConverter.GetBytes(CInt(ActiveTemplate(n).DefaultValue))
                End Select
                Array.Copy(bytes, ActiveData(n).ByteValue, bytes.Length)
            End If
        Next

        ' Print order. The KEY_ markers open the sections PrintConfig prints: channel A, B and C,
        ' the general settings, analog outputs 1 to 3, then the relays and I/O.
        Dim prt As New List(Of String)
        prt.AddRange(New String() {"KEY_CHA", "InputMode", "RateDP", "PV2DP", "TotalDP", "GTotalDP", "EngUnits Disp", _
                                   "CHA TotalUnits Disp", "CHA GTotalUnits Disp", "Units", "TareTypeFlag", "ProgTareValue", _
                                   "AutoZeroOnOff", "AutoZeroThreshold", "Rounding", "Function", "Exponent", "Diameter", "Length", _
                                   "Inch cm", "KFactor", "Pri MA Disp1", "Pri V Disp1", "Pri P Disp1", "PV2 MA Disp1", "PV2 V Disp1", _
                                   "FilterValue", "BypassValue", "CutoffValue", "LowGate", "HighGate", "Adjust", "RTDTotal"})
        For n = 0 To 1
            chan = IIf(n = 0, "", "CHB ")
            If n = 1 Then
                prt.AddRange(New String() {"KEY_CHB", "CHB InputMode", "CHB RateDP", "CHB TotalDP", "CHB GTotalDP", "CHB EngUnits Disp", _
                                           "CHB TotalUnits Disp", "CHB GTotalUnits Disp", "CHB Function", "CHB Exponent", "CHB Diameter", _
                                           "CHB Length", "CHB Inch cm", "CHB KFactor", "CHB MA Disp1", "CHB V Disp1", "CHB P Disp1", _
                                           "CHB FilterValue", "CHB BypassValue", "CHB CutoffValue", "QuadMode"})
            End If
            prt.AddRange(New String() {chan & "TotalTimeBase", chan & "TotalConvFactor", chan & "TotalResetMode", chan & "TotalResetDelay", _
                                       chan & "GTotalTimeBase", chan & "GTotalConvFactor", chan & "GTotalResetMode", chan & "GTotalResetDelay", _
                                       chan & "TotalUpDown", chan & "TCountDownStart", chan & "GTotalUpDown", chan & "GTCountDownStart"})
        Next
        prt.AddRange(New String() {"KEY_CHC", "CHC RateDP", "CHC EngUnits Disp", "Math", "Adder", "Factor", _
                                   "KEY_OPEN_1", "MainDisplay", "SmallDisplay", "DisplayIntensity"})
        For n = 0 To 2
            chan = IIf(n = 0, "", "CH" & (n + 1) & " ")
            prt.AddRange(New String() {"KEY_AOUT_" & (n + 1), chan & "AoutSource", chan & "AoutDisplay_1", chan & "AoutOutput_1", _
                                       chan & "AoutDisplay_2", chan & "AoutOutput_2", chan & "AoutBreak"})
            If n = 0 Then prt.AddRange(New String() {"AoutORange", "AoutURange", "AoutMax", "AoutMin"})
        Next
        prt.Add("KEY_OPEN_2")
        For n = 1 To MAX_RELAYS
            For Each field In New String() {"Mode", "SetP", "ResetP", "OnDelay", "OffDelay", "Sample"}
                prt.Add("Array R" & n & " " & field)
            Next
            If n > 1 Then prt.Add("Preclose R" & n)
        Next
        prt.AddRange(New String() {"Array F1", "Array I1", "Array O1", "ManualState", "Array M1", "Array D1", "AoutManual"})
        PrintList = prt.ToArray()
    End Sub

    ''' <summary>
    ''' Adds the next frame of the map at mapIndex with register mapReg and moves both on. The
    ''' optional values follow fill_record's order: DefaultValue, ToolTip, PrintLabel, PrintSource,
    ''' UnitsLabel, AddCRLF, Minvalue, Maxvalue, SecProcess.
    ''' </summary>
    Private Sub add_frame(ByVal name As String, ByVal fmt As DATA_TYPES, ByVal obj As Control, ByVal dp As Byte, ByVal grp As PG, _
                          Optional ByVal def As String = "", Optional ByVal tip As String = "", Optional ByVal label As String = "", _
                          Optional ByVal src As PRT_SRC = PRT_SRC.ACT_DATA, Optional ByVal units As String = "", Optional ByVal crlf As Boolean = False, _
                          Optional ByVal min As Single = -99999, Optional ByVal max As Single = 999999, Optional ByVal proc As PROC_TYPE = PROC_TYPE.PT_NONE)
        fill_record(mapIndex, name, mapReg, False, fmt, proc, mapRW, "", "", obj, def, min, max, dp, RM.RM_ALL, tip, label, units, grp, src, crlf)
        If mapReg <> 0 Then mapReg = mapReg + register_width(fmt)
    End Sub

    ''' <summary>
    ''' The registers a frame of this format takes: two for 32-bit types, one for all others.
    ''' </summary>
    Public Function register_width(ByVal fmt As DATA_TYPES) As Integer
        Select Case fmt
            Case DATA_TYPES.DT_FLOAT, DATA_TYPES.DT_LONG, DATA_TYPES.DT_ULONG
                Return 2
            Case Else
                Return 1
        End Select
    End Function

End Module
