' Rebuilds the option lists and index-translation tables for the configuration, custom monitor and
' analog output screens. Its inputs are the TotalMode, RelayCount and ProcLevelMode bytes in the
' active data frame and the MeterType_ tests. A first pass picks label arrays and parallel
' byte-code arrays for the displays and monitor items, then builds DisplayXlate from them plus an
' optional four-entry relay block. It loads the same sequence into the combo boxes, so a combo
' index and an xlate index name the same item. A second pass gives the same shared arrays new
' contents for the analog output sources, builds AoutDPList and AOutSrcXlate, and restores the
' three Aout selections. It then refills the math list for dual meters, resets the startup monitor
' defaults when the configuration changed, stores that configuration, and calls
' init_Func_DIO_arrays, set_cbo_index and calc_preset_close_index.
Option Strict Off
Option Explicit On
Partial Module MVUtilities

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its input comes from ActiveData, RelayCount,
    ''' RegMapRev and the meter-type predicates, and its output goes to module-level arrays and form
    ''' controls. It reassigns firstStr, firstValue, secondStr, secondValue and relayStr twice, so
    ''' each step that reads them must stay in its phase. The display combos and DisplayXlate belong
    ''' before the set point reassignment; the Aout combos and xlates belong after it.
    ''' </summary>
    Public Sub init_cbo()

        Dim j As Integer
        ' Byte copy of the TotalMode register. Dual meters test only its low two bits, while the
        ' batch, pulse and process branches compare the whole byte with 0 or 1.
        Dim TotalMode As Byte
        ' Relay count read from the data frame. It plays no part in choosing lists; it is only
        ' compared with MVStartupState.LastRelayDIOCount and then stored there to detect a
        ' configuration change. Whether the extra relay block is used depends on the separate
        ' RelayCount value.
        Dim relcount As Integer
        ' Width of the optional relay block inserted between the first and second lists: either 0
        ' or 4, nothing in between.
        Dim Rcount As Integer
        ' Read cursor into the source array a fill loop is copying. It is reset to 0 before each
        ' loop, while j carries the write position in the target.
        Dim DListIdx As Integer
        ' IList, JList and KList hold the three Aout source selections taken before those combos
        ' are cleared, so they can be put back once the new items are in.
        Dim IList As Integer
        Dim JList As Integer
        Dim KList As Integer
        Dim DispStart As Integer
        Dim arg As String
        Dim dfregindex As Integer
        ' Current ProcLevelMode byte. Strain meters treat 0 as the legacy single-PV layout and any
        ' other value as the PV1/PV2 layout. PV and process meters use the PV1/PV2 layout only
        ' when it equals 1.
        Dim last_proc_level As Integer
        ' Monitor-list position of the Max entry used for the default monitor items. As a local
        ' Byte it starts at 0 on every call and stays 0 for meter types the offset chain below
        ' does not cover.
        Dim PVOffset As Byte


        '
        'Remember the previous total mode
        '
        arg = "TotalMode"                                               'Get data from active Data Frame (not ReadModBus)
        ' get_dataframe_index maps the register name to a slot in ActiveData. Only byte 0 of that
        ' slot is read, so each of these settings is taken as a single byte.
        dfregindex = get_dataframe_index(arg)
        TotalMode = ActiveData(dfregindex).ByteValue(0)

        arg = "RelayCount"                                               'Get data from active Data Frame (not ReadModBus)
        dfregindex = get_dataframe_index(arg)
        relcount = ActiveData(dfregindex).ByteValue(0)

        '
        'For registers that have values assigned to particular locations
        'store the current selected location Key so that we can point to
        'the proper register information after possibly changing the meaning
        'of the locations.

        arg = "ProcLevelMode"
        dfregindex = get_dataframe_index(arg)
        ' The value chooses between the single-PV and PV1/PV2 tables below and is also one of the
        ' four values compared with MVStartupState at the end.
        last_proc_level = ActiveData(dfregindex).ByteValue(0)


        '
        'Load the arrays (saves time when refreshing)
        '

        Dim shared_names(3) As String
        shared_names(0) = "Relay 5 SP"
        shared_names(1) = "Relay 6 SP"
        shared_names(2) = "Relay 7 SP"
        shared_names(3) = "Relay 8 SP"

        ' relayStr and relayValue start out as the relay 5-8 setpoint labels and codes for the
        ' display and monitor combos. Both are overwritten later with the Aout set point names and
        ' offsets, after the display and monitor combos have been filled.
        relayStr = shared_names

        Dim shared_values(3) As Byte
        shared_values(0) = 5
        shared_values(1) = 6
        shared_values(2) = 7
        shared_values(3) = 8

        ' Codes 5-8 continue the 1-4 at the end of the relay section of each display firstValue
        ' table. With the relay block inserted, the relay setpoint entries of DisplayXlate
        ' therefore run 1 through 8 in a row.
        relayValue = shared_values

        ' Two entries appended only to cboSmallDisplay. They pair with the two codes, 21 and 23,
        ' that each display secondValue table carries past its last label, which is why those code
        ' tables are two entries longer than their secondStr counterparts.
        Dim small_disp_ext_labels(1) As String
        small_disp_ext_labels(0) = "Engineering Units"
        small_disp_ext_labels(1) = "Off"

        smallDispExtStr = small_disp_ext_labels

        ' Rcount is 4 only when RelayCount exceeds 4 and 0 otherwise. With RelayCount 8 it is 4;
        ' with RelayCount 4 it is 0, and the relay 5-8 entries are then left out of every combo
        ' and xlate built below.
        Rcount = 0
        If RelayCount > 4 Then
            Rcount = 4
        End If

        'Populate some label arrays that change based on current configuration

        If MeterType_DUAL() And MeterType_PULSE() Then
            ' The &H3S mask, a Short literal, reduces TotalMode to 0-3, so exactly one of the four
            ' branches runs for dual pulse meters. This dual pulse test has to stay ahead of the
            ' dual total and plain dual tests, which would also match. Each branch sets firstStr
            ' with firstValue, secondStr with secondValue, and the monitor lists firstMonStr and
            ' secondMonStr.
            If (TotalMode And &H3S) = 0 Then 'Dual Rate - Main display options
                Dim S2f_1_a(10) As String

                S2f_1_a(0) = "Ch A"
                S2f_1_a(1) = "Ch B"
                S2f_1_a(2) = "Ch C"
                S2f_1_a(3) = "Ch A & B"
                S2f_1_a(4) = "Ch A & C"
                S2f_1_a(5) = "Ch B & C"
                S2f_1_a(6) = "Ch A, B, & C"
                S2f_1_a(7) = "Relay 1 SP"
                S2f_1_a(8) = "Relay 2 SP"
                S2f_1_a(9) = "Relay 3 SP"
                S2f_1_a(10) = "Relay 4 SP"

                ' firstStr and firstValue are parallel: the label at index i is shown for the code
                ' at index i, so the two arrays must have the same length, 11 here.
                firstStr = S2f_1_a

                Dim S1f_1_a(10) As Byte

                S1f_1_a(0) = 0
                S1f_1_a(1) = 24
                S1f_1_a(2) = 26
                S1f_1_a(3) = 25
                S1f_1_a(4) = 41
                S1f_1_a(5) = 42
                S1f_1_a(6) = 43
                S1f_1_a(7) = 1
                S1f_1_a(8) = 2
                S1f_1_a(9) = 3
                S1f_1_a(10) = 4

                ' The first seven codes pair with the channel and channel-combination labels; the
                ' last four, 1-4, pair with Relay 1-4 SP. This layout of seven channel entries
                ' ahead of the relay codes recurs in every dual first table.
                firstValue = S1f_1_a

                Dim S2f_2_a(12) As String

                S2f_2_a(0) = "Ch A Max"
                S2f_2_a(1) = "Ch A Min"
                S2f_2_a(2) = "Ch A Max/Min"
                S2f_2_a(3) = "Ch B Max"
                S2f_2_a(4) = "Ch B Min"
                S2f_2_a(5) = "Ch B Max/Min"
                S2f_2_a(6) = "Ch C Max"
                S2f_2_a(7) = "Ch C Min"
                S2f_2_a(8) = "Ch C Max/Min"
                S2f_2_a(9) = "Ch A Rate/Units"
                S2f_2_a(10) = "Ch B Rate/Units"
                S2f_2_a(11) = "Ch C/Units"
                S2f_2_a(12) = "Modbus"

                secondStr = S2f_2_a

                ' Fifteen codes for thirteen labels. The first twelve pair with the channel
                ' labels, 18 sits beside Modbus, and the trailing 21 and 23 pair with the
                ' small-display extras appended later.
                Dim S1f_2_a(14) As Byte

                S1f_2_a(0) = 9
                S1f_2_a(1) = 10
                S1f_2_a(2) = 11
                S1f_2_a(3) = 27
                S1f_2_a(4) = 28
                S1f_2_a(5) = 29
                S1f_2_a(6) = 30
                S1f_2_a(7) = 31
                S1f_2_a(8) = 32
                S1f_2_a(9) = 33
                S1f_2_a(10) = 34
                S1f_2_a(11) = 35
                S1f_2_a(12) = 18
                S1f_2_a(13) = 21
                S1f_2_a(14) = 23

                secondValue = S1f_2_a

                Dim S2f_3_a(6) As String

                S2f_3_a(0) = "Channel A"
                S2f_3_a(1) = "Channel B"
                S2f_3_a(2) = "Channel C"
                S2f_3_a(3) = "Relay 1 SP"
                S2f_3_a(4) = "Relay 2 SP"
                S2f_3_a(5) = "Relay 3 SP"
                S2f_3_a(6) = "Relay 4 SP"

                ' Monitor lists carry labels only, with no code array. The monitor combos take
                ' firstMonStr, then the relay block, then secondMonStr, in that order.
                firstMonStr = S2f_3_a

                Dim S2f_5_a(6) As String

                S2f_5_a(0) = "Channel A Max"
                S2f_5_a(1) = "Channel A Min"
                S2f_5_a(2) = "Channel B Max"
                S2f_5_a(3) = "Channel B Min"
                S2f_5_a(4) = "Channel C Max"
                S2f_5_a(5) = "Channel C Min"
                S2f_5_a(6) = "None"

                ' Every dual branch uses this same seven-entry second monitor list. For dual
                ' meters the Max entry therefore sits right after the first monitor list and any
                ' relay block.
                secondMonStr = S2f_5_a


            ElseIf (TotalMode And &H3S) = 1 Then 'Dual totalize A/Rate - Main Display options
                ' Mode 1 inserts four Ch A total entries after the channel combinations. Their
                ' codes, 13-16, sit between the combination codes and the relay codes, so the
                ' relays move from positions 7-10 to 11-14.
                Dim S2f_1_b(14) As String

                S2f_1_b(0) = "Ch A"
                S2f_1_b(1) = "Ch B"
                S2f_1_b(2) = "Ch C"
                S2f_1_b(3) = "Ch A & B"
                S2f_1_b(4) = "Ch A & C"
                S2f_1_b(5) = "Ch B & C"
                S2f_1_b(6) = "Ch A, B, & C"
                S2f_1_b(7) = "Ch A Total"
                S2f_1_b(8) = "Ch A Grand Total"
                S2f_1_b(9) = "Ch A Rate/Total"
                S2f_1_b(10) = "Ch A Rate/GTotal"
                S2f_1_b(11) = "Relay 1 SP"
                S2f_1_b(12) = "Relay 2 SP"
                S2f_1_b(13) = "Relay 3 SP"
                S2f_1_b(14) = "Relay 4 SP"

                firstStr = S2f_1_b

                Dim S1f_1_b(14) As Byte

                S1f_1_b(0) = 0
                S1f_1_b(1) = 24
                S1f_1_b(2) = 26
                S1f_1_b(3) = 25
                S1f_1_b(4) = 41
                S1f_1_b(5) = 42
                S1f_1_b(6) = 43
                S1f_1_b(7) = 13
                S1f_1_b(8) = 14
                S1f_1_b(9) = 15
                S1f_1_b(10) = 16
                S1f_1_b(11) = 1
                S1f_1_b(12) = 2
                S1f_1_b(13) = 3
                S1f_1_b(14) = 4

                firstValue = S1f_1_b

                Dim S2f_2_b(13) As String

                S2f_2_b(0) = "Ch A Max"
                S2f_2_b(1) = "Ch A Min"
                S2f_2_b(2) = "Ch A Max/Min"
                S2f_2_b(3) = "Ch B Max"
                S2f_2_b(4) = "Ch B Min"
                S2f_2_b(5) = "Ch B Max/Min"
                S2f_2_b(6) = "Ch C Max"
                S2f_2_b(7) = "Ch C Min"
                S2f_2_b(8) = "Ch C Max/Min"
                S2f_2_b(9) = "Ch A Rate/Units"
                S2f_2_b(10) = "Ch B Rate/Units"
                S2f_2_b(11) = "Ch C/Units"
                S2f_2_b(12) = "Ch A Total/Units"
                S2f_2_b(13) = "Modbus"


                secondStr = S2f_2_b

                ' Sixteen codes for fourteen labels. 52 pairs with Ch A Total/Units, 18 with
                ' Modbus, and the trailing 21 and 23 serve the small-display extras.
                Dim S1f_2_b(15) As Byte

                S1f_2_b(0) = 9
                S1f_2_b(1) = 10
                S1f_2_b(2) = 11
                S1f_2_b(3) = 27
                S1f_2_b(4) = 28
                S1f_2_b(5) = 29
                S1f_2_b(6) = 30
                S1f_2_b(7) = 31
                S1f_2_b(8) = 32
                S1f_2_b(9) = 33
                S1f_2_b(10) = 34
                S1f_2_b(11) = 35
                S1f_2_b(12) = 52
                S1f_2_b(13) = 18
                S1f_2_b(14) = 21
                S1f_2_b(15) = 23

                secondValue = S1f_2_b

                Dim S2f_3_b(8) As String

                S2f_3_b(0) = "Channel A"
                S2f_3_b(1) = "Channel B"
                S2f_3_b(2) = "Channel C"
                S2f_3_b(3) = "Channel A Total"
                S2f_3_b(4) = "Channel A Grand Total"
                S2f_3_b(5) = "Relay 1 SP"
                S2f_3_b(6) = "Relay 2 SP"
                S2f_3_b(7) = "Relay 3 SP"
                S2f_3_b(8) = "Relay 4 SP"

                firstMonStr = S2f_3_b

                Dim S2f_5_b(6) As String

                S2f_5_b(0) = "Channel A Max"
                S2f_5_b(1) = "Channel A Min"
                S2f_5_b(2) = "Channel B Max"
                S2f_5_b(3) = "Channel B Min"
                S2f_5_b(4) = "Channel C Max"
                S2f_5_b(5) = "Channel C Min"
                S2f_5_b(6) = "None"

                secondMonStr = S2f_5_b

            ElseIf (TotalMode And &H3S) = 2 Then 'Dual totalize B/Rate - Main Display options
                ' Mode 2 mirrors mode 1 for channel B. The label positions are the same, with
                ' codes 44-47 in place of 13-16.
                Dim S2f_1_c(14) As String

                S2f_1_c(0) = "Ch A"
                S2f_1_c(1) = "Ch B"
                S2f_1_c(2) = "Ch C"
                S2f_1_c(3) = "Ch A & B"
                S2f_1_c(4) = "Ch A & C"
                S2f_1_c(5) = "Ch B & C"
                S2f_1_c(6) = "Ch A, B, & C"
                S2f_1_c(7) = "Ch B Total"
                S2f_1_c(8) = "Ch B Grand Total"
                S2f_1_c(9) = "Ch B Rate/Total"
                S2f_1_c(10) = "Ch B Rate/GTotal"
                S2f_1_c(11) = "Relay 1 SP"
                S2f_1_c(12) = "Relay 2 SP"
                S2f_1_c(13) = "Relay 3 SP"
                S2f_1_c(14) = "Relay 4 SP"

                firstStr = S2f_1_c

                Dim S1f_1_c(14) As Byte

                S1f_1_c(0) = 0
                S1f_1_c(1) = 24
                S1f_1_c(2) = 26
                S1f_1_c(3) = 25
                S1f_1_c(4) = 41
                S1f_1_c(5) = 42
                S1f_1_c(6) = 43
                S1f_1_c(7) = 44
                S1f_1_c(8) = 45
                S1f_1_c(9) = 46
                S1f_1_c(10) = 47
                S1f_1_c(11) = 1
                S1f_1_c(12) = 2
                S1f_1_c(13) = 3
                S1f_1_c(14) = 4

                firstValue = S1f_1_c

                Dim S2f_2_c(13) As String

                S2f_2_c(0) = "Ch A Max"
                S2f_2_c(1) = "Ch A Min"
                S2f_2_c(2) = "Ch A Max/Min"
                S2f_2_c(3) = "Ch B Max"
                S2f_2_c(4) = "Ch B Min"
                S2f_2_c(5) = "Ch B Max/Min"
                S2f_2_c(6) = "Ch C Max"
                S2f_2_c(7) = "Ch C Min"
                S2f_2_c(8) = "Ch C Max/Min"
                S2f_2_c(9) = "Ch A Rate/Units"
                S2f_2_c(10) = "Ch B Rate/Units"
                S2f_2_c(11) = "Ch C/Units"
                S2f_2_c(12) = "Ch B Total/Units"
                S2f_2_c(13) = "Modbus"


                secondStr = S2f_2_c

                ' Same layout as the mode 1 second table, with 53 at the Ch B Total/Units position
                ' instead of 52.
                Dim S1f_2_c(15) As Byte

                S1f_2_c(0) = 9
                S1f_2_c(1) = 10
                S1f_2_c(2) = 11
                S1f_2_c(3) = 27
                S1f_2_c(4) = 28
                S1f_2_c(5) = 29
                S1f_2_c(6) = 30
                S1f_2_c(7) = 31
                S1f_2_c(8) = 32
                S1f_2_c(9) = 33
                S1f_2_c(10) = 34
                S1f_2_c(11) = 35
                S1f_2_c(12) = 53
                S1f_2_c(13) = 18
                S1f_2_c(14) = 21
                S1f_2_c(15) = 23

                secondValue = S1f_2_c

                Dim S2f_3_c(8) As String

                S2f_3_c(0) = "Channel A"
                S2f_3_c(1) = "Channel B"
                S2f_3_c(2) = "Channel C"
                S2f_3_c(3) = "Channel B Total"
                S2f_3_c(4) = "Channel B Grand Total"
                S2f_3_c(5) = "Relay 1 SP"
                S2f_3_c(6) = "Relay 2 SP"
                S2f_3_c(7) = "Relay 3 SP"
                S2f_3_c(8) = "Relay 4 SP"

                firstMonStr = S2f_3_c

                Dim S2f_5_c(6) As String

                S2f_5_c(0) = "Channel A Max"
                S2f_5_c(1) = "Channel A Min"
                S2f_5_c(2) = "Channel B Max"
                S2f_5_c(3) = "Channel B Min"
                S2f_5_c(4) = "Channel C Max"
                S2f_5_c(5) = "Channel C Min"
                S2f_5_c(6) = "None"

                secondMonStr = S2f_5_c

            ElseIf (TotalMode And &H3S) = 3 Then 'Dual totalize both total and rate - Main Display options
                ' Mode 3 carries both channels' totals, A then B for each kind. The codes
                ' therefore alternate 13, 44, 14, 45, 15, 46, 16, 47 in step with the labels, and
                ' the relays move to positions 15-18.
                Dim S2f_1_d(18) As String

                S2f_1_d(0) = "Ch A"
                S2f_1_d(1) = "Ch B"
                S2f_1_d(2) = "Ch C"
                S2f_1_d(3) = "Ch A & B"
                S2f_1_d(4) = "Ch A & C"
                S2f_1_d(5) = "Ch B & C"
                S2f_1_d(6) = "Ch A, B, & C"
                S2f_1_d(7) = "Ch A Total"
                S2f_1_d(8) = "Ch B Total"
                S2f_1_d(9) = "Ch A Grand Total"
                S2f_1_d(10) = "Ch B Grand Total"
                S2f_1_d(11) = "Ch A Rate/Total"
                S2f_1_d(12) = "Ch B Rate/Total"
                S2f_1_d(13) = "Ch A Rate/GTotal"
                S2f_1_d(14) = "Ch B Rate/GTotal"
                S2f_1_d(15) = "Relay 1 SP"
                S2f_1_d(16) = "Relay 2 SP"
                S2f_1_d(17) = "Relay 3 SP"
                S2f_1_d(18) = "Relay 4 SP"

                firstStr = S2f_1_d

                Dim S1f_1_d(18) As Byte

                S1f_1_d(0) = 0
                S1f_1_d(1) = 24
                S1f_1_d(2) = 26
                S1f_1_d(3) = 25
                S1f_1_d(4) = 41
                S1f_1_d(5) = 42
                S1f_1_d(6) = 43
                S1f_1_d(7) = 13
                S1f_1_d(8) = 44
                S1f_1_d(9) = 14
                S1f_1_d(10) = 45
                S1f_1_d(11) = 15
                S1f_1_d(12) = 46
                S1f_1_d(13) = 16
                S1f_1_d(14) = 47
                S1f_1_d(15) = 1
                S1f_1_d(16) = 2
                S1f_1_d(17) = 3
                S1f_1_d(18) = 4

                firstValue = S1f_1_d

                Dim S2f_2_d(16) As String

                S2f_2_d(0) = "Ch A Max"
                S2f_2_d(1) = "Ch A Min"
                S2f_2_d(2) = "Ch A Max/Min"
                S2f_2_d(3) = "Ch B Max"
                S2f_2_d(4) = "Ch B Min"
                S2f_2_d(5) = "Ch B Max/Min"
                S2f_2_d(6) = "Ch C Max"
                S2f_2_d(7) = "Ch C Min"
                S2f_2_d(8) = "Ch C Max/Min"
                S2f_2_d(9) = "Ch A Rate/Units"
                S2f_2_d(10) = "Ch B Rate/Units"
                S2f_2_d(11) = "Ch C/Units"
                S2f_2_d(12) = "Ch A Total/Units"
                S2f_2_d(13) = "Ch B Total/Units"
                S2f_2_d(14) = "Ch A & B Total"
                S2f_2_d(15) = "Ch A, B, & C Total"
                S2f_2_d(16) = "Modbus"


                secondStr = S2f_2_d

                ' Nineteen codes for seventeen labels. 52 and 53 pair with the per-channel totals
                ' and 50 and 51 with the combined totals, followed by 18, 21 and 23 as in the
                ' other tables.
                Dim S1f_2_d(18) As Byte

                S1f_2_d(0) = 9
                S1f_2_d(1) = 10
                S1f_2_d(2) = 11
                S1f_2_d(3) = 27
                S1f_2_d(4) = 28
                S1f_2_d(5) = 29
                S1f_2_d(6) = 30
                S1f_2_d(7) = 31
                S1f_2_d(8) = 32
                S1f_2_d(9) = 33
                S1f_2_d(10) = 34
                S1f_2_d(11) = 35
                S1f_2_d(12) = 52
                S1f_2_d(13) = 53
                S1f_2_d(14) = 50
                S1f_2_d(15) = 51
                S1f_2_d(16) = 18
                S1f_2_d(17) = 21
                S1f_2_d(18) = 23

                secondValue = S1f_2_d

                Dim S2f_3_d(10) As String

                S2f_3_d(0) = "Channel A"
                S2f_3_d(1) = "Channel B"
                S2f_3_d(2) = "Channel C"
                S2f_3_d(3) = "Channel A Total"
                S2f_3_d(4) = "Channel B Total"
                S2f_3_d(5) = "Channel A Grand Total"
                S2f_3_d(6) = "Channel B Grand Total"
                S2f_3_d(7) = "Relay 1 SP"
                S2f_3_d(8) = "Relay 2 SP"
                S2f_3_d(9) = "Relay 3 SP"
                S2f_3_d(10) = "Relay 4 SP"

                firstMonStr = S2f_3_d

                Dim S2f_5_d(6) As String

                S2f_5_d(0) = "Channel A Max"
                S2f_5_d(1) = "Channel A Min"
                S2f_5_d(2) = "Channel B Max"
                S2f_5_d(3) = "Channel B Min"
                S2f_5_d(4) = "Channel C Max"
                S2f_5_d(5) = "Channel C Min"
                S2f_5_d(6) = "None"

                secondMonStr = S2f_5_d

            End If


        ElseIf MeterType_DUAL() And MeterType_TOTAL() Then
            ' Dual total meters that failed the dual pulse test land here. For the same masked
            ' mode, the first and monitor lists repeat those of the dual pulse branch; the second
            ' lists differ by adding gross and net entries.
            If (TotalMode And &H3S) = 0 Then 'Dual Rate - Main display options
                Dim S2f_1_a(10) As String

                S2f_1_a(0) = "Ch A"
                S2f_1_a(1) = "Ch B"
                S2f_1_a(2) = "Ch C"
                S2f_1_a(3) = "Ch A & B"
                S2f_1_a(4) = "Ch A & C"
                S2f_1_a(5) = "Ch B & C"
                S2f_1_a(6) = "Ch A, B, & C"
                S2f_1_a(7) = "Relay 1 SP"
                S2f_1_a(8) = "Relay 2 SP"
                S2f_1_a(9) = "Relay 3 SP"
                S2f_1_a(10) = "Relay 4 SP"

                firstStr = S2f_1_a

                Dim S1f_1_a(10) As Byte

                S1f_1_a(0) = 0
                S1f_1_a(1) = 24
                S1f_1_a(2) = 26
                S1f_1_a(3) = 25
                S1f_1_a(4) = 41
                S1f_1_a(5) = 42
                S1f_1_a(6) = 43
                S1f_1_a(7) = 1
                S1f_1_a(8) = 2
                S1f_1_a(9) = 3
                S1f_1_a(10) = 4

                firstValue = S1f_1_a

                Dim S2f_2_a(16) As String

                S2f_2_a(0) = "Ch A Max"
                S2f_2_a(1) = "Ch A Min"
                S2f_2_a(2) = "Ch A Max/Min"
                S2f_2_a(3) = "Ch B Max"
                S2f_2_a(4) = "Ch B Min"
                S2f_2_a(5) = "Ch B Max/Min"
                S2f_2_a(6) = "Ch C Max"
                S2f_2_a(7) = "Ch C Min"
                S2f_2_a(8) = "Ch C Max/Min"
                S2f_2_a(9) = "Ch A Rate/Units"
                S2f_2_a(10) = "Ch B Rate/Units"
                S2f_2_a(11) = "Ch C/Units"
                S2f_2_a(12) = "Ch A Gross"
                S2f_2_a(13) = "Ch A Net/Gross"
                S2f_2_a(14) = "Ch B Gross"
                S2f_2_a(15) = "Ch B Net/Gross"

                S2f_2_a(16) = "Modbus"

                secondStr = S2f_2_a

                ' Codes 36, 37, 39 and 40 pair with Ch A Gross, Ch A Net/Gross, Ch B Gross and Ch
                ' B Net/Gross, ahead of 18, 21 and 23.
                Dim S1f_2_a(18) As Byte

                S1f_2_a(0) = 9
                S1f_2_a(1) = 10
                S1f_2_a(2) = 11
                S1f_2_a(3) = 27
                S1f_2_a(4) = 28
                S1f_2_a(5) = 29
                S1f_2_a(6) = 30
                S1f_2_a(7) = 31
                S1f_2_a(8) = 32
                S1f_2_a(9) = 33
                S1f_2_a(10) = 34
                S1f_2_a(11) = 35
                S1f_2_a(12) = 36
                S1f_2_a(13) = 37
                S1f_2_a(14) = 39
                S1f_2_a(15) = 40

                S1f_2_a(16) = 18
                S1f_2_a(17) = 21
                S1f_2_a(18) = 23
                secondValue = S1f_2_a

                Dim S2f_3_a(6) As String

                S2f_3_a(0) = "Channel A"
                S2f_3_a(1) = "Channel B"
                S2f_3_a(2) = "Channel C"
                S2f_3_a(3) = "Relay 1 SP"
                S2f_3_a(4) = "Relay 2 SP"
                S2f_3_a(5) = "Relay 3 SP"
                S2f_3_a(6) = "Relay 4 SP"

                firstMonStr = S2f_3_a

                Dim S2f_5_a(6) As String

                S2f_5_a(0) = "Channel A Max"
                S2f_5_a(1) = "Channel A Min"
                S2f_5_a(2) = "Channel B Max"
                S2f_5_a(3) = "Channel B Min"
                S2f_5_a(4) = "Channel C Max"
                S2f_5_a(5) = "Channel C Min"
                S2f_5_a(6) = "None"

                secondMonStr = S2f_5_a


            ElseIf (TotalMode And &H3S) = 1 Then 'Dual totalize A/Rate - Main display options
                ' With Ch A totalizing, the second list gets Ch A Total/Units (52) and keeps only
                ' channel B's gross and net entries (39, 40).
                Dim S2f_1_b(14) As String

                S2f_1_b(0) = "Ch A"
                S2f_1_b(1) = "Ch B"
                S2f_1_b(2) = "Ch C"
                S2f_1_b(3) = "Ch A & B"
                S2f_1_b(4) = "Ch A & C"
                S2f_1_b(5) = "Ch B & C"
                S2f_1_b(6) = "Ch A, B, & C"
                S2f_1_b(7) = "Ch A Total"
                S2f_1_b(8) = "Ch A Grand Total"
                S2f_1_b(9) = "Ch A Rate/Total"
                S2f_1_b(10) = "Ch A Rate/GTotal"
                S2f_1_b(11) = "Relay 1 SP"
                S2f_1_b(12) = "Relay 2 SP"
                S2f_1_b(13) = "Relay 3 SP"
                S2f_1_b(14) = "Relay 4 SP"

                firstStr = S2f_1_b

                Dim S1f_1_b(14) As Byte

                S1f_1_b(0) = 0
                S1f_1_b(1) = 24
                S1f_1_b(2) = 26
                S1f_1_b(3) = 25
                S1f_1_b(4) = 41
                S1f_1_b(5) = 42
                S1f_1_b(6) = 43
                S1f_1_b(7) = 13
                S1f_1_b(8) = 14
                S1f_1_b(9) = 15
                S1f_1_b(10) = 16
                S1f_1_b(11) = 1
                S1f_1_b(12) = 2
                S1f_1_b(13) = 3
                S1f_1_b(14) = 4

                firstValue = S1f_1_b

                Dim S2f_2_b(15) As String

                S2f_2_b(0) = "Ch A Max"
                S2f_2_b(1) = "Ch A Min"
                S2f_2_b(2) = "Ch A Max/Min"
                S2f_2_b(3) = "Ch B Max"
                S2f_2_b(4) = "Ch B Min"
                S2f_2_b(5) = "Ch B Max/Min"
                S2f_2_b(6) = "Ch C Max"
                S2f_2_b(7) = "Ch C Min"
                S2f_2_b(8) = "Ch C Max/Min"
                S2f_2_b(9) = "Ch A Rate/Units"
                S2f_2_b(10) = "Ch B Rate/Units"
                S2f_2_b(11) = "Ch C/Units"
                S2f_2_b(12) = "Ch A Total/Units"
                S2f_2_b(13) = "Ch B Gross"
                S2f_2_b(14) = "Ch B Net/Gross"

                S2f_2_b(15) = "Modbus"

                secondStr = S2f_2_b

                ' Eighteen codes for sixteen labels, following the same pattern: one entry per
                ' label, then 21 and 23 for the small-display extras.
                Dim S1f_2_b(17) As Byte

                S1f_2_b(0) = 9
                S1f_2_b(1) = 10
                S1f_2_b(2) = 11
                S1f_2_b(3) = 27
                S1f_2_b(4) = 28
                S1f_2_b(5) = 29
                S1f_2_b(6) = 30
                S1f_2_b(7) = 31
                S1f_2_b(8) = 32
                S1f_2_b(9) = 33
                S1f_2_b(10) = 34
                S1f_2_b(11) = 35
                S1f_2_b(12) = 52
                S1f_2_b(13) = 39
                S1f_2_b(14) = 40
                S1f_2_b(15) = 18
                S1f_2_b(16) = 21
                S1f_2_b(17) = 23
                secondValue = S1f_2_b

                Dim S2f_3_b(8) As String

                S2f_3_b(0) = "Channel A"
                S2f_3_b(1) = "Channel B"
                S2f_3_b(2) = "Channel C"
                S2f_3_b(3) = "Channel A Total"
                S2f_3_b(4) = "Channel A Grand Total"
                S2f_3_b(5) = "Relay 1 SP"
                S2f_3_b(6) = "Relay 2 SP"
                S2f_3_b(7) = "Relay 3 SP"
                S2f_3_b(8) = "Relay 4 SP"

                firstMonStr = S2f_3_b

                Dim S2f_5_b(6) As String

                S2f_5_b(0) = "Channel A Max"
                S2f_5_b(1) = "Channel A Min"
                S2f_5_b(2) = "Channel B Max"
                S2f_5_b(3) = "Channel B Min"
                S2f_5_b(4) = "Channel C Max"
                S2f_5_b(5) = "Channel C Min"
                S2f_5_b(6) = "None"

                secondMonStr = S2f_5_b

            ElseIf (TotalMode And &H3S) = 2 Then 'Dual totalize B/Rate - Main Display options
                ' With Ch B totalizing, the second list pairs 53 with Ch B Total/Units and keeps
                ' channel A's gross and net (36, 37).
                Dim S2f_1_c(14) As String

                S2f_1_c(0) = "Ch A"
                S2f_1_c(1) = "Ch B"
                S2f_1_c(2) = "Ch C"
                S2f_1_c(3) = "Ch A & B"
                S2f_1_c(4) = "Ch A & C"
                S2f_1_c(5) = "Ch B & C"
                S2f_1_c(6) = "Ch A, B, & C"
                S2f_1_c(7) = "Ch B Total"
                S2f_1_c(8) = "Ch B Grand Total"
                S2f_1_c(9) = "Ch B Rate/Total"
                S2f_1_c(10) = "Ch B Rate/GTotal"
                S2f_1_c(11) = "Relay 1 SP"
                S2f_1_c(12) = "Relay 2 SP"
                S2f_1_c(13) = "Relay 3 SP"
                S2f_1_c(14) = "Relay 4 SP"

                firstStr = S2f_1_c

                Dim S1f_1_c(14) As Byte

                S1f_1_c(0) = 0
                S1f_1_c(1) = 24
                S1f_1_c(2) = 26
                S1f_1_c(3) = 25
                S1f_1_c(4) = 41
                S1f_1_c(5) = 42
                S1f_1_c(6) = 43
                S1f_1_c(7) = 44
                S1f_1_c(8) = 45
                S1f_1_c(9) = 46
                S1f_1_c(10) = 47
                S1f_1_c(11) = 1
                S1f_1_c(12) = 2
                S1f_1_c(13) = 3
                S1f_1_c(14) = 4

                firstValue = S1f_1_c

                Dim S2f_2_c(15) As String

                S2f_2_c(0) = "Ch A Max"
                S2f_2_c(1) = "Ch A Min"
                S2f_2_c(2) = "Ch A Max/Min"
                S2f_2_c(3) = "Ch B Max"
                S2f_2_c(4) = "Ch B Min"
                S2f_2_c(5) = "Ch B Max/Min"
                S2f_2_c(6) = "Ch C Max"
                S2f_2_c(7) = "Ch C Min"
                S2f_2_c(8) = "Ch C Max/Min"
                S2f_2_c(9) = "Ch A Rate/Units"
                S2f_2_c(10) = "Ch B Rate/Units"
                S2f_2_c(11) = "Ch C/Units"
                S2f_2_c(12) = "Ch B Total/Units"
                S2f_2_c(13) = "Ch A Gross"
                S2f_2_c(14) = "Ch A Net/Gross"

                S2f_2_c(15) = "Modbus"

                secondStr = S2f_2_c

                Dim S1f_2_c(17) As Byte

                S1f_2_c(0) = 9
                S1f_2_c(1) = 10
                S1f_2_c(2) = 11
                S1f_2_c(3) = 27
                S1f_2_c(4) = 28
                S1f_2_c(5) = 29
                S1f_2_c(6) = 30
                S1f_2_c(7) = 31
                S1f_2_c(8) = 32
                S1f_2_c(9) = 33
                S1f_2_c(10) = 34
                S1f_2_c(11) = 35
                S1f_2_c(12) = 53
                S1f_2_c(13) = 36
                S1f_2_c(14) = 37
                S1f_2_c(15) = 18
                S1f_2_c(16) = 21
                S1f_2_c(17) = 23
                secondValue = S1f_2_c

                Dim S2f_3_c(8) As String

                S2f_3_c(0) = "Channel A"
                S2f_3_c(1) = "Channel B"
                S2f_3_c(2) = "Channel C"
                S2f_3_c(3) = "Channel B Total"
                S2f_3_c(4) = "Channel B Grand Total"
                S2f_3_c(5) = "Relay 1 SP"
                S2f_3_c(6) = "Relay 2 SP"
                S2f_3_c(7) = "Relay 3 SP"
                S2f_3_c(8) = "Relay 4 SP"

                firstMonStr = S2f_3_c

                Dim S2f_5_c(6) As String

                S2f_5_c(0) = "Channel A Max"
                S2f_5_c(1) = "Channel A Min"
                S2f_5_c(2) = "Channel B Max"
                S2f_5_c(3) = "Channel B Min"
                S2f_5_c(4) = "Channel C Max"
                S2f_5_c(5) = "Channel C Min"
                S2f_5_c(6) = "None"

                secondMonStr = S2f_5_c

            ElseIf (TotalMode And &H3S) = 3 Then 'Dual totalize both total and rate - Main Display options
                ' Mode 3 uses the same first, second and monitor tables as the dual pulse mode 3
                ' branch, with no gross or net entries.
                Dim S2f_1_d(18) As String

                S2f_1_d(0) = "Ch A"
                S2f_1_d(1) = "Ch B"
                S2f_1_d(2) = "Ch C"
                S2f_1_d(3) = "Ch A & B"
                S2f_1_d(4) = "Ch A & C"
                S2f_1_d(5) = "Ch B & C"
                S2f_1_d(6) = "Ch A, B, & C"
                S2f_1_d(7) = "Ch A Total"
                S2f_1_d(8) = "Ch B Total"
                S2f_1_d(9) = "Ch A Grand Total"
                S2f_1_d(10) = "Ch B Grand Total"
                S2f_1_d(11) = "Ch A Rate/Total"
                S2f_1_d(12) = "Ch B Rate/Total"
                S2f_1_d(13) = "Ch A Rate/GTotal"
                S2f_1_d(14) = "Ch B Rate/GTotal"
                S2f_1_d(15) = "Relay 1 SP"
                S2f_1_d(16) = "Relay 2 SP"
                S2f_1_d(17) = "Relay 3 SP"
                S2f_1_d(18) = "Relay 4 SP"

                firstStr = S2f_1_d

                Dim S1f_1_d(18) As Byte

                S1f_1_d(0) = 0
                S1f_1_d(1) = 24
                S1f_1_d(2) = 26
                S1f_1_d(3) = 25
                S1f_1_d(4) = 41
                S1f_1_d(5) = 42
                S1f_1_d(6) = 43
                S1f_1_d(7) = 13
                S1f_1_d(8) = 44
                S1f_1_d(9) = 14
                S1f_1_d(10) = 45
                S1f_1_d(11) = 15
                S1f_1_d(12) = 46
                S1f_1_d(13) = 16
                S1f_1_d(14) = 47
                S1f_1_d(15) = 1
                S1f_1_d(16) = 2
                S1f_1_d(17) = 3
                S1f_1_d(18) = 4

                firstValue = S1f_1_d

                Dim S2f_2_d(16) As String

                S2f_2_d(0) = "Ch A Max"
                S2f_2_d(1) = "Ch A Min"
                S2f_2_d(2) = "Ch A Max/Min"
                S2f_2_d(3) = "Ch B Max"
                S2f_2_d(4) = "Ch B Min"
                S2f_2_d(5) = "Ch B Max/Min"
                S2f_2_d(6) = "Ch C Max"
                S2f_2_d(7) = "Ch C Min"
                S2f_2_d(8) = "Ch C Max/Min"
                S2f_2_d(9) = "Ch A Rate/Units"
                S2f_2_d(10) = "Ch B Rate/Units"
                S2f_2_d(11) = "Ch C/Units"
                S2f_2_d(12) = "Ch A Total/Units"
                S2f_2_d(13) = "Ch B Total/Units"
                S2f_2_d(14) = "Ch A & B Total"
                S2f_2_d(15) = "Ch A, B, & C Total"
                S2f_2_d(16) = "Modbus"


                secondStr = S2f_2_d

                Dim S1f_2_d(18) As Byte

                S1f_2_d(0) = 9
                S1f_2_d(1) = 10
                S1f_2_d(2) = 11
                S1f_2_d(3) = 27
                S1f_2_d(4) = 28
                S1f_2_d(5) = 29
                S1f_2_d(6) = 30
                S1f_2_d(7) = 31
                S1f_2_d(8) = 32
                S1f_2_d(9) = 33
                S1f_2_d(10) = 34
                S1f_2_d(11) = 35
                S1f_2_d(12) = 52
                S1f_2_d(13) = 53
                S1f_2_d(14) = 50
                S1f_2_d(15) = 51
                S1f_2_d(16) = 18
                S1f_2_d(17) = 21
                S1f_2_d(18) = 23

                secondValue = S1f_2_d

                Dim S2f_3_d(10) As String

                S2f_3_d(0) = "Channel A"
                S2f_3_d(1) = "Channel B"
                S2f_3_d(2) = "Channel C"
                S2f_3_d(3) = "Channel A Total"
                S2f_3_d(4) = "Channel B Total"
                S2f_3_d(5) = "Channel A Grand Total"
                S2f_3_d(6) = "Channel B Grand Total"
                S2f_3_d(7) = "Relay 1 SP"
                S2f_3_d(8) = "Relay 2 SP"
                S2f_3_d(9) = "Relay 3 SP"
                S2f_3_d(10) = "Relay 4 SP"

                firstMonStr = S2f_3_d

                Dim S2f_5_d(6) As String

                S2f_5_d(0) = "Channel A Max"
                S2f_5_d(1) = "Channel A Min"
                S2f_5_d(2) = "Channel B Max"
                S2f_5_d(3) = "Channel B Min"
                S2f_5_d(4) = "Channel C Max"
                S2f_5_d(5) = "Channel C Min"
                S2f_5_d(6) = "None"

                secondMonStr = S2f_5_d

            End If


        ElseIf MeterType_DUAL() Then
            ' Dual meters that are neither pulse nor total ignore TotalMode and get the same
            ' tables as the mode 0 dual total branch. firstValue is assigned after secondValue
            ' here, which changes nothing because neither is read until DisplayXlate is built.
            Dim S2f_1_e(10) As String

            S2f_1_e(0) = "Ch A"
            S2f_1_e(1) = "Ch B"
            S2f_1_e(2) = "Ch C"
            S2f_1_e(3) = "Ch A & B"
            S2f_1_e(4) = "Ch A & C"
            S2f_1_e(5) = "Ch B & C"
            S2f_1_e(6) = "Ch A, B, & C"
            S2f_1_e(7) = "Relay 1 SP"
            S2f_1_e(8) = "Relay 2 SP"
            S2f_1_e(9) = "Relay 3 SP"
            S2f_1_e(10) = "Relay 4 SP"

            firstStr = S2f_1_e

            Dim S2f_2_e(16) As String

            S2f_2_e(0) = "Ch A Max"
            S2f_2_e(1) = "Ch A Min"
            S2f_2_e(2) = "Ch A Max/Min"
            S2f_2_e(3) = "Ch B Max"
            S2f_2_e(4) = "Ch B Min"
            S2f_2_e(5) = "Ch B Max/Min"
            S2f_2_e(6) = "Ch C Max"
            S2f_2_e(7) = "Ch C Min"
            S2f_2_e(8) = "Ch C Max/Min"
            S2f_2_e(9) = "Ch A Rate/Units"
            S2f_2_e(10) = "Ch B Rate/Units"
            S2f_2_e(11) = "Ch C/Units"
            S2f_2_e(12) = "Ch A Gross"
            S2f_2_e(13) = "Ch A Net/Gross"
            S2f_2_e(14) = "Ch B Gross"
            S2f_2_e(15) = "Ch B Net/Gross"

            S2f_2_e(16) = "Modbus"

            secondStr = S2f_2_e

            ' The codes match the mode 0 dual total second table exactly, including the gross and
            ' net codes 36, 37, 39 and 40.
            Dim S1f_2_e(18) As Byte

            S1f_2_e(0) = 9
            S1f_2_e(1) = 10
            S1f_2_e(2) = 11
            S1f_2_e(3) = 27
            S1f_2_e(4) = 28
            S1f_2_e(5) = 29
            S1f_2_e(6) = 30
            S1f_2_e(7) = 31
            S1f_2_e(8) = 32
            S1f_2_e(9) = 33
            S1f_2_e(10) = 34
            S1f_2_e(11) = 35
            S1f_2_e(12) = 36
            S1f_2_e(13) = 37
            S1f_2_e(14) = 39
            S1f_2_e(15) = 40

            S1f_2_e(16) = 18
            S1f_2_e(17) = 21
            S1f_2_e(18) = 23

            secondValue = S1f_2_e

            Dim S1f_1_e(10) As Byte

            S1f_1_e(0) = 0
            S1f_1_e(1) = 24
            S1f_1_e(2) = 26
            S1f_1_e(3) = 25
            S1f_1_e(4) = 41
            S1f_1_e(5) = 42
            S1f_1_e(6) = 43
            S1f_1_e(7) = 1
            S1f_1_e(8) = 2
            S1f_1_e(9) = 3
            S1f_1_e(10) = 4

            firstValue = S1f_1_e

            Dim S2f_3_e(6) As String

            S2f_3_e(0) = "Channel A"
            S2f_3_e(1) = "Channel B"
            S2f_3_e(2) = "Channel C"
            S2f_3_e(3) = "Relay 1 SP"
            S2f_3_e(4) = "Relay 2 SP"
            S2f_3_e(5) = "Relay 3 SP"
            S2f_3_e(6) = "Relay 4 SP"

            firstMonStr = S2f_3_e

            Dim S2f_5_e(6) As String

            S2f_5_e(0) = "Channel A Max"
            S2f_5_e(1) = "Channel A Min"
            S2f_5_e(2) = "Channel B Max"
            S2f_5_e(3) = "Channel B Min"
            S2f_5_e(4) = "Channel C Max"
            S2f_5_e(5) = "Channel C Min"
            S2f_5_e(6) = "None"

            secondMonStr = S2f_5_e

        ElseIf MeterType_STRAIN() Then

            ' For strain meters only 0 selects the legacy single-PV layout; any other
            ' ProcLevelMode value gets the PV1/PV2 layout.
            If last_proc_level = 0 Then ' legacy mode

                Dim S2f_1_st(4) As String

                S2f_1_st(0) = "PV"
                S2f_1_st(1) = "Relay 1 SP"
                S2f_1_st(2) = "Relay 2 SP"
                S2f_1_st(3) = "Relay 3 SP"
                S2f_1_st(4) = "Relay 4 SP"

                firstStr = S2f_1_st

                Dim S2f_2_st(7) As String

                S2f_2_st(0) = "Rate & Units"
                S2f_2_st(1) = "Max"
                S2f_2_st(2) = "Min"
                S2f_2_st(3) = "Max / Min"
                S2f_2_st(4) = "Gross"
                S2f_2_st(5) = "Net / Gross"
                S2f_2_st(6) = "Milli Volt"

                S2f_2_st(7) = "Modbus"

                secondStr = S2f_2_st

                ' Code 33 comes first and pairs with Rate & Units. 36, 37 and 38 pair with Gross,
                ' Net / Gross and Milli Volt, and 18, 21 and 23 close the table as elsewhere.
                Dim S1f_2_st(9) As Byte

                S1f_2_st(0) = 33
                S1f_2_st(1) = 9
                S1f_2_st(2) = 10
                S1f_2_st(3) = 11
                S1f_2_st(4) = 36
                S1f_2_st(5) = 37
                S1f_2_st(6) = 38

                S1f_2_st(7) = 18
                S1f_2_st(8) = 21
                S1f_2_st(9) = 23
                secondValue = S1f_2_st

                Dim S2f_3_st(4) As String

                S2f_3_st(0) = "PV"
                S2f_3_st(1) = "Relay 1 SP"
                S2f_3_st(2) = "Relay 2 SP"
                S2f_3_st(3) = "Relay 3 SP"
                S2f_3_st(4) = "Relay 4 SP"

                firstMonStr = S2f_3_st

                Dim S2f_5_st(5) As String

                S2f_5_st(0) = "Max"
                S2f_5_st(1) = "Min"
                S2f_5_st(2) = "Gross"
                S2f_5_st(3) = "Net"
                S2f_5_st(4) = "Milli Volt"
                S2f_5_st(5) = "None"

                secondMonStr = S2f_5_st

                ' Single-PV first tables give PV code 0 and the four relay setpoints codes 1-4, in
                ' label order.
                Dim S1f_1_st(4) As Byte

                S1f_1_st(0) = 0
                S1f_1_st(1) = 1
                S1f_1_st(2) = 2
                S1f_1_st(3) = 3
                S1f_1_st(4) = 4

                firstValue = S1f_1_st
            Else ' new dual PV mode w/ total
                ' PV2 and PV % take codes 19 and 20, between PV1 (0) and the relay codes 1-4. The
                ' second list is the same as in the legacy strain layout.
                Dim S2f_1_stpv(6) As String

                S2f_1_stpv(0) = "PV1"
                S2f_1_stpv(1) = "PV2"
                S2f_1_stpv(2) = "PV %"
                S2f_1_stpv(3) = "Relay 1 SP"
                S2f_1_stpv(4) = "Relay 2 SP"
                S2f_1_stpv(5) = "Relay 3 SP"
                S2f_1_stpv(6) = "Relay 4 SP"

                firstStr = S2f_1_stpv

                Dim S2f_2_stpv(7) As String

                S2f_2_stpv(0) = "Rate & Units"
                S2f_2_stpv(1) = "Max"
                S2f_2_stpv(2) = "Min"
                S2f_2_stpv(3) = "Max / Min"
                S2f_2_stpv(4) = "Gross"
                S2f_2_stpv(5) = "Net / Gross"
                S2f_2_stpv(6) = "Milli Volt"

                S2f_2_stpv(7) = "Modbus"

                secondStr = S2f_2_stpv

                Dim S1f_1_stpv(6) As Byte

                S1f_1_stpv(0) = 0
                S1f_1_stpv(1) = 19
                S1f_1_stpv(2) = 20
                S1f_1_stpv(3) = 1
                S1f_1_stpv(4) = 2
                S1f_1_stpv(5) = 3
                S1f_1_stpv(6) = 4

                firstValue = S1f_1_stpv

                Dim S1f_2_stpv(9) As Byte

                S1f_2_stpv(0) = 33
                S1f_2_stpv(1) = 9
                S1f_2_stpv(2) = 10
                S1f_2_stpv(3) = 11
                S1f_2_stpv(4) = 36
                S1f_2_stpv(5) = 37
                S1f_2_stpv(6) = 38

                S1f_2_stpv(7) = 18
                S1f_2_stpv(8) = 21
                S1f_2_stpv(9) = 23

                secondValue = S1f_2_stpv

                Dim S2f_3_stpv(6) As String

                S2f_3_stpv(0) = "PV1"
                S2f_3_stpv(1) = "PV2"
                S2f_3_stpv(2) = "PV %"
                S2f_3_stpv(3) = "Relay 1 SP"
                S2f_3_stpv(4) = "Relay 2 SP"
                S2f_3_stpv(5) = "Relay 3 SP"
                S2f_3_stpv(6) = "Relay 4 SP"

                firstMonStr = S2f_3_stpv

                Dim S2f_5_stpv(5) As String

                S2f_5_stpv(0) = "Max"
                S2f_5_stpv(1) = "Min"
                S2f_5_stpv(2) = "Gross"
                S2f_5_stpv(3) = "Net"
                S2f_5_stpv(4) = "Milli Volt"
                S2f_5_stpv(5) = "None"

                secondMonStr = S2f_5_stpv

            End If

        ElseIf MeterType_BATCH() Then
            ' Batch meters relabel lblDP1 before the lists are chosen. The temperature branch is
            ' the only other place in this routine that sets this label.
            MeterView_Pro.MVConfig.lblDP1.Text = "Process"
            '
            'BatchProcONLY indicates totalMode flags dont change - only one mode allowed
            '
            If TotalMode = 1 Then
                'TotalMode = 1 here means "batch count" mode (only one allowed)
                Dim S2f_1_2(9) As String

                ' This test compares the whole TotalMode byte rather than its low bits, so only
                ' the value 1 selects the batch count tables.
                S2f_1_2(0) = "Rate"
                S2f_1_2(1) = "Total"
                S2f_1_2(2) = "Grand Total"
                S2f_1_2(3) = "Rate / Total"
                S2f_1_2(4) = "Rate / Grand Total"
                S2f_1_2(5) = "Batch Count"

                S2f_1_2(6) = "Relay 1 SP"
                S2f_1_2(7) = "Relay 2 SP"
                S2f_1_2(8) = "Relay 3 SP"
                S2f_1_2(9) = "Relay 4 SP"

                firstStr = S2f_1_2

                Dim S2f_2_2(7) As String

                'need at least 1 preset word , INST label
                S2f_2_2(0) = "Rate & Preset"
                S2f_2_2(1) = "Rate & Units"
                S2f_2_2(2) = "Total & Units"
                S2f_2_2(3) = "Grand Total & Units"
                S2f_2_2(4) = "Max"
                S2f_2_2(5) = "Min"
                S2f_2_2(6) = "Max / Min"

                S2f_2_2(7) = "Modbus"

                secondStr = S2f_2_2

                Dim S1f_1_2(9) As Byte

                ' Codes 12-17 pair with Rate through Batch Count, and the relay codes 1-4 follow
                ' at positions 6-9.
                S1f_1_2(0) = 12
                S1f_1_2(1) = 13
                S1f_1_2(2) = 14
                S1f_1_2(3) = 15
                S1f_1_2(4) = 16
                S1f_1_2(5) = 17
                S1f_1_2(6) = 1

                S1f_1_2(7) = 2
                S1f_1_2(8) = 3
                S1f_1_2(9) = 4

                firstValue = S1f_1_2

                Dim S1f_2_2(9) As Byte

                ' Code 22 pairs with Rate & Preset; 33, 52 and 54 follow for the rate and total
                ' labels, then Max, Min and Max / Min (9-11) and the closing 18, 21, 23.
                S1f_2_2(0) = 22
                S1f_2_2(1) = 33
                S1f_2_2(2) = 52
                S1f_2_2(3) = 54
                S1f_2_2(4) = 9
                S1f_2_2(5) = 10
                S1f_2_2(6) = 11

                S1f_2_2(7) = 18
                S1f_2_2(8) = 21
                S1f_2_2(9) = 23

                secondValue = S1f_2_2

                Dim S2f_3_2(6) As String

                S2f_3_2(0) = "Rate"
                S2f_3_2(1) = "Total"
                S2f_3_2(2) = "Grand Total"
                S2f_3_2(3) = "Relay 1 SP"
                S2f_3_2(4) = "Relay 2 SP"
                S2f_3_2(5) = "Relay 3 SP"
                S2f_3_2(6) = "Relay 4 SP"

                firstMonStr = S2f_3_2

                Dim S2f_5_2(2) As String

                S2f_5_2(0) = "Max"
                S2f_5_2(1) = "Min"
                S2f_5_2(2) = "None"

                secondMonStr = S2f_5_2

            Else
                ' Batch meters in any other TotalMode get the single-PV first list. The second
                ' list then depends on whether the meter also tests as pulse.
                Dim S2f_1_5(4) As String

                S2f_1_5(0) = "PV"
                S2f_1_5(1) = "Relay 1 SP"
                S2f_1_5(2) = "Relay 2 SP"
                S2f_1_5(3) = "Relay 3 SP"
                S2f_1_5(4) = "Relay 4 SP"

                firstStr = S2f_1_5

                Dim S1f_1_5(4) As Byte

                S1f_1_5(0) = 0
                S1f_1_5(1) = 1
                S1f_1_5(2) = 2
                S1f_1_5(3) = 3
                S1f_1_5(4) = 4

                firstValue = S1f_1_5

                If MeterType_PULSE() Then
                    Dim S2f_2_5(4) As String

                    S2f_2_5(0) = "Rate & Units"
                    S2f_2_5(1) = "Max"
                    S2f_2_5(2) = "Min"
                    S2f_2_5(3) = "Max / Min"

                    S2f_2_5(4) = "Modbus"

                    secondStr = S2f_2_5

                    Dim S1f_2_5(6) As Byte

                    S1f_2_5(0) = 33
                    S1f_2_5(1) = 9
                    S1f_2_5(2) = 10
                    S1f_2_5(3) = 11

                    S1f_2_5(4) = 18
                    S1f_2_5(5) = 21
                    S1f_2_5(6) = 23

                    secondValue = S1f_2_5

                    Dim S2f_3_5(4) As String

                    S2f_3_5(0) = "PV"
                    S2f_3_5(1) = "Relay 1 SP"
                    S2f_3_5(2) = "Relay 2 SP"
                    S2f_3_5(3) = "Relay 3 SP"
                    S2f_3_5(4) = "Relay 4 SP"

                    firstMonStr = S2f_3_5

                    Dim S2f_5_5(2) As String

                    S2f_5_5(0) = "Max"
                    S2f_5_5(1) = "Min"
                    S2f_5_5(2) = "None"

                    secondMonStr = S2f_5_5
                Else
                    ' Batch meters that are not pulse add Gross and Net / Gross (36, 37) to the
                    ' list used for pulse batch meters.
                    Dim S2f_2_51(6) As String

                    S2f_2_51(0) = "Rate & Units"
                    S2f_2_51(1) = "Max"
                    S2f_2_51(2) = "Min"
                    S2f_2_51(3) = "Max / Min"
                    S2f_2_51(4) = "Gross"
                    S2f_2_51(5) = "Net / Gross"
                    S2f_2_51(6) = "Modbus"

                    secondStr = S2f_2_51

                    Dim S1f_2_51(8) As Byte

                    S1f_2_51(0) = 33
                    S1f_2_51(1) = 9
                    S1f_2_51(2) = 10
                    S1f_2_51(3) = 11
                    S1f_2_51(4) = 36
                    S1f_2_51(5) = 37
                    S1f_2_51(6) = 18

                    S1f_2_51(7) = 21
                    S1f_2_51(8) = 23

                    secondValue = S1f_2_51

                    Dim S2f_3_51(4) As String

                    S2f_3_51(0) = "PV"
                    S2f_3_51(1) = "Relay 1 SP"
                    S2f_3_51(2) = "Relay 2 SP"
                    S2f_3_51(3) = "Relay 3 SP"
                    S2f_3_51(4) = "Relay 4 SP"

                    firstMonStr = S2f_3_51

                    Dim S2f_5_51(4) As String

                    S2f_5_51(0) = "Max"
                    S2f_5_51(1) = "Min"
                    S2f_5_51(2) = "Gross"
                    S2f_5_51(3) = "Net"
                    S2f_5_51(4) = "None"

                    secondMonStr = S2f_5_51
                End If
            End If
        ElseIf MeterType_TEMP() Then
            ' Temperature meters relabel lblDP1 and clear and refill both sensor-type combos on
            ' every call. Clearing a combo's items also clears its current selection.
            MeterView_Pro.MVConfig.lblDP1.Text = "Temp"
            'if we switch to or from TCRTD, then we will need to change cboTCtype as well

            MeterView_Pro.MVConfig.cboTCType.Items.Clear()
            ' The order of these strings fixes the index at which each type appears in cboTCType.
            Dim tcrtdtypes(8) As String

            tcrtdtypes(0) = "J"
            tcrtdtypes(1) = "K"
            tcrtdtypes(2) = "T"
            tcrtdtypes(3) = "E"
            tcrtdtypes(4) = "R"
            tcrtdtypes(5) = "S"
            tcrtdtypes(6) = "B"
            tcrtdtypes(7) = "N"
            tcrtdtypes(8) = "C"
            ' WorkStr is rebound to each new array just before its AddRange call, so the
            ' thermocouple and RTD lists each receive their own entries.
            WorkStr = tcrtdtypes
            MeterView_Pro.MVConfig.cboTCType.Items.AddRange(WorkStr)
            MeterView_Pro.MVConfig.cboRTDType.Items.Clear()
            Dim rtdtypes(5) As String
            rtdtypes(0) = "100 Ohm (385)"
            rtdtypes(1) = "100 Ohm (392)"
            rtdtypes(2) = "1000 Ohm (385)"
            rtdtypes(3) = "1000 Ohm (392)"
            rtdtypes(4) = "10 Ohm Copper"
            rtdtypes(5) = "120 Ohm Nickel"
            WorkStr = rtdtypes
            MeterView_Pro.MVConfig.cboRTDType.Items.AddRange(WorkStr)
            ' Temperature meters get the single-PV first list and the short second list, with no
            ' totalizing or gross entries.
            Dim S2f_1_6(4) As String

            S2f_1_6(0) = "PV"
            S2f_1_6(1) = "Relay 1 SP"
            S2f_1_6(2) = "Relay 2 SP"
            S2f_1_6(3) = "Relay 3 SP"
            S2f_1_6(4) = "Relay 4 SP"

            firstStr = S2f_1_6

            Dim S2f_2_6(4) As String

            S2f_2_6(0) = "Rate & Units"
            S2f_2_6(1) = "Max"
            S2f_2_6(2) = "Min"
            S2f_2_6(3) = "Max / Min"

            S2f_2_6(4) = "Modbus"

            secondStr = S2f_2_6

            Dim S1f_2_6(6) As Byte

            S1f_2_6(0) = 33
            S1f_2_6(1) = 9
            S1f_2_6(2) = 10
            S1f_2_6(3) = 11

            S1f_2_6(4) = 18
            S1f_2_6(5) = 21
            S1f_2_6(6) = 23

            secondValue = S1f_2_6

            Dim S1f_1_6(4) As Byte

            S1f_1_6(0) = 0
            S1f_1_6(1) = 1
            S1f_1_6(2) = 2
            S1f_1_6(3) = 3
            S1f_1_6(4) = 4

            firstValue = S1f_1_6

            Dim S2f_3_6(4) As String

            S2f_3_6(0) = "PV"
            S2f_3_6(1) = "Relay 1 SP"
            S2f_3_6(2) = "Relay 2 SP"
            S2f_3_6(3) = "Relay 3 SP"
            S2f_3_6(4) = "Relay 4 SP"

            firstMonStr = S2f_3_6

            Dim S2f_5_6(2) As String

            S2f_5_6(0) = "Max"
            S2f_5_6(1) = "Min"
            S2f_5_6(2) = "None"

            secondMonStr = S2f_5_6

        ElseIf MeterType_PULSE() Then
            ' Plain pulse meters compare the whole TotalMode byte. A value other than 0 or 1
            ' matches neither branch, and the shared arrays keep whatever they held before this
            ' call.
            If TotalMode = 0 Then

                Dim S2f_1_3(4) As String

                S2f_1_3(0) = "PV"
                S2f_1_3(1) = "Relay 1 SP"
                S2f_1_3(2) = "Relay 2 SP"
                S2f_1_3(3) = "Relay 3 SP"
                S2f_1_3(4) = "Relay 4 SP"

                firstStr = S2f_1_3

                Dim S2f_2_3(4) As String

                S2f_2_3(0) = "Rate & Units"
                S2f_2_3(1) = "Max"
                S2f_2_3(2) = "Min"
                S2f_2_3(3) = "Max / Min"

                S2f_2_3(4) = "Modbus"

                secondStr = S2f_2_3

                Dim S1f_2_3(6) As Byte

                S1f_2_3(0) = 33
                S1f_2_3(1) = 9
                S1f_2_3(2) = 10
                S1f_2_3(3) = 11

                S1f_2_3(4) = 18
                S1f_2_3(5) = 21
                S1f_2_3(6) = 23

                secondValue = S1f_2_3

                Dim S2f_3_3(4) As String

                S2f_3_3(0) = "PV"
                S2f_3_3(1) = "Relay 1 SP"
                S2f_3_3(2) = "Relay 2 SP"
                S2f_3_3(3) = "Relay 3 SP"
                S2f_3_3(4) = "Relay 4 SP"

                firstMonStr = S2f_3_3

                Dim S2f_5_3(2) As String

                S2f_5_3(0) = "Max"
                S2f_5_3(1) = "Min"
                S2f_5_3(2) = "None"

                secondMonStr = S2f_5_3

                Dim S1f_1_3(4) As Byte

                S1f_1_3(0) = 0
                S1f_1_3(1) = 1
                S1f_1_3(2) = 2
                S1f_1_3(3) = 3
                S1f_1_3(4) = 4

                firstValue = S1f_1_3

            ElseIf TotalMode = 1 Then

                ' Totalizing pulse meters replace PV with five rate and total entries coded 12-16,
                ' which moves the relays to positions 5-8.
                Dim S2f_1_4(8) As String

                S2f_1_4(0) = "Rate"
                S2f_1_4(1) = "Total"
                S2f_1_4(2) = "Grand Total"
                S2f_1_4(3) = "Rate / Total"
                S2f_1_4(4) = "Rate / Grand Total"
                S2f_1_4(5) = "Relay 1 SP"
                S2f_1_4(6) = "Relay 2 SP"
                S2f_1_4(7) = "Relay 3 SP"
                S2f_1_4(8) = "Relay 4 SP"

                firstStr = S2f_1_4

                Dim S2f_2_4(6) As String

                S2f_2_4(0) = "Rate & Units"
                S2f_2_4(1) = "Total & Units"
                S2f_2_4(2) = "Grand Total & Units"
                S2f_2_4(3) = "Max"
                S2f_2_4(4) = "Min"
                S2f_2_4(5) = "Max / Min"

                S2f_2_4(6) = "Modbus"

                secondStr = S2f_2_4

                Dim S1f_1_4(8) As Byte

                S1f_1_4(0) = 12
                S1f_1_4(1) = 13
                S1f_1_4(2) = 14
                S1f_1_4(3) = 15
                S1f_1_4(4) = 16
                S1f_1_4(5) = 1
                S1f_1_4(6) = 2
                S1f_1_4(7) = 3
                S1f_1_4(8) = 4

                firstValue = S1f_1_4

                ' 33, 52 and 54 pair with the Rate, Total and Grand Total & Units labels, ahead of
                ' Max, Min and Max / Min (9-11).
                Dim S1f_2_4(8) As Byte

                S1f_2_4(0) = 33
                S1f_2_4(1) = 52
                S1f_2_4(2) = 54
                S1f_2_4(3) = 9
                S1f_2_4(4) = 10
                S1f_2_4(5) = 11

                S1f_2_4(6) = 18
                S1f_2_4(7) = 21
                S1f_2_4(8) = 23
                secondValue = S1f_2_4

                Dim S2f_3_4(6) As String

                S2f_3_4(0) = "Rate"
                S2f_3_4(1) = "Total"
                S2f_3_4(2) = "Grand Total"
                S2f_3_4(3) = "Relay 1 SP"
                S2f_3_4(4) = "Relay 2 SP"
                S2f_3_4(5) = "Relay 3 SP"
                S2f_3_4(6) = "Relay 4 SP"

                firstMonStr = S2f_3_4

                Dim S2f_5_4(2) As String

                S2f_5_4(0) = "Max"
                S2f_5_4(1) = "Min"
                S2f_5_4(2) = "None"

                secondMonStr = S2f_5_4

            End If
        ElseIf MeterType_PV() Or MeterType_PROC() Then
            ' The total tables apply to process meters only. A meter that tests as PV falls
            ' through to the ProcLevelMode tests even with TotalMode 1.
            If TotalMode = 1 And (MeterType_PV() = False) Then
                Dim S2f_1_6(8) As String

                S2f_1_6(0) = "Rate"
                S2f_1_6(1) = "Total"
                S2f_1_6(2) = "Grand Total"
                S2f_1_6(3) = "Rate / Total"
                S2f_1_6(4) = "Rate / Grand Total"
                S2f_1_6(5) = "Relay 1 SP"
                S2f_1_6(6) = "Relay 2 SP"
                S2f_1_6(7) = "Relay 3 SP"
                S2f_1_6(8) = "Relay 4 SP"

                firstStr = S2f_1_6

                Dim S2f_2_6(6) As String

                S2f_2_6(0) = "Rate & Units"
                S2f_2_6(1) = "Total & Units"
                S2f_2_6(2) = "Grand Total & Units"
                S2f_2_6(3) = "Max"
                S2f_2_6(4) = "Min"
                S2f_2_6(5) = "Max / Min"

                S2f_2_6(6) = "Modbus"


                secondStr = S2f_2_6

                Dim S1f_1_6(8) As Byte

                S1f_1_6(0) = 12
                S1f_1_6(1) = 13
                S1f_1_6(2) = 14
                S1f_1_6(3) = 15
                S1f_1_6(4) = 16

                S1f_1_6(5) = 1
                S1f_1_6(6) = 2
                S1f_1_6(7) = 3
                S1f_1_6(8) = 4

                firstValue = S1f_1_6

                Dim S1f_2_6(8) As Byte

                S1f_2_6(0) = 33
                S1f_2_6(1) = 52
                S1f_2_6(2) = 54
                S1f_2_6(3) = 9
                S1f_2_6(4) = 10
                S1f_2_6(5) = 11

                S1f_2_6(6) = 18
                S1f_2_6(7) = 21
                S1f_2_6(8) = 23

                secondValue = S1f_2_6

                Dim S2f_3_6(6) As String

                S2f_3_6(0) = "Rate"
                S2f_3_6(1) = "Total"
                S2f_3_6(2) = "Grand Total"
                S2f_3_6(3) = "Relay 1 SP"
                S2f_3_6(4) = "Relay 2 SP"
                S2f_3_6(5) = "Relay 3 SP"
                S2f_3_6(6) = "Relay 4 SP"

                firstMonStr = S2f_3_6

                Dim S2f_5_6(2) As String

                S2f_5_6(0) = "Max"
                S2f_5_6(1) = "Min"
                S2f_5_6(2) = "None"

                secondMonStr = S2f_5_6

            ElseIf last_proc_level = 1 Then ' new dual PV mode w/ total
                ' RegMapRev 1 selects lists without Gross and Net / Gross; any other revision
                ' includes them, with codes 36 and 37.
                If RegMapRev = 1 Then
                    Dim S2f_1_stpv(6) As String

                    S2f_1_stpv(0) = "PV1"
                    S2f_1_stpv(1) = "PV2"
                    S2f_1_stpv(2) = "PV %"
                    S2f_1_stpv(3) = "Relay 1 SP"
                    S2f_1_stpv(4) = "Relay 2 SP"
                    S2f_1_stpv(5) = "Relay 3 SP"
                    S2f_1_stpv(6) = "Relay 4 SP"

                    firstStr = S2f_1_stpv

                    Dim S2f_2_stpv(4) As String

                    S2f_2_stpv(0) = "Rate & Units"
                    S2f_2_stpv(1) = "Max"
                    S2f_2_stpv(2) = "Min"
                    S2f_2_stpv(3) = "Max / Min"
                    S2f_2_stpv(4) = "Modbus"

                    secondStr = S2f_2_stpv

                    Dim S1f_1_stpv(6) As Byte

                    S1f_1_stpv(0) = 0
                    S1f_1_stpv(1) = 19
                    S1f_1_stpv(2) = 20
                    S1f_1_stpv(3) = 1
                    S1f_1_stpv(4) = 2
                    S1f_1_stpv(5) = 3
                    S1f_1_stpv(6) = 4

                    firstValue = S1f_1_stpv

                    Dim S1f_2_stpv(6) As Byte

                    S1f_2_stpv(0) = 33
                    S1f_2_stpv(1) = 9
                    S1f_2_stpv(2) = 10
                    S1f_2_stpv(3) = 11

                    S1f_2_stpv(4) = 18
                    S1f_2_stpv(5) = 21
                    S1f_2_stpv(6) = 23

                    secondValue = S1f_2_stpv
                Else
                    Dim S2f_1_stpv(6) As String

                    S2f_1_stpv(0) = "PV1"
                    S2f_1_stpv(1) = "PV2"
                    S2f_1_stpv(2) = "PV %"
                    S2f_1_stpv(3) = "Relay 1 SP"
                    S2f_1_stpv(4) = "Relay 2 SP"
                    S2f_1_stpv(5) = "Relay 3 SP"
                    S2f_1_stpv(6) = "Relay 4 SP"

                    firstStr = S2f_1_stpv

                    Dim S2f_2_stpv(6) As String

                    S2f_2_stpv(0) = "Rate & Units"
                    S2f_2_stpv(1) = "Max"
                    S2f_2_stpv(2) = "Min"
                    S2f_2_stpv(3) = "Max / Min"
                    S2f_2_stpv(4) = "Gross"
                    S2f_2_stpv(5) = "Net / Gross"
                    S2f_2_stpv(6) = "Modbus"
                    secondStr = S2f_2_stpv

                    Dim S1f_1_stpv(6) As Byte

                    S1f_1_stpv(0) = 0
                    S1f_1_stpv(1) = 19
                    S1f_1_stpv(2) = 20
                    S1f_1_stpv(3) = 1
                    S1f_1_stpv(4) = 2
                    S1f_1_stpv(5) = 3
                    S1f_1_stpv(6) = 4

                    firstValue = S1f_1_stpv

                    Dim S1f_2_stpv(8) As Byte

                    S1f_2_stpv(0) = 33
                    S1f_2_stpv(1) = 9
                    S1f_2_stpv(2) = 10
                    S1f_2_stpv(3) = 11

                    S1f_2_stpv(4) = 36
                    S1f_2_stpv(5) = 37

                    S1f_2_stpv(6) = 18
                    S1f_2_stpv(7) = 21
                    S1f_2_stpv(8) = 23
                    secondValue = S1f_2_stpv
                End If

                ' Both register map revisions share these monitor lists, which include Gross and
                ' Net.
                Dim S2f_3_stpv(6) As String

                S2f_3_stpv(0) = "PV1"
                S2f_3_stpv(1) = "PV2"
                S2f_3_stpv(2) = "PV %"
                S2f_3_stpv(3) = "Relay 1 SP"
                S2f_3_stpv(4) = "Relay 2 SP"
                S2f_3_stpv(5) = "Relay 3 SP"
                S2f_3_stpv(6) = "Relay 4 SP"

                firstMonStr = S2f_3_stpv

                Dim S2f_5_stpv(4) As String

                S2f_5_stpv(0) = "Max"
                S2f_5_stpv(1) = "Min"
                S2f_5_stpv(2) = "Gross"
                S2f_5_stpv(3) = "Net"

                S2f_5_stpv(4) = "None"

                secondMonStr = S2f_5_stpv
            Else
                ' Single-PV layout for PV and process meters whose ProcLevelMode is not 1, again
                ' split on RegMapRev.
                If RegMapRev = 1 Then
                    Dim S2f_1_5(4) As String

                    S2f_1_5(0) = "PV"
                    S2f_1_5(1) = "Relay 1 SP"
                    S2f_1_5(2) = "Relay 2 SP"
                    S2f_1_5(3) = "Relay 3 SP"
                    S2f_1_5(4) = "Relay 4 SP"

                    firstStr = S2f_1_5

                    Dim S2f_2_5(4) As String

                    S2f_2_5(0) = "Rate & Units"
                    S2f_2_5(1) = "Max"
                    S2f_2_5(2) = "Min"
                    S2f_2_5(3) = "Max / Min"

                    S2f_2_5(4) = "Modbus"

                    secondStr = S2f_2_5

                    Dim S1f_1_5(4) As Byte

                    S1f_1_5(0) = 0
                    S1f_1_5(1) = 1
                    S1f_1_5(2) = 2
                    S1f_1_5(3) = 3
                    S1f_1_5(4) = 4

                    firstValue = S1f_1_5

                    Dim S1f_2_5(6) As Byte

                    S1f_2_5(0) = 33
                    S1f_2_5(1) = 9
                    S1f_2_5(2) = 10
                    S1f_2_5(3) = 11

                    S1f_2_5(4) = 18
                    S1f_2_5(5) = 21
                    S1f_2_5(6) = 23

                    secondValue = S1f_2_5

                Else
                    Dim S2f_1_6(4) As String

                    S2f_1_6(0) = "PV"
                    S2f_1_6(1) = "Relay 1 SP"
                    S2f_1_6(2) = "Relay 2 SP"
                    S2f_1_6(3) = "Relay 3 SP"
                    S2f_1_6(4) = "Relay 4 SP"

                    firstStr = S2f_1_6

                    Dim S2f_2_6(6) As String

                    S2f_2_6(0) = "Rate & Units"
                    S2f_2_6(1) = "Max"
                    S2f_2_6(2) = "Min"
                    S2f_2_6(3) = "Max / Min"
                    S2f_2_6(4) = "Gross"
                    S2f_2_6(5) = "Net / Gross"
                    S2f_2_6(6) = "Modbus"

                    secondStr = S2f_2_6

                    Dim S1f_1_6(4) As Byte

                    S1f_1_6(0) = 0
                    S1f_1_6(1) = 1
                    S1f_1_6(2) = 2
                    S1f_1_6(3) = 3
                    S1f_1_6(4) = 4

                    firstValue = S1f_1_6

                    Dim S1f_2_6(8) As Byte

                    S1f_2_6(0) = 33
                    S1f_2_6(1) = 9
                    S1f_2_6(2) = 10
                    S1f_2_6(3) = 11

                    S1f_2_6(4) = 36
                    S1f_2_6(5) = 37
                    S1f_2_6(6) = 18
                    S1f_2_6(7) = 21
                    S1f_2_6(8) = 23
                    secondValue = S1f_2_6

                End If
                ' As in the PV1/PV2 branch, the monitor lists are shared by both revisions.
                Dim S2f_3_6(4) As String

                S2f_3_6(0) = "PV"
                S2f_3_6(1) = "Relay 1 SP"
                S2f_3_6(2) = "Relay 2 SP"
                S2f_3_6(3) = "Relay 3 SP"
                S2f_3_6(4) = "Relay 4 SP"

                firstMonStr = S2f_3_6

                Dim S2f_5_6(4) As String

                S2f_5_6(0) = "Max"
                S2f_5_6(1) = "Min"
                S2f_5_6(2) = "Gross"
                S2f_5_6(3) = "Net"
                S2f_5_6(4) = "None"

                secondMonStr = S2f_5_6

            End If
        End If

        'Now set other arrays and do some other things depending on product Mask

        'create Aout Display arrays

        'Create display xlate array
        'contains the I/O variable number drawn at the corresponding position
        'e.g. 3, 9, 10, 11, etc. -pv, max, min, relays etc.

        ReDim DisplayXlate(firstValue.Length + Rcount + secondValue.Length - 1)                ''axes, relays, and added values
        ' DisplayXlate lines up with cboSmallDisplay item by item: firstValue, then relayValue
        ' when Rcount is 4, then secondValue. For a dual pulse meter with masked mode 0 and
        ' RelayCount 8 this gives 11 + 4 + 15 = 30 slots. cboSmallDisplay gets 11 + 4 + 13 + 2 =
        ' 30 items, so index 15 means Ch A Max with code 9 in both.
        DListIdx = 0
        For j = 0 To firstValue.Length - 1
            DisplayXlate(j) = firstValue(DListIdx)
            DListIdx = DListIdx + 1
        Next j
        'add relays if these are controllers
        If Rcount Then
            ' Under Option Strict Off, If Rcount treats any nonzero count as True.
            DListIdx = 0
            ' The bound uses a literal 4 rather than Rcount. The loop only runs when Rcount is 4,
            ' and relayValue has four entries at this point.
            For j = firstValue.Length To firstValue.Length + 4 - 1
                DisplayXlate(j) = relayValue(DListIdx)
                DListIdx = DListIdx + 1
            Next j
        End If
        DListIdx = 0
        ' DispStart is where the second block begins, after the first block and any relay block.
        DispStart = firstValue.Length + Rcount
        ' The upper bound is the last slot allocated by the ReDim above, so secondValue fills the
        ' array to its end.
        For j = DispStart To firstValue.Length + Rcount + secondValue.Length - 1
            DisplayXlate(j) = secondValue(DListIdx)
            DListIdx = DListIdx + 1
        Next j

        ' Completely clear box totally, both main and sub dropdown list and display items
        ' This ensures that no extra items exist. Here we delete all the items that may
        ' Exist for CBOMainDisplay and call only new load me_dsp_items per combobox required

        ' Here we load the two arrays that we just called and filled in

        MeterView_Pro.MVConfig.cboMainDisplay.Items.Clear() 'Previous code did not always clear the box 
        ' This mistake caused a Runtime error at somepoint 
        'Load the new combo box with first part of array above upon call
        MeterView_Pro.MVCustomMon.cboMonItem_1.Items.Clear()
        MeterView_Pro.MVCustomMon.cboMonItem_2.Items.Clear()
        MeterView_Pro.MVCustomMon.cboMonItem_3.Items.Clear()
        MeterView_Pro.MVConfig.cboSmallDisplay.Items.Clear()
        ' The main and small displays get the same first, relay and second labels. Only the small
        ' display also gets the two extra entries, so the main display ends two items short of
        ' DisplayXlate.
        MeterView_Pro.MVConfig.cboMainDisplay.Items.AddRange(firstStr)
        MeterView_Pro.MVConfig.cboSmallDisplay.Items.AddRange(firstStr)
        'add relays if these are controllers
        If Rcount Then
            ' At this point relayStr still holds the Relay 5 SP to Relay 8 SP labels.
            MeterView_Pro.MVConfig.cboMainDisplay.Items.AddRange(relayStr)
            MeterView_Pro.MVConfig.cboSmallDisplay.Items.AddRange(relayStr)
        End If
        MeterView_Pro.MVConfig.cboMainDisplay.Items.AddRange(secondStr)
        MeterView_Pro.MVConfig.cboSmallDisplay.Items.AddRange(secondStr)
        MeterView_Pro.MVConfig.cboSmallDisplay.Items.AddRange(smallDispExtStr)

        ' Now add cboCustom items

        MeterView_Pro.MVCustomMon.cboMonItem_1.Items.AddRange(firstMonStr)
        ' The three monitor combos are filled identically, so an index means the same item in each
        ' of them.
        MeterView_Pro.MVCustomMon.cboMonItem_2.Items.AddRange(firstMonStr)
        MeterView_Pro.MVCustomMon.cboMonItem_3.Items.AddRange(firstMonStr)
        'add relays if these are controllers
        If Rcount Then
            MeterView_Pro.MVCustomMon.cboMonItem_1.Items.AddRange(relayStr)
            MeterView_Pro.MVCustomMon.cboMonItem_2.Items.AddRange(relayStr)
            MeterView_Pro.MVCustomMon.cboMonItem_3.Items.AddRange(relayStr)
        End If
        ' Monitor lists have no xlate array of their own. Positions in them are used directly by
        ' MVStartupState.Items and LastItem below.
        MeterView_Pro.MVCustomMon.cboMonItem_1.Items.AddRange(secondMonStr)
        MeterView_Pro.MVCustomMon.cboMonItem_2.Items.AddRange(secondMonStr)
        MeterView_Pro.MVCustomMon.cboMonItem_3.Items.AddRange(secondMonStr)

        ' From here on relayStr and relayValue serve the analog output lists. The display and
        ' monitor combos above already hold their items, so rebinding the arrays does not change
        ' them.
        Dim sp_names(3) As String

        sp_names(0) = "Set Point 5"
        sp_names(1) = "Set Point 6"
        sp_names(2) = "Set Point 7"
        sp_names(3) = "Set Point 8"

        relayStr = sp_names

        'DIO values are the index (offsets) into te strings above for
        'correct relay numbering
        Dim sp_offsets(3) As Byte 'register offsets in string arrays

        ' Codes 10-13 continue the 6-9 that each function firstValue table gives Set Point 1-4, so
        ' AOutSrcXlate runs 6 through 13 across all eight set points.
        sp_offsets(0) = 10
        sp_offsets(1) = 11
        sp_offsets(2) = 12
        sp_offsets(3) = 13

        relayValue = sp_offsets

        'Only register numbers for dimming at this point
        Dim sp_registers(3) As Byte 'system registers for selected relay setpoints

        ' relayList continues the 19-22 that each firstList gives Set Point 1-4, so AoutDPList
        ' holds 19 through 26 for the eight set points.
        sp_registers(0) = 23
        sp_registers(1) = 24
        sp_registers(2) = 25
        sp_registers(3) = 26

        relayList = sp_registers

        '********************************
        'Now populate the relay info
        '********************************
        'Now Load Function display lists (First operand list)
        If MeterType_DUAL() And MeterType_TOTAL() Then
            ' Second pass, for the analog output source lists. firstStr and firstValue pair a
            ' label with a code, and firstList gives each position the entry copied into
            ' AoutDPList. Dual meters that are not total, including dual pulse meters, fall to the
            ' plain dual branch. A meter type matching none of these branches keeps the
            ' display-pass arrays.
            If (TotalMode And &H3S) = 0 Then 'Dual Rate - Function display
                Dim S1f_2_2(12) As String

                S1f_2_2(0) = "Ch A"
                S1f_2_2(1) = "Ch B"
                S1f_2_2(2) = "Ch C"
                S1f_2_2(3) = "Ch A Max"
                S1f_2_2(4) = "Ch A Min"
                S1f_2_2(5) = "Ch B Max"
                S1f_2_2(6) = "Ch B Min"
                S1f_2_2(7) = "Ch A or B Max"
                S1f_2_2(8) = "Ch A or B Min"
                S1f_2_2(9) = "Set Point 1"
                S1f_2_2(10) = "Set Point 2"
                S1f_2_2(11) = "Set Point 3"
                S1f_2_2(12) = "Set Point 4"


                firstStr = S1f_2_2


                ' Codes by position: 0, 14 and 15 for the three channels, 1 and 2 for Ch A max and
                ' min, 16-19 for the other extremes, and 6-9 for the four set points.
                Dim S2f_2_2(12) As Byte

                S2f_2_2(0) = 0
                S2f_2_2(1) = 14
                S2f_2_2(2) = 15
                S2f_2_2(3) = 1
                S2f_2_2(4) = 2
                S2f_2_2(5) = 16
                S2f_2_2(6) = 17
                S2f_2_2(7) = 18
                S2f_2_2(8) = 19
                S2f_2_2(9) = 6
                S2f_2_2(10) = 7
                S2f_2_2(11) = 8
                S2f_2_2(12) = 9

                firstValue = S2f_2_2

                ' firstList has to be as long as firstValue, because AoutDPList is sized by
                ' firstValue's length but filled using firstList's length.
                Dim S2f_2_22(12) As Byte

                S2f_2_22(0) = 6
                S2f_2_22(1) = 15
                S2f_2_22(2) = 16
                S2f_2_22(3) = 6
                S2f_2_22(4) = 6
                S2f_2_22(5) = 15
                S2f_2_22(6) = 15
                S2f_2_22(7) = 6
                S2f_2_22(8) = 6
                S2f_2_22(9) = 19
                S2f_2_22(10) = 20
                S2f_2_22(11) = 21
                S2f_2_22(12) = 22

                firstList = S2f_2_22


            ElseIf (TotalMode And &H3S) = 1 Then 'Dual totalize A/Rate - Function display
                ' Mode 1 adds Ch A Total and Grand Total with codes 4 and 20 and list entries 7
                ' and 8. The set points stay at codes 6-9 and list entries 19-22.
                Dim S1f_2_2(14) As String

                S1f_2_2(0) = "Ch A Rate"
                S1f_2_2(1) = "Ch B Rate"
                S1f_2_2(2) = "Ch C"
                S1f_2_2(3) = "Ch A Total"
                S1f_2_2(4) = "Ch A Grand Total"
                S1f_2_2(5) = "Ch A Max"
                S1f_2_2(6) = "Ch A Min"
                S1f_2_2(7) = "Ch B Max"
                S1f_2_2(8) = "Ch B Min"
                S1f_2_2(9) = "Ch A or B Max"
                S1f_2_2(10) = "Ch A or B Min"
                S1f_2_2(11) = "Set Point 1"
                S1f_2_2(12) = "Set Point 2"
                S1f_2_2(13) = "Set Point 3"
                S1f_2_2(14) = "Set Point 4"

                firstStr = S1f_2_2

                Dim S2f_2_2(14) As Byte

                S2f_2_2(0) = 0
                S2f_2_2(1) = 14
                S2f_2_2(2) = 15
                S2f_2_2(3) = 4
                S2f_2_2(4) = 20
                S2f_2_2(5) = 1
                S2f_2_2(6) = 2
                S2f_2_2(7) = 16
                S2f_2_2(8) = 17
                S2f_2_2(9) = 18
                S2f_2_2(10) = 19
                S2f_2_2(11) = 6
                S2f_2_2(12) = 7
                S2f_2_2(13) = 8
                S2f_2_2(14) = 9

                firstValue = S2f_2_2

                Dim S2f_2_22(14) As Byte

                S2f_2_22(0) = 6
                S2f_2_22(1) = 15
                S2f_2_22(2) = 16
                S2f_2_22(3) = 7
                S2f_2_22(4) = 8
                S2f_2_22(5) = 6
                S2f_2_22(6) = 6
                S2f_2_22(7) = 15
                S2f_2_22(8) = 15
                S2f_2_22(9) = 6
                S2f_2_22(10) = 6
                S2f_2_22(11) = 19
                S2f_2_22(12) = 20
                S2f_2_22(13) = 21
                S2f_2_22(14) = 22

                firstList = S2f_2_22


            ElseIf (TotalMode And &H3S) = 2 Then 'Dual totalize B/Rate - Function display
                ' Mode 2 uses the same codes as mode 1 for its total entries; only the labels and
                ' the list entries (17, 18) differ.
                Dim S1f_2_2(14) As String

                S1f_2_2(0) = "Ch A Rate"
                S1f_2_2(1) = "Ch B Rate"
                S1f_2_2(2) = "Ch C"
                S1f_2_2(3) = "Ch B Total"
                S1f_2_2(4) = "Ch B Grand Total"
                S1f_2_2(5) = "Ch A Max"
                S1f_2_2(6) = "Ch A Min"
                S1f_2_2(7) = "Ch B Max"
                S1f_2_2(8) = "Ch B Min"
                S1f_2_2(9) = "Ch A or B Max"
                S1f_2_2(10) = "Ch A or B Min"
                S1f_2_2(11) = "Set Point 1"
                S1f_2_2(12) = "Set Point 2"
                S1f_2_2(13) = "Set Point 3"
                S1f_2_2(14) = "Set Point 4"

                firstStr = S1f_2_2

                Dim S2f_2_2(14) As Byte

                S2f_2_2(0) = 0
                S2f_2_2(1) = 14
                S2f_2_2(2) = 15
                S2f_2_2(3) = 4
                S2f_2_2(4) = 20
                S2f_2_2(5) = 1
                S2f_2_2(6) = 2
                S2f_2_2(7) = 16
                S2f_2_2(8) = 17
                S2f_2_2(9) = 18
                S2f_2_2(10) = 19
                S2f_2_2(11) = 6
                S2f_2_2(12) = 7
                S2f_2_2(13) = 8
                S2f_2_2(14) = 9

                firstValue = S2f_2_2

                Dim S2f_2_22(14) As Byte

                S2f_2_22(0) = 6
                S2f_2_22(1) = 15
                S2f_2_22(2) = 16
                S2f_2_22(3) = 17
                S2f_2_22(4) = 18
                S2f_2_22(5) = 6
                S2f_2_22(6) = 6
                S2f_2_22(7) = 15
                S2f_2_22(8) = 15
                S2f_2_22(9) = 6
                S2f_2_22(10) = 6
                S2f_2_22(11) = 19
                S2f_2_22(12) = 20
                S2f_2_22(13) = 21
                S2f_2_22(14) = 22

                firstList = S2f_2_22


            ElseIf (TotalMode And &H3S) = 3 Then 'Dual totalize both total and rate - Function display
                ' Mode 3 lists both channels' totals: codes 4, 5, 20, 21 and list entries 7, 17,
                ' 8, 18, in label order.
                Dim S1f_2_2(16) As String

                S1f_2_2(0) = "Ch A Rate"
                S1f_2_2(1) = "Ch B Rate"
                S1f_2_2(2) = "Ch C"
                S1f_2_2(3) = "Ch A Total"
                S1f_2_2(4) = "Ch B Total"
                S1f_2_2(5) = "Ch A Grand Total"
                S1f_2_2(6) = "Ch B Grand Total"
                S1f_2_2(7) = "Ch A Max"
                S1f_2_2(8) = "Ch A Min"
                S1f_2_2(9) = "Ch B Max"
                S1f_2_2(10) = "Ch B Min"
                S1f_2_2(11) = "Ch A or B Max"
                S1f_2_2(12) = "Ch A or B Min"
                S1f_2_2(13) = "Set Point 1"
                S1f_2_2(14) = "Set Point 2"
                S1f_2_2(15) = "Set Point 3"
                S1f_2_2(16) = "Set Point 4"

                firstStr = S1f_2_2

                Dim S2f_2_2(16) As Byte

                S2f_2_2(0) = 0
                S2f_2_2(1) = 14
                S2f_2_2(2) = 15
                S2f_2_2(3) = 4
                S2f_2_2(4) = 5
                S2f_2_2(5) = 20
                S2f_2_2(6) = 21
                S2f_2_2(7) = 1
                S2f_2_2(8) = 2
                S2f_2_2(9) = 16
                S2f_2_2(10) = 17
                S2f_2_2(11) = 18
                S2f_2_2(12) = 19
                S2f_2_2(13) = 6
                S2f_2_2(14) = 7
                S2f_2_2(15) = 8
                S2f_2_2(16) = 9

                firstValue = S2f_2_2

                Dim S2f_2_22(16) As Byte

                S2f_2_22(0) = 6
                S2f_2_22(1) = 15
                S2f_2_22(2) = 16
                S2f_2_22(3) = 7
                S2f_2_22(4) = 17
                S2f_2_22(5) = 8
                S2f_2_22(6) = 18
                S2f_2_22(7) = 6
                S2f_2_22(8) = 6
                S2f_2_22(9) = 15
                S2f_2_22(10) = 15
                S2f_2_22(11) = 6
                S2f_2_22(12) = 6
                S2f_2_22(13) = 19
                S2f_2_22(14) = 20
                S2f_2_22(15) = 21
                S2f_2_22(16) = 22

                firstList = S2f_2_22

            End If

            ' Each function branch reduces the second list to one Modbus Value entry with code 3,
            ' so each Aout combo ends with that single item.
            ReDim secondStr(0)
            ReDim secondValue(0)
            secondStr(0) = "Modbus Value"
            secondValue(0) = 3

        ElseIf MeterType_DUAL() Then
            ' The tables for dual meters that are not total match the mode 0 dual total function
            ' tables.
            Dim S1f_2_2(12) As String

            S1f_2_2(0) = "Ch A"
            S1f_2_2(1) = "Ch B"
            S1f_2_2(2) = "Ch C"
            S1f_2_2(3) = "Ch A Max"
            S1f_2_2(4) = "Ch A Min"
            S1f_2_2(5) = "Ch B Max"
            S1f_2_2(6) = "Ch B Min"
            S1f_2_2(7) = "Ch A or B Max"
            S1f_2_2(8) = "Ch A or B Min"
            S1f_2_2(9) = "Set Point 1"
            S1f_2_2(10) = "Set Point 2"
            S1f_2_2(11) = "Set Point 3"
            S1f_2_2(12) = "Set Point 4"

            firstStr = S1f_2_2


            Dim S2f_2_2(12) As Byte

            S2f_2_2(0) = 6
            S2f_2_2(1) = 15
            S2f_2_2(2) = 16
            S2f_2_2(3) = 6
            S2f_2_2(4) = 6
            S2f_2_2(5) = 15
            S2f_2_2(6) = 15
            S2f_2_2(7) = 6
            S2f_2_2(8) = 6
            S2f_2_2(9) = 19
            S2f_2_2(10) = 20
            S2f_2_2(11) = 21
            S2f_2_2(12) = 22

            firstList = S2f_2_2

            ReDim secondStr(0)
            ReDim secondValue(0)
            secondStr(0) = "Modbus Value"
            secondValue(0) = 3

            ' firstValue is assigned last here. Order does not matter as long as it is set before
            ' the xlate loops below.
            Dim S1f_2_2ok(12) As Byte

            S1f_2_2ok(0) = 0
            S1f_2_2ok(1) = 14
            S1f_2_2ok(2) = 15
            S1f_2_2ok(3) = 1
            S1f_2_2ok(4) = 2
            S1f_2_2ok(5) = 16
            S1f_2_2ok(6) = 17
            S1f_2_2ok(7) = 18
            S1f_2_2ok(8) = 19
            S1f_2_2ok(9) = 6
            S1f_2_2ok(10) = 7
            S1f_2_2ok(11) = 8
            S1f_2_2ok(12) = 9

            firstValue = S1f_2_2ok

        ElseIf MeterType_PV() Then
            ' PV meters get three value entries coded 0-2 plus the set points coded 6-9. Their
            ' first three list entries all repeat 6.
            Dim S2f_2_2(6) As String

            S2f_2_2(0) = "PV Value"
            S2f_2_2(1) = "Max Value"
            S2f_2_2(2) = "Min Value"
            S2f_2_2(3) = "Set Point 1"
            S2f_2_2(4) = "Set Point 2"
            S2f_2_2(5) = "Set Point 3"
            S2f_2_2(6) = "Set Point 4"


            firstStr = S2f_2_2

            Dim S2f_2_22(6) As Byte

            S2f_2_22(0) = 6
            S2f_2_22(1) = 6
            S2f_2_22(2) = 6
            S2f_2_22(3) = 19
            S2f_2_22(4) = 20
            S2f_2_22(5) = 21
            S2f_2_22(6) = 22

            firstList = S2f_2_22

            ReDim secondStr(0)
            ReDim secondValue(0)
            secondStr(0) = "Modbus Value"
            secondValue(0) = 3

            Dim S1f_2_2(6) As Byte

            S1f_2_2(0) = 0
            S1f_2_2(1) = 1
            S1f_2_2(2) = 2
            S1f_2_2(3) = 6
            S1f_2_2(4) = 7
            S1f_2_2(5) = 8
            S1f_2_2(6) = 9

            firstValue = S1f_2_2

        ElseIf MeterType_STRAIN() Then
            ' Same codes and list entries as the PV branch; only the first label differs.
            Dim S2f_2_2(6) As String

            S2f_2_2(0) = "Strain Value"
            S2f_2_2(1) = "Max Value"
            S2f_2_2(2) = "Min Value"
            S2f_2_2(3) = "Set Point 1"
            S2f_2_2(4) = "Set Point 2"
            S2f_2_2(5) = "Set Point 3"
            S2f_2_2(6) = "Set Point 4"

            firstStr = S2f_2_2

            Dim S2f_2_22(6) As Byte

            S2f_2_22(0) = 6
            S2f_2_22(1) = 6
            S2f_2_22(2) = 6
            S2f_2_22(3) = 19
            S2f_2_22(4) = 20
            S2f_2_22(5) = 21
            S2f_2_22(6) = 22

            firstList = S2f_2_22

            ReDim secondStr(0)
            ReDim secondValue(0)
            secondStr(0) = "Modbus Value"
            secondValue(0) = 3

            Dim S1f_2_2(6) As Byte

            S1f_2_2(0) = 0
            S1f_2_2(1) = 1
            S1f_2_2(2) = 2
            S1f_2_2(3) = 6
            S1f_2_2(4) = 7
            S1f_2_2(5) = 8
            S1f_2_2(6) = 9

            firstValue = S1f_2_2

        ElseIf MeterType_PROC() Or MeterType_PULSE() Then
            ' Unlike the first pass, TotalMode 1 here applies to pulse and process meters alike;
            ' any other value gets the PV-style tables.
            If TotalMode = 1 Then
                Dim S2f_2_2(8) As String

                S2f_2_2(0) = "Rate"
                S2f_2_2(1) = "Total"
                S2f_2_2(2) = "Grand Total"

                S2f_2_2(3) = "Max Value"
                S2f_2_2(4) = "Min Value"
                S2f_2_2(5) = "Set Point 1"
                S2f_2_2(6) = "Set Point 2"
                S2f_2_2(7) = "Set Point 3"
                S2f_2_2(8) = "Set Point 4"

                firstStr = S2f_2_2

                Dim S2f_2_22(8) As Byte

                S2f_2_22(0) = 6
                S2f_2_22(1) = 7
                S2f_2_22(2) = 8
                S2f_2_22(3) = 6
                S2f_2_22(4) = 6
                S2f_2_22(5) = 19
                S2f_2_22(6) = 20
                S2f_2_22(7) = 21
                S2f_2_22(8) = 22

                firstList = S2f_2_22

                ReDim secondStr(0)
                ReDim secondValue(0)
                secondStr(0) = "Modbus Value"
                secondValue(0) = 3

                Dim S1f_2_22(8) As Byte

                S1f_2_22(0) = 0
                S1f_2_22(1) = 4
                S1f_2_22(2) = 5
                S1f_2_22(3) = 1
                S1f_2_22(4) = 2
                S1f_2_22(5) = 6
                S1f_2_22(6) = 7
                S1f_2_22(7) = 8
                S1f_2_22(8) = 9

                firstValue = S1f_2_22

            Else
                Dim S2f_2_2(6) As String

                S2f_2_2(0) = "PV Value"
                S2f_2_2(1) = "Max Value"
                S2f_2_2(2) = "Min Value"
                S2f_2_2(3) = "Set Point 1"
                S2f_2_2(4) = "Set Point 2"
                S2f_2_2(5) = "Set Point 3"
                S2f_2_2(6) = "Set Point 4"


                firstStr = S2f_2_2

                Dim S2f_2_22(6) As Byte

                S2f_2_22(0) = 6
                S2f_2_22(1) = 6
                S2f_2_22(2) = 6
                S2f_2_22(3) = 19
                S2f_2_22(4) = 20
                S2f_2_22(5) = 21
                S2f_2_22(6) = 22

                firstList = S2f_2_22

                ReDim secondStr(0)
                ReDim secondValue(0)
                secondStr(0) = "Modbus Value"
                secondValue(0) = 3

                Dim S1f_2_2(6) As Byte

                S1f_2_2(0) = 0
                S1f_2_2(1) = 1
                S1f_2_2(2) = 2
                S1f_2_2(3) = 6
                S1f_2_2(4) = 7
                S1f_2_2(5) = 8
                S1f_2_2(6) = 9

                firstValue = S1f_2_2

            End If
        ElseIf MeterType_TEMP() Then
            ' Temperature meters use the PV-style codes and list entries under a Process label.
            Dim S2f_2_2(6) As String

            S2f_2_2(0) = "Process"
            S2f_2_2(1) = "Max Value"
            S2f_2_2(2) = "Min Value"
            S2f_2_2(3) = "Set Point 1"
            S2f_2_2(4) = "Set Point 2"
            S2f_2_2(5) = "Set Point 3"
            S2f_2_2(6) = "Set Point 4"


            firstStr = S2f_2_2

            Dim S2f_2_22(6) As Byte

            S2f_2_22(0) = 6
            S2f_2_22(1) = 6
            S2f_2_22(2) = 6
            S2f_2_22(3) = 19
            S2f_2_22(4) = 20
            S2f_2_22(5) = 21
            S2f_2_22(6) = 22

            firstList = S2f_2_22

            ReDim secondStr(0)
            ReDim secondValue(0)
            secondStr(0) = "Modbus Value"
            secondValue(0) = 3

            Dim S1f_2_2(6) As Byte

            S1f_2_2(0) = 0
            S1f_2_2(1) = 1
            S1f_2_2(2) = 2
            S1f_2_2(3) = 6
            S1f_2_2(4) = 7
            S1f_2_2(5) = 8
            S1f_2_2(6) = 9

            firstValue = S1f_2_2

        End If

        'Set up the Aout DP assignment register xlate arrays based on the above values
        'one array for offset at D.P., one array for the setting of the
        'setpoint at this location


        'create Aout DP arrays
        ReDim AoutDPList(firstValue.Length + Rcount + 1)         'Displayable variables + 2 extra locs at end - return home and adder
        ' AoutDPList has firstValue.Length + Rcount + 2 slots. It is filled with firstList, then
        ' relayList when Rcount is 4, and then 6 is written at the next free slot. For a dual
        ' non-total meter with relays: 13 + 4 + 2 = 19 slots; 0-12 come from firstList, 13-16 hold
        ' 23-26, slot 17 gets 6, and slot 18 stays 0.
        DListIdx = 0
        For j = 0 To firstList.Length - 1
            AoutDPList(j) = firstList(DListIdx)
            DListIdx = DListIdx + 1
        Next j
        If Rcount Then        'these are relays - we must index into the setpoint list so DPs are in sync
            DListIdx = 0
            ' For j = j resumes where the previous loop left j, because a finished For leaves its
            ' counter one past the bound, here firstList.Length. The write of 6 after the If
            ' depends on the same behaviour and lands at firstList.Length + Rcount.
            For j = j To firstList.Length + 4 - 1
                AoutDPList(j) = relayList(DListIdx)
                DListIdx = DListIdx + 1
            Next j

        End If
        'one at the end to home the offset to the Aout menu
        AoutDPList(j) = 6 'make sure we home dp location to aout menu coming out

        'Now load the xlate array for setpoints
        ReDim AOutSrcXlate(firstValue.Length + Rcount + secondValue.Length - 1)
        ' AOutSrcXlate lines up with the three Aout combos: firstValue, then relayValue (10-13)
        ' when Rcount is 4, then the single code 3. For a PV meter with relays: 7 + 4 + 1 = 12
        ' slots against 7 + 4 + 1 combo items, so index 11 selects code 3.
        DListIdx = 0
        For j = 0 To firstValue.Length - 1
            AOutSrcXlate(j) = firstValue(DListIdx)
            DListIdx = DListIdx + 1
        Next j
        If Rcount Then
            DListIdx = 0
            ' As above, j enters one past the end of firstValue, so the relay codes go straight
            ' after it.
            For j = j To firstValue.Length + 4 - 1
                AOutSrcXlate(j) = relayValue(DListIdx)
                DListIdx = DListIdx + 1
            Next j
        End If
        DListIdx = 0
        ' j enters at firstValue.Length + Rcount, so the Modbus code goes into the last slot.
        For j = j To (firstValue.Length + Rcount + secondValue.Length - 1)
            AOutSrcXlate(j) = secondValue(DListIdx)
            DListIdx = DListIdx + 1
        Next j

        ' NoControlFix is True only while the Aout combos are cleared, refilled and reselected,
        ' and is set back to False once all three selections are in place.
        NoControlFix = True

        ' Selections are read before Clear, because clearing the items also clears the selection.
        IList = MeterView_Pro.MVConfig.cboAoutSource.SelectedIndex
        JList = MeterView_Pro.MVConfig.cboCH2AoutSource.SelectedIndex
        KList = MeterView_Pro.MVConfig.cboCH3AoutSource.SelectedIndex
        MeterView_Pro.MVConfig.cboAoutSource.Items.Clear()
        MeterView_Pro.MVConfig.cboCH2AoutSource.Items.Clear()
        ' Added 07/27/11, should have been added long ago
        MeterView_Pro.MVConfig.cboCH3AoutSource.Items.Clear()
        ' The three Aout combos get identical lists: the function labels, Set Point 5-8 when
        ' Rcount is 4, then Modbus Value.
        MeterView_Pro.MVConfig.cboAoutSource.Items.AddRange(firstStr)
        MeterView_Pro.MVConfig.cboCH2AoutSource.Items.AddRange(firstStr)
        MeterView_Pro.MVConfig.cboCH3AoutSource.Items.AddRange(firstStr)
        'add relays if these are controllers
        If Rcount Then
            MeterView_Pro.MVConfig.cboAoutSource.Items.AddRange(relayStr)
            MeterView_Pro.MVConfig.cboCH2AoutSource.Items.AddRange(relayStr)
            MeterView_Pro.MVConfig.cboCH3AoutSource.Items.AddRange(relayStr)
        End If
        MeterView_Pro.MVConfig.cboAoutSource.Items.AddRange(secondStr)
        MeterView_Pro.MVConfig.cboCH2AoutSource.Items.AddRange(secondStr)
        MeterView_Pro.MVConfig.cboCH3AoutSource.Items.AddRange(secondStr)

        ' A saved index is kept only if it fits the new list; -1 or an index past the end falls
        ' back to 0. Index 14 from a 15-item list is kept, but after a switch to a 12-item list it
        ' becomes 0.
        If (IList < MeterView_Pro.MVConfig.cboAoutSource.Items.Count) And (IList >= 0) Then
            MeterView_Pro.MVConfig.cboAoutSource.SelectedIndex = IList
        Else
            MeterView_Pro.MVConfig.cboAoutSource.SelectedIndex = 0
        End If

        If (JList < MeterView_Pro.MVConfig.cboCH2AoutSource.Items.Count) And (JList >= 0) Then
            MeterView_Pro.MVConfig.cboCH2AoutSource.SelectedIndex = JList
        Else
            MeterView_Pro.MVConfig.cboCH2AoutSource.SelectedIndex = 0
        End If

        If (KList < MeterView_Pro.MVConfig.cboCH3AoutSource.Items.Count) And (KList >= 0) Then
            MeterView_Pro.MVConfig.cboCH3AoutSource.SelectedIndex = KList
        Else
            MeterView_Pro.MVConfig.cboCH3AoutSource.SelectedIndex = 0
        End If

        NoControlFix = False

        ' Runs after the Aout arrays and combos are rebuilt, while firstStr, relayStr and the
        ' other shared arrays still hold their Aout-pass contents.
        init_Func_DIO_arrays()

        ' Only dual meters get cboMath cleared and refilled; for other meter types its items stay
        ' as they were.
        If MeterType_DUAL() Then

            '*******************************************************
            ' Start mod 6-26-12 for math selections
            ' configuration screen software.
            '*******************************************************

            MeterView_Pro.MVConfig.cboMath.Items.Clear()

            ' The six total-based operations are offered only to dual total meters whose masked
            ' mode is 3. The item order fixes each operation's index.
            If (MeterType_TOTAL() And ((TotalMode And &H3S) = 3)) Then

                MeterView_Pro.MVConfig.cboMath.Items.AddRange(New Object() {"Sum", "Difference", _
                                                                        "Absolute Difference", _
                                                                        "Average", _
                                                                        "Multiplication", _
                                                                        "Division", _
                                                                        "Maximum of A or B", _
                                                                        "Minimum of A or B", _
                                                                        "Draw", _
                                                                        "Weighted Average", _
                                                                        "Ratio", _
                                                                        "Concentration", _
                                                                        "Total Sum", _
                                                                        "Grand Total Sum", _
                                                                        "Total Difference", _
                                                                        "Grand Total Difference", _
                                                                        "Total Ratio", _
                                                                        "Total Percent"})
            Else

                ' Other dual meters get the first twelve operations in the same order, so those
                ' twelve keep the same index in both lists.
                MeterView_Pro.MVConfig.cboMath.Items.AddRange(New Object() {"Sum", "Difference", _
                                                                        "Absolute Difference", _
                                                                        "Average", _
                                                                        "Multiplication", _
                                                                        "Division", _
                                                                        "Maximum of A or B", _
                                                                        "Minimum of A or B", _
                                                                        "Draw", _
                                                                        "Weighted Average", _
                                                                        "Ratio", _
                                                                        "Concentration"})
            End If
            '*******************************************************
            ' End mod 6-26-12 for math selections
            ' configuration screen software.
            '*******************************************************

        End If

        ' LastItem is the index of the last custom monitor item, counted after the monitor combos
        ' were refilled. For a PV meter in the legacy layout with RelayCount 8 there are 5 + 4 + 5
        ' = 14 items, so LastItem is 13.
        LastItem = MeterView_Pro.MVCustomMon.cboMonItem_1.Items.Count - 1

        ' Defaults are rewritten when the saved Max position is not below the last item, or when
        ' the meter type mask, relay count, ProcLevelMode or TotalMode differs from what the
        ' previous call stored. Otherwise the existing monitor choices stay.
        If (MVStartupState.Items(1) >= LastItem) Or (MeterTypeMask <> MVStartupState.LastMeterTypeMask) Or (last_proc_level <> MVStartupState.LastProcLevelMode) Or (TotalMode <> MVStartupState.LastTotalMode) Or (relcount <> MVStartupState.LastRelayDIOCount) Then
            'Need to set default list on combo boxes and 485 Monitor Display
            '0 PV, 1 Max, 2 Min
            MVStartupState.Items(0) = 0            'PV
            MVStartupState.Tags(0) = "PV"
            MVStartupState.Units(0) = "Units"
            If MeterType_DUAL() Then
                ' PVOffset is the monitor list position of the first Max entry, which comes right
                ' after the primary and relay setpoint entries. It is 5 when only PV and four
                ' setpoints precede it, and 7 when two more primary items come first. Dual
                ' meters take the length of their primary monitor list.
                PVOffset = firstMonStr.Length
            ElseIf MeterType_PV() Or MeterType_STRAIN() Then
                ' A ProcLevelMode other than 0 puts PV1, PV2 and PV % ahead of the relay entries,
                ' giving 7 instead of 5.
                If last_proc_level <> 0 Then
                    PVOffset = 7
                Else
                    PVOffset = 5
                End If
            ElseIf MeterType_TEMP() Then
                PVOffset = 5 ' no rate / units
            ElseIf MeterType_PROC() Or MeterType_PULSE() Then
                ' Process and pulse meters count 7 when totalizing or in the PV1/PV2 layout. A
                ' pulse meter in TotalMode 1 lists Rate, Total, Grand Total and Relay 1-4 SP
                ' first, so Max is at 7.
                If (TotalMode <> 0) Or (last_proc_level <> 0) Then
                    PVOffset = 7
                Else
                    PVOffset = 5
                End If
            End If

            ' With eight relays, the four Relay 5-8 entries also come before Max. For a legacy PV
            ' meter with RelayCount 8 this gives 5 + 4 = 9 for Max and 10 for Min.
            If RelayCount = 8 Then
                PVOffset = PVOffset + 4
            End If
            MVStartupState.Items(1) = PVOffset  'Max location
            MVStartupState.Tags(1) = "MAX"
            MVStartupState.Units(1) = "Units"
            MVStartupState.Items(2) = PVOffset + 1  'Min location
            MVStartupState.Tags(2) = "MIN"
            MVStartupState.Units(2) = "Units"
            ' Batch meters are not in the offset chain, so PVOffset stays 0. Their three entries
            ' are overwritten here with positions 1, 0 and 2, which in the batch count monitor
            ' list are Total, Rate and Grand Total.
            If MeterType_BATCH() Then
                'first item is "Total".  Units
                MVStartupState.Items(0) = 1       'Total in batch is first choice
                MVStartupState.Tags(0) = "Total"
                MVStartupState.Units(0) = "Units"
                MVStartupState.Items(1) = 0     'rate next
                MVStartupState.Tags(1) = "Rate"
                MVStartupState.Units(1) = "Units"
                MVStartupState.Items(2) = 2    'grand total last choice so tags work
                MVStartupState.Tags(2) = "Grand Total"
                MVStartupState.Units(2) = "Units"
            End If

        End If

        ' Stored on every call, whether or not the defaults were reset, so the next call compares
        ' against this configuration.
        MVStartupState.LastMeterTypeMask = MeterTypeMask
        MVStartupState.LastRelayDIOCount = relcount
        MVStartupState.LastProcLevelMode = last_proc_level
        MVStartupState.LastTotalMode = TotalMode

        ' Runs after the defaults are set, so it sees the rebuilt cboMonItem_1 and the current
        ' LastItem.
        set_cbo_index(MeterView_Pro.MVCustomMon.cboMonItem_1, LastItem)

        ' Runs last, once every shared array and combo holds its final contents for this
        ' configuration.
        calc_preset_close_index()

    End Sub



End Module
