Option Strict Off
Option Explicit On
Module MVUtilities_2

    ''' <summary>
    ''' translate_EU scans this table until it meets the 255 entry, so 255 must stay the last
    ''' element and must not appear earlier. An entry placed after it is never found.
    ''' </summary>
    Private EUCharTable() As Byte = { _
    32, 48, 49, 50, 51, 52, 53, 54, 55, 56, 57, 65, _
    98, 67, 99, 100, 69, 70, 71, 103, 72, 104, 73, 105, _
    74, 75, 76, 109, 110, 79, 111, 80, 81, 114, 83, 116, _
    117, 86, 119, 88, 89, 90, 45, 47, 91, 93, 61, 60, 255}

    '----------------------------------------------------------------
    '
    Function init_batch_options() As Object
        'zeroes active data and initializes storage for next batch;
        'addresses the following batch specific dialog entries:
        'batch relay assignments and fields on the batch/preset/
        'close tab: preclose relay and the preset & preclose
        'values themselves; this subroutine does not touch the
        'index arrays
        Dim DEIndex, DatIndex As Integer
        ' Relay records lie 6 dataframe entries apart, starting at each Array Rn Mode, while
        ' Preclose entries are consecutive, one per relay from R2. Both indexes advance in step
        ' through R2 to R8.
        Dim counter As Integer
        '
        If MeterType_BATCH() Then
            '
            '           initialize batch specific dialog entries
            '
            DEIndex = MVUtilities.get_dataframe_index("Array R2 Mode")
            DatIndex = MVUtilities.get_dataframe_index("Preclose R2")
            '
            For counter = 1 To 7
                ' The label at counter * 13 + 12 is switched together with panPreclose(counter).
                ' Every relay's preclose is first turned off, then re-enabled only if it
                ' qualifies.
                lblRelays(counter * 13 + 12).Enabled = False
                radPCOff(counter).Checked = True
                panPreclose(counter).Enabled = False
                ' Preclose applies only when this relay and the one before it are both assigned to
                ' Total.
                If cboRelAssign(counter).Text = "Total" And cboRelAssign(counter - 1).Text = "Total" Then
                    lblRelays(counter * 13 + 12).Enabled = True
                    panPreclose(counter).Enabled = True
                    ' Bit &H40 of the mode byte marks preclose as on; when it is set, the stored
                    ' preclose value is shown.
                    If (ActiveData(DEIndex).ByteValue(0) And 64) Then
                        radPCOn(counter).Checked = True
                        txtRelPrec(counter).Text = ActiveData(DatIndex).StrValue
                    End If
                Else
                    txtRelPrec(counter).Text = 0
                    ' For a relay that does not qualify, &HBF clears the preclose bit and the
                    ' stored value is reset to 0.0, kept as an 8-byte Double.
                    ActiveData(DEIndex).ByteValue(0) = _
                    ActiveData(DEIndex).ByteValue(0) And &HBF
                    ActiveData(DatIndex).StrValue = "0.0"
                    ActiveData(DatIndex).ByteValue = BitConverter.GetBytes(CDbl(0))
                End If
                DEIndex = DEIndex + 6
                DatIndex = DatIndex + 1
            Next
            ' Runs after the mode bits change, so PresetIndex and PrecloseIndex reflect the
            ' cleared bits.
            calc_preset_close_index()
            '
            '           if preset exists, set up batch/preset/close tab
            '
            If MVMonitor.PresetIndex <> 0 Then
                DEIndex = MVUtilities.get_dataframe_index("Array R1 SetP")
                ' The offset from Array R1 SetP divided by 6 gives the 0-based relay number. A
                ' preset on relay 3 gives 12 / 6 = 2.
                counter = (MVUtilities.get_dataframe_index(MVMonitor.PresetName) - DEIndex) / 6
                txtSetPoint(counter).Text = ActiveData(MVMonitor.PresetIndex).StrValue
                MVMonitor.txtMonPreset.Text = ActiveData(MVMonitor.PresetIndex).StrValue
                MVMonitor.txtMonPreCls.Text = ActiveData(MVMonitor.PrecloseIndex).StrValue
            End If
        End If
    End Function
    '
    '----------------------------------------------------------------
    '
    Sub calc_preset_close_index()
        'addresses the following meter types: batch
        'searches R1 to R8 for the batch preset relay and the following
        'relays for the preclose relay; sets 'preset index' and 'preclose index' to
        'the dataframe index of the respective starts
        '
        Dim workIndex As Integer
        Dim counter As Integer
        '
        MVMonitor.PresetIndex = 0
        MVMonitor.PrecloseIndex = 0
        workIndex = MVUtilities.get_dataframe_index("Array R1 Mode")
        For counter = 0 To 7
            ' The preset is the first relay, R1 to R8, whose mode bit 0 is set. PresetIndex points
            ' at the entry after its mode entry.
            If (ActiveData(workIndex).ByteValue(0) And 1) Then
                MVMonitor.PresetIndex = workIndex + 1
                MVMonitor.PresetName = ActiveTemplate(workIndex + 1).Name
                Exit For
            End If
            workIndex = workIndex + 6
        Next
        ' Steps past the preset relay. If no preset was found, counter ends at 8, the second loop
        ' does not run and PrecloseIndex stays 0.
        workIndex = workIndex + 6
        For counter = counter + 1 To 7
            If (ActiveData(workIndex).ByteValue(0) And 1) Then
                ' Preclose entries start at R2, so the 0-based relay number counter maps to
                ' Preclose R2 + counter - 1. Example: with the preset on R1 and preclose on R2
                ' (counter 1), the result is Preclose R2 itself.
                workIndex = MVUtilities.get_dataframe_index("Preclose R2")
                workIndex = workIndex + counter - 1
                MVMonitor.PrecloseIndex = workIndex
                MVMonitor.PrecloseName = ActiveTemplate(workIndex).Name
                Exit For
            End If
            workIndex = workIndex + 6
        Next
    End Sub
    '
    '----------------------------------------------------------------
    '
    Function is_batch_ops() As Boolean
        'decides whether or not to treat the unit as a batch controller
        'the batch mode condition is met when at least one relay has
        'total/batch start/stop and at least one appropriate control input
        'has been assigned; if these conditions are satisfied, a value of
        'true is returned
        '
        Dim cmdIndex, relayIndex As Integer
        Dim counter As Integer
        '
        is_batch_ops = False
        ' Batch mode needs a totalizer mode in the two low bits of TotalMode, both start and stop
        ' inputs from check_start_stop, and at least one relay from R1 to R7 whose mode low bits
        ' equal 1.
        cmdIndex = MVUtilities.get_dataframe_index("TotalMode")
        If ActiveData(cmdIndex).ByteValue(0) And 3 Then
            If check_start_stop() = True Then
                relayIndex = MVUtilities.get_dataframe_index("Array R1 Mode")
                For counter = 1 To 7
                    If (ActiveData(relayIndex).ByteValue(0) And 3) = 1 Then
                        is_batch_ops = True
                        Exit For
                    End If
                    relayIndex = relayIndex + 6
                Next
            End If
        End If
    End Function
    '
    '----------------------------------------------------------------
    '
    Function check_start_stop() As Boolean
        'checks the control inputs for start and stop; for both, true is
        'returned, for start only, false is returned; on an error, true
        'is returned
        Dim start_stop As Integer
        Dim counter As Integer
        '
        start_stop = 0
        ' Bit 1 records a Start and bit 2 a Stop, from function keys 0 to 3 or digital inputs 0 to
        ' DigIOCount - 1. A Start/Stop assignment on either sets both bits, as does any exception.
        ' Only both bits together give True, so Start alone or Stop alone gives False.
        Try
            For counter = 0 To 3
                If cboFKey(counter).Text = "Start" Then
                    start_stop = start_stop Or 1
                    Exit For
                End If
            Next
            For counter = 0 To DigIOCount - 1
                If cboDigIn(counter).Text = "Start" Then
                    start_stop = start_stop Or 1
                    Exit For
                End If
            Next
            For counter = 0 To 3
                If cboFKey(counter).Text = "Stop" Then
                    start_stop = start_stop Or 2
                    Exit For
                End If
            Next
            For counter = 0 To DigIOCount - 1
                If cboDigIn(counter).Text = "Stop" Then
                    start_stop = start_stop Or 2
                    Exit For
                End If
            Next
            For counter = 0 To 3
                If cboFKey(counter).Text = "Start/Stop" Then
                    start_stop = 3
                    Exit For
                End If
            Next
            For counter = 0 To DigIOCount - 1
                If cboDigIn(counter).Text = "Start/Stop" Then
                    start_stop = 3
                    ' Jumping past the Catch reaches the same comparison as falling through.
                    GoTo CompareStartStop
                End If
            Next
        Catch ex As Exception
            start_stop = 3
        End Try
        '
CompareStartStop:
        If (start_stop = 3) Then
            check_start_stop = True
        Else
            check_start_stop = False
        End If
    End Function
    '
    '----------------------------------------------------------------
    '
    Sub set_alarm_status(ByVal worki As Integer)
        'turns lights in the status tab on or off based on 'worki'
        Dim locmask, locvar As Integer
        '
        locmask = 1
        For locvar = 0 To RelayCount - 1
            ' Bit n of worki drives relay light n: a set bit shows red and a clear bit green.
            ' Example: worki 5 turns lights 0 and 2 red.
            If worki And locmask Then
                panRelayStatus(locvar).BackColor = System.Drawing.Color.Red
            Else
                panRelayStatus(locvar).BackColor = System.Drawing.Color.Green
            End If
            locmask = locmask * 2
        Next locvar
    End Sub
    '
    '----------------------------------------------------------------
    '
    Function find_cell_index(ByVal PV2Flag As Boolean, _
    ByVal locRow As Integer, ByVal locCol As Integer) As Integer
        'returns the index into the dataframe of the cell given by
        'PV2 specifier, the row and col of the en unit table; for
        'display and alarm dlgs the table is displayed such that
        'the dataframe is traversed from top left to bottom left
        'then top right to bottom right; for the cal tab table, the
        'data is displayed by row
        '
        Dim tableStart As String
        '
        If Not MeterType_TEMP() Then
            ' Grid column 0 holds raw values stored after the round ones, and column 1 holds round
            ' values from Disp1, so the column is swapped before the offset is added. Any column
            ' other than 0 is treated as 1. TEMP meters skip all of this and get 0.
            If locCol = 0 Then
                locCol = 1
            Else
                locCol = 0
            End If
            If PV2Flag Then
                If Not MeterType_DUAL() Then
                    If MVConfig.radCurrentInput.Checked Then
                        tableStart = "PV2 MA Disp1"
                        ' PV2 tables hold 8 round values followed by 8 raw, so the raw half starts
                        ' 8 past Disp1.
                        find_cell_index = MVUtilities.get_dataframe_index(tableStart) _
                        + locRow + locCol * 8
                    Else
                        tableStart = "PV2 V Disp1"
                        find_cell_index = MVUtilities.get_dataframe_index(tableStart) _
                        + locRow + locCol * 8
                    End If
                Else
                    If MeterType_PULSE() Then
                        tableStart = "CHB P Disp1"
                        ' Primary and channel B tables use 32 entries per half. Example: row 3 of
                        ' grid column 0 on the primary mA table gives Pri MA Disp1 + 3 + 32.
                        find_cell_index = MVUtilities.get_dataframe_index(tableStart) _
                        + locRow + locCol * 32
                    ElseIf MVConfig.radCHBCurrentInput.Checked Then
                        tableStart = "CHB MA Disp1"
                        find_cell_index = MVUtilities.get_dataframe_index(tableStart) _
                        + locRow + locCol * 32
                    Else
                        tableStart = "CHB V Disp1"
                        find_cell_index = MVUtilities.get_dataframe_index(tableStart) _
                        + locRow + locCol * 32
                    End If
                End If
            Else
                If MeterType_PULSE() Then
                    tableStart = "Pri P Disp1"
                    find_cell_index = MVUtilities.get_dataframe_index(tableStart) _
                    + locRow + locCol * 32
                ElseIf MVConfig.radCurrentInput.Checked Then
                    tableStart = "Pri MA Disp1"
                    find_cell_index = MVUtilities.get_dataframe_index(tableStart) _
                    + locRow + locCol * 32
                Else
                    tableStart = "Pri V Disp1"
                    find_cell_index = MVUtilities.get_dataframe_index(tableStart) _
                    + locRow + locCol * 32
                End If
            End If
        End If
    End Function
    '
    '----------------------------------------------------------------
    '
    Sub init_scales()
        'initilizes all the scales in config; implemented by forcing combo
        'box values (numcascpoints and numpv2points to SCALING)
        Dim scaleCount As Byte
        Dim TableCount As Integer
        Dim index As Integer
        Dim locstr As String
        Dim CFuncIn, CHBFuncIn As Byte
        Dim MAScaleLimit As Integer
        Dim VScaleLimit As Integer
        Dim tableStart As String
        '
        MVConfig.dgvPrimaryScale.Visible = False
        MVConfig.dgvPrimaryScale.Enabled = False
        MVConfig.dgvPriVScale.Visible = False
        MVConfig.dgvPriVScale.Enabled = False
        MVConfig.dgvPV2Scale.Visible = False
        MVConfig.dgvPV2Scale.Enabled = False
        MVConfig.dgvPV2VScale.Visible = False
        MVConfig.dgvPV2VScale.Enabled = False
        MVConfig.lblPV2Scale.Visible = False
        '
        tableStart = "InputMode"
        TableCount = MVUtilities.get_dataframe_index(tableStart)
        ' Byte 1 of InputMode selects the table: 17 picks the mA grid, and any other value picks
        ' the voltage grid.
        CFuncIn = ActiveData(TableCount).ByteValue(1)
        tableStart = "CHB InputMode"
        TableCount = MVUtilities.get_dataframe_index(tableStart)
        CHBFuncIn = ActiveData(TableCount).ByteValue(1)
        ' NoControlFix stays True while the grids and combo boxes are refilled and is cleared only
        ' at the end. set_cbo_index restores it rather than clearing it.
        NoControlFix = True
        '
        If MeterType_PROC() Or MeterType_PV() Or MeterType_STRAIN() Or MeterType_DUAL_HVI() Then
            ' Each table keeps round values from Disp1 + 0 and raw values from Disp1 + scaleCount.
            ' Grid column 1 gets the round values and column 0 the raw ones.
            scaleCount = 32
            '
            '       all scales exist: round and raw scales
            '
            tableStart = "PriScaleMACount"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            MAScaleLimit = ActiveData(TableCount).ByteValue(0)
            MVConfig.dgvPrimaryScale.RowCount = MAScaleLimit
            tableStart = "Pri MA Disp1"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            '
            '       get the round scales
            '
            For index = 0 To MAScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPrimaryScale.Rows.Item(index).Cells(1).Value = locstr
                locstr = CStr(index + 1)
                MVConfig.dgvPrimaryScale.Rows.Item(index).HeaderCell.Value = locstr
            Next
            '
            '       get the raw scales
            '
            For index = scaleCount To scaleCount + MAScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPrimaryScale.Rows.Item(index - scaleCount).Cells(0).Value = locstr
            Next
            '
            tableStart = "PriScaleVCount"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            VScaleLimit = ActiveData(TableCount).ByteValue(0)
            MVConfig.dgvPriVScale.RowCount = VScaleLimit
            tableStart = "Pri V Disp1"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            '
            '       get the round scales
            '
            For index = 0 To VScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPriVScale.Rows.Item(index).Cells(1).Value = locstr
                locstr = CStr(index + 1)
                MVConfig.dgvPriVScale.Rows.Item(index).HeaderCell.Value = locstr
            Next
            '
            '       get the raw scales
            '
            For index = scaleCount To scaleCount + VScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPriVScale.Rows.Item(index - scaleCount).Cells(0).Value = locstr
            Next
            '
            '       set the labels and states
            '
            If CFuncIn = 17 Then
                If MeterType_DUAL() Then
                    MVConfig.lblPriScale.Text = "Channel A Scale (mA)"
                    MVConfig.lblPVRateNumbPoints.Text = "Ch-A Points"
                Else
                    MVConfig.lblPriScale.Text = "PV / Rate Scale (mA)"
                    MVConfig.lblPVRateNumbPoints.Text = "PV/Rate Points"
                End If
                ' The point count combo starts at 2 points, so its index is the count minus 2; 5
                ' points selects index 3.
                set_cbo_index(MVConfig.cboNumPriPoints, MAScaleLimit - 2)
                MVConfig.dgvPrimaryScale.Visible = True
                MVConfig.dgvPrimaryScale.Enabled = True
                MVConfig.dgvPrimaryScale.BringToFront()
            Else
                If MeterType_STRAIN() Then
                    MVConfig.lblPriScale.Text = "  PV1 mV Scale"
                    MVConfig.lblPVRateNumbPoints.Text = "  PV1 Points"
                ElseIf MeterType_DUAL() Then
                    MVConfig.lblPriScale.Text = "Channel A Scale (V)"
                    MVConfig.lblPVRateNumbPoints.Text = "Ch-A Points"
                Else
                    MVConfig.lblPriScale.Text = "PV / Rate Scale (V)"
                    MVConfig.lblPVRateNumbPoints.Text = "PV/Rate Points"
                End If
                set_cbo_index(MVConfig.cboNumPriPoints, VScaleLimit - 2)
                MVConfig.dgvPriVScale.Visible = True
                MVConfig.dgvPriVScale.Enabled = True
                MVConfig.dgvPriVScale.BringToFront()
            End If
            tableStart = "Function"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            ' A nonzero Function byte locks the point count combo.
            If ActiveData(TableCount).ByteValue(0) > 0 Then
                MVConfig.cboNumPriPoints.Enabled = False
            Else
                MVConfig.cboNumPriPoints.Enabled = True
            End If
        ElseIf MeterType_PULSE() Then
            '
            '       primary scale always VOLTAGE scale - no scale count
            '
            scaleCount = 32
            '
            '       primary scale always exists
            '
            tableStart = "PriScaleVCount"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            VScaleLimit = ActiveData(TableCount).ByteValue(0)
            MVConfig.dgvPriVScale.RowCount = VScaleLimit
            set_cbo_index(MVConfig.cboNumPriPoints, VScaleLimit - 2)
            tableStart = "Pri P Disp1"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            '
            '       get the round scales
            '
            For index = 0 To VScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPriVScale.Rows.Item(index).Cells(1).Value = locstr
                locstr = CStr(index + 1)
                MVConfig.dgvPriVScale.Rows.Item(index).HeaderCell.Value = locstr
            Next
            '
            '       get the raw scales
            '
            For index = scaleCount To scaleCount + VScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPriVScale.Rows.Item(index - scaleCount).Cells(0).Value = locstr
            Next
            '
            '       set the labels and states
            '
            If MeterType_DUAL() Then
                MVConfig.lblPriScale.Text = "Channel A Scale (Hz)"
                MVConfig.lblPVRateNumbPoints.Text = "Ch-A Points"
            Else
                MVConfig.lblPriScale.Text = "        Pulse (Hz)  "
                MVConfig.lblPVRateNumbPoints.Text = "PV/Rate Points"
            End If
            MVConfig.dgvPriVScale.Visible = True
            ' The pulse grid is always shown but is editable only in selected scale mode.
            If MVConfig.radSelScaleMode.Checked Then
                MVConfig.dgvPriVScale.Enabled = True
            End If
            MVConfig.dgvPriVScale.BringToFront()
            MVConfig.cboNumPriPoints.Enabled = True
        End If
        '
        If MeterType_PV2() Then
            ' PV2 tables use 8 entries per half.
            scaleCount = 8
            '
            '       primary scale always exists. the secondary scale can exist only
            '       if the function is process
            '
            tableStart = "PV2ScaleMACount"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            MAScaleLimit = ActiveData(TableCount).ByteValue(0)
            MVConfig.dgvPV2Scale.RowCount = MAScaleLimit
            tableStart = "PV2 MA Disp1"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            '
            '       get the round scales
            '
            For index = 0 To MAScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPV2Scale.Rows(index).Cells(1).Value = locstr
                locstr = CStr(index + 1)
                MVConfig.dgvPV2Scale.Rows.Item(index).HeaderCell.Value = locstr
            Next
            '
            '       get the raw scales
            '
            For index = scaleCount To scaleCount + MAScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPV2Scale.Rows.Item(index - scaleCount).Cells(0).Value = locstr
            Next
            '
            '
            tableStart = "PV2ScaleVCount"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            VScaleLimit = ActiveData(TableCount).ByteValue(0)
            MVConfig.dgvPV2VScale.RowCount = VScaleLimit
            tableStart = "PV2 V Disp1"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            '
            '       get the round scales
            '
            For index = 0 To VScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPV2VScale.Rows(index).Cells(1).Value = locstr
                locstr = CStr(index + 1)
                MVConfig.dgvPV2VScale.Rows.Item(index).HeaderCell.Value = locstr
            Next
            '
            '       get the raw scales
            '
            For index = scaleCount To scaleCount + VScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPV2VScale.Rows.Item(index - scaleCount).Cells(0).Value = locstr
            Next
            '
            If CFuncIn = 17 Then
                tableStart = "ProcLevelMode"
                TableCount = MVUtilities.get_dataframe_index(tableStart)
                ' The PV2 grid is shown only when ProcLevelMode is 1, but the point count combo is
                ' set either way.
                If ActiveData(TableCount).ByteValue(0) = 1 Then
                    MVConfig.lblPV2Scale.Text = "PV2 Scale (mA)"
                    MVConfig.lblPV2NumbPoints.Text = "PV2 Points"
                    MVConfig.lblPV2Scale.Visible = True
                    MVConfig.dgvPV2Scale.Visible = True
                    MVConfig.dgvPV2Scale.Enabled = True
                    MVConfig.dgvPV2Scale.BringToFront()
                    tableStart = "Function"
                    TableCount = MVUtilities.get_dataframe_index(tableStart)
                    If ActiveData(TableCount).ByteValue(0) > 0 Then
                        MVConfig.cboNumPV2Points.Enabled = False
                    Else
                        MVConfig.cboNumPV2Points.Enabled = True
                    End If
                End If
                set_cbo_index(MVConfig.cboNumPV2Points, MAScaleLimit - 2)
            Else
                tableStart = "ProcLevelMode"
                TableCount = MVUtilities.get_dataframe_index(tableStart)
                If ActiveData(TableCount).ByteValue(0) = 1 Then
                    If MeterType_STRAIN() Then
                        MVConfig.lblPV2Scale.Text = "  PV2 mV Scale"
                        MVConfig.lblPV2NumbPoints.Text = "PV2 Points"
                    Else
                        MVConfig.lblPV2Scale.Text = "PV2 Scale (V)"
                        MVConfig.lblPV2NumbPoints.Text = "PV2 Points"
                    End If
                    MVConfig.lblPV2Scale.Visible = True
                    MVConfig.dgvPV2VScale.Visible = True
                    MVConfig.dgvPV2VScale.Enabled = True
                    MVConfig.dgvPV2VScale.BringToFront()
                    tableStart = "Function"
                    TableCount = MVUtilities.get_dataframe_index(tableStart)
                    If ActiveData(TableCount).ByteValue(0) > 0 Then
                        MVConfig.cboNumPV2Points.Enabled = False
                    Else
                        MVConfig.cboNumPV2Points.Enabled = True
                    End If
                End If
                set_cbo_index(MVConfig.cboNumPV2Points, VScaleLimit - 2)
            End If
        ElseIf MeterType_DUAL() And MeterType_PULSE() Then
            '
            '       for the pulse+pulse, the scale count is voltage only, no current
            '
            scaleCount = 32
            ' Reached only on meters that are not PV2. Channel B pulse has only a voltage count,
            ' and its CHB P values share the PV2 voltage grid.
            tableStart = "CHB ScaleVCount"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            VScaleLimit = ActiveData(TableCount).ByteValue(0)
            MVConfig.dgvPV2VScale.RowCount = VScaleLimit
            set_cbo_index(MVConfig.cboNumCHBPoints, VScaleLimit - 2)
            tableStart = "CHB P Disp1"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            '
            '       get the round scales
            '
            For index = 0 To VScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPV2VScale.Rows.Item(index).Cells(1).Value = locstr
                locstr = CStr(index + 1)
                MVConfig.dgvPV2VScale.Rows.Item(index).HeaderCell.Value = locstr
            Next
            '       get the raw scales
            '
            For index = scaleCount To scaleCount + VScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPV2VScale.Rows.Item(index - scaleCount).Cells(0).Value = locstr
            Next
            '
            '       set the labels and states
            '
            MVConfig.lblPV2Scale.Text = "Channel B Scale (Hz)"
            MVConfig.lblPV2Scale.Visible = True
            MVConfig.lblCHBNumbPoints.Text = "Ch-B Points"
            MVConfig.cboNumCHBPoints.Enabled = True
            MVConfig.dgvPV2VScale.Visible = True
            If MVConfig.radCHBSelScaleMode.Checked Then
                MVConfig.dgvPV2VScale.Enabled = True
            End If
            MVConfig.dgvPV2VScale.BringToFront()
        ElseIf MeterType_DUAL() Then
            '
            '       if one channel is pulse, the scales are voltage and current
            '
            scaleCount = 32
            tableStart = "CHB ScaleMACount"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            MAScaleLimit = ActiveData(TableCount).ByteValue(0)
            MVConfig.dgvPV2Scale.RowCount = MAScaleLimit
            tableStart = "CHB MA Disp1"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            '
            '       get the round scales
            '
            For index = 0 To MAScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPV2Scale.Rows(index).Cells(1).Value = locstr
                locstr = CStr(index + 1)
                MVConfig.dgvPV2Scale.Rows.Item(index).HeaderCell.Value = locstr
            Next
            '       get the raw scales
            '
            For index = scaleCount To scaleCount + MAScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPV2Scale.Rows.Item(index - scaleCount).Cells(0).Value = locstr
            Next
            '
            '
            tableStart = "CHB ScaleVCount"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            VScaleLimit = ActiveData(TableCount).ByteValue(0)
            MVConfig.dgvPV2VScale.RowCount = VScaleLimit
            tableStart = "CHB V Disp1"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            '
            '       get the round scales
            '
            For index = 0 To VScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPV2VScale.Rows(index).Cells(1).Value = locstr
                locstr = CStr(index + 1)
                MVConfig.dgvPV2VScale.Rows.Item(index).HeaderCell.Value = locstr
            Next
            '       get the raw scales
            '
            For index = scaleCount To scaleCount + VScaleLimit - 1
                locstr = fixUtil.fix_DP_from_data(TableCount + index)
                MVConfig.dgvPV2VScale.Rows.Item(index - scaleCount).Cells(0).Value = locstr
            Next
            '
            '       set the labels and states
            '
            If CHBFuncIn = 17 Then
                ' A CHB InputMode byte 1 of 17 picks the channel B mA grid.
                MVConfig.lblPV2Scale.Text = "Channel B Scale (mA)"
                MVConfig.lblPV2Scale.Visible = True
                MVConfig.dgvPV2Scale.Visible = True
                MVConfig.dgvPV2Scale.Enabled = True
                MVConfig.dgvPV2Scale.BringToFront()
                set_cbo_index(MVConfig.cboNumCHBPoints, MAScaleLimit - 2)
            Else
                MVConfig.lblPV2Scale.Text = "Channel B Scale (V)"
                MVConfig.lblPV2Scale.Visible = True
                MVConfig.dgvPV2VScale.Visible = True
                MVConfig.dgvPV2VScale.Enabled = True
                MVConfig.dgvPV2VScale.BringToFront()
                set_cbo_index(MVConfig.cboNumCHBPoints, VScaleLimit - 2)
            End If
            MVConfig.lblCHBNumbPoints.Text = "Ch-B Points"
            tableStart = "CHB Function"
            TableCount = MVUtilities.get_dataframe_index(tableStart)
            If ActiveData(TableCount).ByteValue(0) > 0 Then
                MVConfig.cboNumCHBPoints.Enabled = False
            Else
                MVConfig.cboNumCHBPoints.Enabled = True
            End If
        End If
        NoControlFix = False
    End Sub
    '
    '----------------------------------------------------------------
    '
    Function valid_EU_key(ByVal locChar) As Boolean
        ' Accepts space, the symbols - / [ ] = <, digits and letters of either case; every other
        ' code is rejected. locChar is untyped, so each comparison is made late bound against the
        ' Integer that Asc returns.
        valid_EU_key = False
        If (locChar = Asc(" ")) Or _
        (locChar = Asc("-")) Or (locChar = Asc("/")) Or _
        (locChar = Asc("[")) Or (locChar = Asc("]")) Or _
        (locChar = Asc("=")) Or (locChar = Asc("<")) Then
            valid_EU_key = True
        ElseIf ((locChar >= Asc("0")) And (locChar <= Asc("9"))) Then
            valid_EU_key = True
        ElseIf ((locChar >= Asc("a")) And (locChar <= Asc("z"))) Then
            valid_EU_key = True
        ElseIf ((locChar >= Asc("A")) And (locChar <= Asc("Z"))) Then
            valid_EU_key = True
        End If
    End Function
    '
    '----------------------------------------------------------------
    '
    Function translate_EU(ByVal locChar As Byte) As Byte
        Dim locIndex As Integer
        '
        translate_EU = locChar
        ' The first pass returns the byte unchanged when it is already in the table. A byte of 255
        ' matches the terminator here and also comes back unchanged.
        For locIndex = 0 To 1000
            If translate_EU = EUCharTable(locIndex) Then
                Exit Function
            ElseIf EUCharTable(locIndex) = 255 Then
                Exit For
            End If
        Next
        ' Xor &H20 flips bit 5, which switches an ASCII letter between upper and lower case, so a
        ' letter missing in one case is retried in the other. If neither form is in the table, the
        ' result is 32, the same value Asc(" ") gives.
        translate_EU = translate_EU Xor &H20
        For locIndex = 0 To 1000
            If translate_EU = EUCharTable(locIndex) Then
                Exit Function
            ElseIf EUCharTable(locIndex) = 255 Then
                Exit For
            End If
        Next
        '
        translate_EU = CByte(32)
    End Function
    '----------------------------------------------------------------
    '
    Function lookup_DP(ByVal DPStrIndex As Byte) As UInteger
        Dim workui As UInteger
        Dim workb As Byte
        '
        workui = 1
        ' A zero index skips the loop and gives 1; each step multiplies by 10, so 3 gives 1000.
        ' The result fits a UInteger only for indexes up to 9.
        If DPStrIndex Then
            For workb = 0 To DPStrIndex - 1
                workui = workui * 10
            Next workb
        End If
        lookup_DP = workui
    End Function
    '
    '----------------------------------------------------------------
    '
    Sub set_cbo_index(ByRef tstControl As ComboBox, _
    ByVal cboIndex As Integer)
        'set the combo box index and fail gracefully
        Dim tstSts As String
        Dim savedNoControlFix As Boolean
        '
        savedNoControlFix = NoControlFix
        NoControlFix = True
        Try
            ' An out-of-range index throws. The fallback then selects the first item, or none on
            ' an empty list, and shows "Error".
            tstControl.SelectedIndex = cboIndex
        Catch ex As Exception
            If tstControl.Items.Count <> 0 Then
                tstControl.SelectedIndex = 0
            Else
                tstControl.SelectedIndex = -1
            End If
            tstControl.Text = "Error"
            ' Mid from position 4 drops the first three characters of the control name, so
            ' cboMainDisplay reports "MainDisplay Index Error".
            tstSts = Mid(tstControl.Name, 4)
            MVConfig.txtConfigStatus.Text = tstSts & " Index Error"
        End Try
        '
        NoControlFix = savedNoControlFix
    End Sub
    '
    '----------------------------------------------------------------
    '
    Function str_to_single(ByRef locstr As String) As Single
        Try
            ' CSng follows the current culture and throws on empty or non-numeric text. In that
            ' case the caller gets 0 and only the status line shows the failure.
            str_to_single = CSng(locstr)
        Catch ex As Exception
            str_to_single = 0
            MVConfig.txtConfigStatus.Text = "Error - float conversion"
        End Try
    End Function
    '
    '----------------------------------------------------------------
    '
    Function RHT_calc(ByVal selInchCm As Boolean) As Boolean
        ' This fills the primary scale as a two point table ending at the tank capacity. It
        ' returns False, with scales untouched, when diameter or length is zero or the capacity is
        ' over the limit. With any function index other than 3 the capacity step is skipped, but
        ' the scale rewrite below still runs.
        Dim k, z As Single
        Dim diam As Single
        Dim locIndex, workIndex As Integer
        Dim T, L As Single
        Dim RateDP As Byte
        Dim n As Single
        Dim tstInt As Single
        Dim locstr As String
        '
        RHT_calc = True
        '
        If MVConfig.cboFunction.SelectedIndex = 3 Then
            '
            '           get trunc length
            '
            locstr = "RateDP"
            workIndex = MVUtilities.get_dataframe_index(locstr)
            RateDP = ActiveData(workIndex).ByteValue(0)
            '
            locstr = "Length"
            workIndex = MVUtilities.get_dataframe_index(locstr)
            L = BitConverter.ToSingle(ActiveData(workIndex).ByteValue, 0)
            '
            '           get the tank diameter
            '
            locstr = "Diameter"
            workIndex = MVUtilities.get_dataframe_index(locstr)
            diam = BitConverter.ToSingle(ActiveData(workIndex).ByteValue, 0)
            '
            '           if the length and diameter are nonzero, compute the
            '           capacity - the capacity is computed as follows: the
            '           capacity = length of the tank * area of the cross-
            '           section of tank corresponding to the length. the area
            '           of this cross-section can be computed as the area of
            '           the circular sector - the area of the corresponding
            '           triangle. if the tank radius is r, and the height of
            '           the cross section is z, the area is therefore:  r * r *
            '           arc cos( (r-z)/r ) - sqrt(z * z * (2 * r - z))
            '
            If diam <> 0 And L <> 0 Then
                '
                '           both height and width are nonzero, so start computing:
                '           k = radius, z = height
                '
                k = diam / 2
                ' With z = diam the height is the full diameter, so n becomes Acos(-1) * k * k,
                ' the whole circle area, and the square root term is 0. Example: diam 10 and L 20
                ' give k = 5, n = 78.54, tstInt = 0 and T = 1570.8 before unit scaling.
                z = diam
                n = k - z
                n = n / k
                n = Math.Acos(n)
                n = n * k * k
                tstInt = 2 * k * z - z * z
                tstInt = Math.Sqrt(tstInt)
                tstInt = tstInt * (k - z)
                '
                '           if length and diameter are valid, get capacity and
                '           compute allowable range for decimal pt placement;
                '           if the length is be > the range, print error message
                '
                T = L * (n - tstInt)
                ' Inch input is scaled by 0.004329004 and cm input by 0.001. The example's 1570.8
                ' becomes about 6.80 on the inch path.
                If Not selInchCm Then
                    T = T * 0.004329004
                Else
                    T = T * 0.001
                End If
                ' The limit is the largest value that fits six digits with RateDP of them after
                ' the point. RateDP 2 gives 10^4 - 1 = 9999, and RateDP 0 gives 999999.
                n = 10 ^ (6 - RateDP) - 1
                If T > n Then
                    frmActStat.action_status("RHT Capacity overflow", 300)
                    RHT_calc = False
                    Exit Function
                End If
                '
            Else
                RHT_calc = False
                Exit Function
            End If
        End If
        '
        '       valid tank size - force scales to two point cal - determine index of
        '       scale, then enable and disable appropriate controls; on the graph tab
        '       is used if the input is current, the ENABLE is used if the input is 
        '       voltage; create two point cal scale: 0 Gal (0 Cm) -> 0
        '                                            Cap       -> Capacity
        '
        locstr = "PriScaleMACount"
        locIndex = MVUtilities.get_dataframe_index(locstr)
        ' Both the mA and V point counts are forced to 2, so init_scales shows a two point table
        ' whichever input is active.
        ActiveData(locIndex).ByteValue(0) = 2
        locstr = "PriScaleVCount"
        locIndex = MVUtilities.get_dataframe_index(locstr)
        ActiveData(locIndex).ByteValue(0) = 2
        If MeterType_PV2() Then
            locstr = "PV2ScaleMACount"
            locIndex = MVUtilities.get_dataframe_index(locstr)
            ActiveData(locIndex).ByteValue(0) = 2
            locstr = "PV2ScaleVCount"
            locIndex = MVUtilities.get_dataframe_index(locstr)
            ActiveData(locIndex).ByteValue(0) = 2
        End If
        locstr = "Pri MA Disp1"
        locIndex = MVUtilities.get_dataframe_index(locstr)
        ' The first point of each table is 0. ByteValue gets the 4-byte Single form so that it
        ' agrees with StrValue.
        ActiveData(locIndex).StrValue = "0"
        ActiveData(locIndex).ByteValue = BitConverter.GetBytes(CSng("0"))
        If MeterType_PULSE() Then
            locstr = "Pri P Disp1"
            locIndex = MVUtilities.get_dataframe_index(locstr)
        Else
            locstr = "Pri V Disp1"
            locIndex = MVUtilities.get_dataframe_index(locstr)
        End If
        ActiveData(locIndex).StrValue = "0"
        ActiveData(locIndex).ByteValue = BitConverter.GetBytes(CSng("0"))
        '
        locstr = "Function"
        workIndex = MVUtilities.get_dataframe_index(locstr)
        ' The second point, Disp1 + 1, receives the capacity only when the stored Function byte is
        ' 3. Input mode byte 17 selects the mA table; otherwise the pulse or voltage table is
        ' used.
        If (ActiveData(workIndex).ByteValue(0) = 3) Then
            locstr = "InputMode"
            locIndex = MVUtilities.get_dataframe_index(locstr)
            If ActiveData(locIndex).ByteValue(1) = 17 Then
                locstr = "Pri MA Disp1"
                locIndex = MVUtilities.get_dataframe_index(locstr)
                ActiveData(locIndex + 1).StrValue = CStr(T)
                ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(T)
            Else
                If MeterType_PULSE() Then
                    locstr = "Pri P Disp1"
                    locIndex = MVUtilities.get_dataframe_index(locstr)
                Else
                    locstr = "Pri V Disp1"
                    locIndex = MVUtilities.get_dataframe_index(locstr)
                End If
                ActiveData(locIndex + 1).StrValue = CStr(T)
                ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(T)
            End If
        End If
        ' Redraws the scale grids from the values just written.
        init_scales()
    End Function
    '
    '----------------------------------------------------------------
    '
    Function RHT_CHB_calc(ByVal selInchCm As Boolean) As Boolean
        ' Channel B counterpart of RHT_calc, using the CHB registers and cboCHBFunction, with the
        ' same formula, limit and return rules.
        Dim k, z As Single
        Dim diam As Single
        Dim locIndex, workIndex As Integer
        Dim T, L As Single
        Dim RateDP As Byte
        Dim n As Single
        Dim tstInt As Single
        Dim locstr As String
        '
        RHT_CHB_calc = True
        If MVConfig.cboCHBFunction.SelectedIndex = 3 Then
            '
            '           get trunc length
            '
            locstr = "CHB RateDP"
            workIndex = MVUtilities.get_dataframe_index(locstr)
            RateDP = ActiveData(workIndex).ByteValue(0)
            locstr = "CHB Length"
            workIndex = MVUtilities.get_dataframe_index(locstr)
            L = BitConverter.ToSingle(ActiveData(workIndex).ByteValue, 0)
            '
            '           get the tank diameter
            '
            locstr = "CHB Diameter"
            workIndex = MVUtilities.get_dataframe_index(locstr)
            diam = BitConverter.ToSingle(ActiveData(workIndex).ByteValue, 0)
            '
            '           if the length and diameter are nonzero, compute the
            '           capacity - the capacity is computed as follows: the
            '           capacity = length of the tank * area of the cross-
            '           section of tank corresponding to the length. the area
            '           of this cross-section can be computed as the area of
            '           the circular sector - the area of the corresponding
            '           triangle. if the tank radius is r, and the height of
            '           the cross section is z, the area is therefore:  r * r *
            '           arc cos( (r-z)/r ) - sqrt(z * z * (2 * r - z))
            '
            If diam <> 0 And L <> 0 Then
                '
                '           both height and width are nonzero, so start computing:
                '           k = radius, z = height
                '
                k = diam / 2
                z = diam
                n = k - z
                n = n / k
                n = Math.Acos(n)
                n = n * k * k
                tstInt = 2 * k * z - z * z
                tstInt = Math.Sqrt(tstInt)
                tstInt = tstInt * (k - z)
                '
                '           if length and diameter are valid, get capacity and
                '           compute allowable range for decimal pt placement;
                '           if the length is be > the range, print error message
                '
                T = L * (n - tstInt)
                If Not selInchCm Then
                    T = T * 0.004329004
                Else
                    T = T * 0.001
                End If
                n = 10 ^ (6 - RateDP) - 1
                If T > n Then
                    frmActStat.action_status("RHT Capacity overflow", 300)
                    RHT_CHB_calc = False
                    Exit Function
                End If

            Else
                RHT_CHB_calc = False
                Exit Function
            End If
        End If
        '
        '       valid tank size - force scales to two point cal
        '
        locstr = "CHB ScaleMACount"
        ' Only the CHB counts are forced to 2 here; there is no PV2 step as in RHT_calc.
        locIndex = MVUtilities.get_dataframe_index(locstr)
        ActiveData(locIndex).ByteValue(0) = 2
        locstr = "CHB ScaleVCount"
        locIndex = MVUtilities.get_dataframe_index(locstr)
        ActiveData(locIndex).ByteValue(0) = 2
        locstr = "CHB MA Disp1"
        locIndex = MVUtilities.get_dataframe_index(locstr)
        ActiveData(locIndex).StrValue = "0"
        ActiveData(locIndex).ByteValue = BitConverter.GetBytes(CSng("0"))
        If MeterType_PULSE() Then
            locstr = "CHB P Disp1"
            locIndex = MVUtilities.get_dataframe_index(locstr)
        Else
            locstr = "CHB V Disp1"
            locIndex = MVUtilities.get_dataframe_index(locstr)
        End If
        ActiveData(locIndex).StrValue = "0"
        ActiveData(locIndex).ByteValue = BitConverter.GetBytes(CSng("0"))
        '
        '       create two point cal scale: 0 Gal (0 Cm) -> 0
        '                                   Cap       -> Capacity
        '
        locstr = "CHB Function"
        workIndex = MVUtilities.get_dataframe_index(locstr)
        If (ActiveData(workIndex).ByteValue(0) = 3) Then
            locstr = "CHB InputMode"
            locIndex = MVUtilities.get_dataframe_index(locstr)
            If ActiveData(locIndex).ByteValue(1) = 17 Then
                locstr = "CHB MA Disp1"
                locIndex = MVUtilities.get_dataframe_index(locstr)
                ActiveData(locIndex + 1).StrValue = CStr(T)
                ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(T)
            Else
                If MeterType_PULSE() Then
                    locstr = "CHB P Disp1"
                    locIndex = MVUtilities.get_dataframe_index(locstr)
                Else
                    locstr = "CHB V Disp1"
                    locIndex = MVUtilities.get_dataframe_index(locstr)
                End If
                ActiveData(locIndex + 1).StrValue = CStr(T)
                ActiveData(locIndex + 1).ByteValue = BitConverter.GetBytes(T)
            End If
        End If
        init_scales()

    End Function
    '
    '----------------------------------------------------------------
    '
    Function check_meter_type_from_file() As Boolean
        Dim meterID As Integer
        Dim meterModelIndex As Integer
        Dim locstr As String
        '
        check_meter_type_from_file = False
        locstr = "IntMeterType"
        meterModelIndex = MVUtilities.get_dataframe_index(locstr)
        ' IntMeterType is read from the first two bytes of its entry, little endian. A value of 0
        ' means the file carries no model number, so one is derived from MeterModelRes.
        meterID = BitConverter.ToUInt16(ActiveData(meterModelIndex).ByteValue, 0)
        If meterID = 0 Then
            '
            '           no meter type info in file, so map based on current meter selection
            '           if there is no model info, use register map to determine type
            '
            locstr = "MeterModelRes"
            meterModelIndex = MVUtilities.get_dataframe_index(locstr)
            ' Codes not listed here leave meterID at 0, and locstr then becomes "PD0".
            Select Case ActiveData(meterModelIndex).ByteValue(0)
                '
                Case 1
                    meterID = 6200
                Case 5
                    meterID = 6210
                Case 2
                    meterID = 6300
                Case 6
                    meterID = 6310
                Case 0
                    '
                    '           the 6x00's have almost the same register map as
                    '           other pdcs (14-19). we need to test kt reg
                    '           since it's the only one that exists for the 6400
                    '           but not in those reg maps.
                    '
                    locstr = "InputMode"
                    meterModelIndex = MVUtilities.get_dataframe_index(locstr)
                    ' InputMode's high byte is the input type: 34 RTD and 35 TC are PD7000 inputs.
                    If (ActiveData(meterModelIndex).ByteValue(1) = 34) Or _
                    (ActiveData(meterModelIndex).ByteValue(1) = 35) Then
                        meterID = 7000
                    Else
                        meterID = 6000
                    End If
                Case 4
                    meterID = 6100
            End Select
        End If
        '
        '       check the return code information against the current pdc selected
        '       type in startup
        '
        locstr = "PD" & CStr(meterID)
        ' A file identified as PD6465 is accepted when the startup selection is PD6400 or PD6500.
        ' DEMO accepts a file whose Sfwr ID entry is "07" and whose next entry begins with "0".
        ' Otherwise the model names must match exactly, and a mismatch sets the startup combo text
        ' to "Error" and returns False.
        If ((MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PDCModel = "PD6400") Or _
        (MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PDCModel = "PD6500")) And _
        (locstr = "PD6465") Then
            check_meter_type_from_file = True
        ElseIf MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PDCModel = _
        "DEMO" Then
            locstr = "Sfwr ID"
            meterModelIndex = MVUtilities.get_dataframe_index(locstr)
            If (ActiveData(meterModelIndex).StrValue = "07") And _
            (Mid(ActiveData(meterModelIndex + 1).StrValue, 1, 1) = "0") Then
                check_meter_type_from_file = True
            End If
        ElseIf MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PDCModel = _
        locstr Then
            check_meter_type_from_file = True
        Else
            MVStartup.cboMeterType.Text = "Error"
        End If
    End Function
    '
    '-----------------------------------------------------------------
    '
    Function read_deafult_file() As Boolean
        ' Loads the per-model default file written by SaveDefaults. Returns True on success or
        ' when reading stops at end of file, and False on any other error.
        Dim locAcnt, locRec, locReg, locInd As Integer
        Dim locEndIndex As Integer
        Dim fil As String
        Dim numRecs As Integer
        Dim locstr As String
        '
        fil = Application.StartupPath & "\Meter Data\Meter" & CStr(MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).MeterSelIndex) & "__Default_file__.dft"
        '
        Try
            ' File number 1 is used directly, so no other file may be open on number 1 while this
            ' runs. Both exit paths close it.
            FileOpen(1, fil, OpenMode.Binary)
            ' The file starts with an Integer record count, followed by records in ActiveData's
            ' element layout. Changing that structure makes existing default files read back
            ' misaligned.
            FileGet(1, numRecs)
            '
            '           loop through the file, finding each record's intended dataframe
            '           index, then moving the values into that record; after the new
            '           records are read in, start comparing the registers from the
            '           template against those from the file; for all non zero template
            '           registers which correspond to the record being processed, move
            '           the (old - pre PDC change) to all the new slots which have the
            '           same base register; sometimes (as in DUAL CHA) the same register
            '           is relocated to many spots
            '
            locstr = "END_ARRAY"
            locEndIndex = MVUtilities.get_dataframe_index(locstr)
            ' The END_ARRAY slot serves as a scratch record. The writers store a count two less
            ' than the records they write, so numRecs + 2 records are read.
            For locRec = 0 To numRecs + 1
                FileGet(1, ActiveData(locEndIndex))
                locReg = ActiveData(locEndIndex).Register
                If locReg = 6404 Then
                    locInd = 4
                End If
                For locAcnt = 0 To TotalRegisters
                    locstr = "AoutManual"
                    locInd = MVUtilities.get_dataframe_index(locstr)
                    If locInd = locAcnt Then
                        locInd = 4
                    End If
                    '
                    '                   for non zero registers which are part of the current meter's
                    '                   map, copy the data to the alocated meter (registers in the 
                    '                   file or in the PDC response message.
                    '
                    If ActiveTemplate(locAcnt).Register = locReg And _
                    (ActiveTemplate(locAcnt).PrintGroup And MeterTypeMask) <> 0 Then
                        ' Every template slot that has this record's register and a PrintGroup bit
                        ' in MeterTypeMask is filled, so one file record can populate several
                        ' slots. Slots whose register is absent from the file keep their prior
                        ' values.
                        ActiveData(locAcnt).Register = ActiveData(locEndIndex).Register
                        ActiveData(locAcnt).ByteValue = ActiveData(locEndIndex).ByteValue
                        ActiveData(locAcnt).StrValue = ActiveData(locEndIndex).StrValue
                    End If
                Next locAcnt
            Next locRec
            locstr = "IntFmwrRev_1"
            locAcnt = MVUtilities.get_dataframe_index(locstr)
            ' IntSfwrRev is refreshed only on a complete read; the end-of-file path leaves it as
            ' it was.
            IntSfwrRev = BitConverter.ToInt16(ActiveData(locAcnt).ByteValue, 0)
            FileClose(1)
            read_deafult_file = True
        Catch ex As Exception
            ' Reading past the end of the file counts as a normal finish. The match is on the text
            ' "read beyond" in the exception message, so it relies on that wording.
            If InStr(ex.Message, "read beyond") <> 0 Then
                read_deafult_file = True
            Else
                frmActStat.action_status("Default File Read Error", 0)
                MVConfig.txtConfigStatus.Text = "Default File Read Error"
                MVConfig.txtDataFileName.Text = ""
            End If
            Try
                ' Closing again can throw when the file never opened, and the inner Try absorbs
                ' that.
                FileClose(1)
            Catch ex2 As Exception
            End Try
        End Try
    End Function
    '
    '----------------------------------------------------------------
    '
    Function get_reg_map_ID(ByVal meterRegMap As Byte) As UInt16
        get_reg_map_ID = 1
        Select Case meterRegMap
            Case 3
                get_reg_map_ID = 2
            Case Else
                Select Case meterRegMap
                    Case 4
                        get_reg_map_ID = 4
                    Case 32
                        get_reg_map_ID = 20
                End Select
        End Select
    End Function
    '
    '-----------------------------------------------------------------
    '
    Sub SaveDefaults()
        Dim valCounter, locRecCnt As Integer
        Dim fil As String
        '
        fil = Application.StartupPath & "\Meter Data\Meter" & CStr(MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).MeterSelIndex) & "__Default_file__.dft"
        Try
            ' Writes to the same per-model path that read_deafult_file reads, keyed by
            ' MeterSelIndex, on file number 1.
            FileOpen(1, fil, OpenMode.Binary)
            ' The stored count is MaxRegisters + ScaleRegisters + (EndROnly - StartROnly). Both
            ' loops below are inclusive, so they write that many records plus two.
            locRecCnt = MaxRegisters + ScaleRegisters + (EndROnly - StartROnly)
            FilePut(1, locRecCnt)
            For valCounter = 0 To MaxRegisters + ScaleRegisters
                ' Each record takes its register number from the template before it is written,
                ' because read_deafult_file matches records to slots by Register.
                ActiveData(valCounter).Register = ActiveTemplate(valCounter).Register
                FilePut(1, ActiveData(valCounter))
            Next
            For valCounter = StartROnly To EndROnly
                ActiveData(valCounter).Register = ActiveTemplate(valCounter).Register
                FilePut(1, ActiveData(valCounter))
            Next
            FileClose(1)
            frmActStat.action_status("Default File Saved", 0)
        Catch ex As Exception
            frmActStat.action_status("Default File Save Error", 0)
            Try
                FileClose(1)
            Catch ex2 As Exception
            End Try
        End Try
    End Sub
    '----------------------------------------------------------------
    Function MeterType_PV() As Boolean
        'determines whether or not the meter type is PV; T if so, F otherwise
        MeterType_PV = False
        ' The low byte of MeterTypeMask holds the input family bits: PV &H1, PROC &H2, PULSE &H4,
        ' STRAIN &H8, TEMP &H10 and DUAL &H20. Several can be set at once, for example DUAL with
        ' PULSE.
        If ((MeterTypeMask And &HFF) And &H1) Then MeterType_PV = True
    End Function
    '
    '----------------------------------------------------------------
    '
    Function MeterType_PROC() As Boolean
        'determines whether or not the meter type is PROC; T if so, F otherwise
        MeterType_PROC = False
        If ((MeterTypeMask And &HFF) And &H2) Then MeterType_PROC = True
    End Function
    '
    '----------------------------------------------------------------
    '
    Function MeterType_PULSE() As Boolean
        'determines whether or not the meter type is PULSE; T if so, F otherwise
        MeterType_PULSE = False
        If ((MeterTypeMask And &HFF) And &H4) Then _
        MeterType_PULSE = True
    End Function
    '
    '----------------------------------------------------------------
    '
    Function MeterType_TEMP() As Boolean
        'determines whether or not the meter type is TEMP; T if so, F otherwise
        MeterType_TEMP = False
        If ((MeterTypeMask And &HFF) And &H10) Then _
        MeterType_TEMP = True
    End Function
    '
    '----------------------------------------------------------------
    '
    Function MeterType_STRAIN() As Boolean
        'determines whether or not the meter type is STRAIN; T if so, F otherwise
        MeterType_STRAIN = False
        If ((MeterTypeMask And &HFF) And &H8) Then _
        MeterType_STRAIN = True
    End Function
    '
    '----------------------------------------------------------------
    '
    Function MeterType_DUAL() As Boolean
        'determines whether or not the meter type is DUAL; T if so, F otherwise
        MeterType_DUAL = False
        If ((MeterTypeMask And &HFF) And &H20) Then _
        MeterType_DUAL = True
    End Function
    '
    '----------------------------------------------------------------
    Function MeterType_CURRENT() As Boolean
        'determines whether or not the meter type is CURRENT; T if so, F otherwise
        MeterType_CURRENT = False
        ' The high byte holds the feature bits: TOTAL &H100, BATCH &H200, PV2 &H400, CURRENT
        ' &H800, VOLTAGE &H1000 and DUAL_HVI &H2000.
        If ((MeterTypeMask And &HFF00) And _
        &H800) Then _
        MeterType_CURRENT = True
    End Function
    '
    '----------------------------------------------------------------
    '
    Function MeterType_VOLTAGE() As Boolean
        'determines whether or not the meter type is VOLTAGE; T if so, F otherwise
        MeterType_VOLTAGE = False
        If ((MeterTypeMask And &HFF00) And _
        &H1000) Then _
        MeterType_VOLTAGE = True
    End Function
    '
    '----------------------------------------------------------------
    '
    Function MeterType_TOTAL() As Boolean
        'determines whether or not the meter type is TOTAL; T if so, F otherwise
        MeterType_TOTAL = False
        If ((MeterTypeMask And &HFF00) And &H100) Then _
        MeterType_TOTAL = True
    End Function
    '
    '----------------------------------------------------------------
    '
    Function MeterType_BATCH() As Boolean
        'determines whether or not the meter type is BATCH; T if so, F otherwise
        MeterType_BATCH = False
        If ((MeterTypeMask And &HFF00) And &H200) Then _
        MeterType_BATCH = True
    End Function
    '
    '----------------------------------------------------------------
    '
    Function MeterType_DUAL_HVI() As Boolean
        'determines whether or not the meter type is DUAL_HVI; T if so, F otherwise
        MeterType_DUAL_HVI = False
        If ((MeterTypeMask And &HFF00) And &H2000) Then _
        MeterType_DUAL_HVI = True
    End Function
    '
    '----------------------------------------------------------------
    '
    Function MeterType_PV2() As Boolean
        'determines whether or not the meter type is PV2; T if so, F otherwise
        MeterType_PV2 = False
        If ((MeterTypeMask And &HFF00) And &H400) Then _
        MeterType_PV2 = True
    End Function
    '
    '----------------------------------------------------------------
    '
    Function Meter_Options(ByVal optionMask As Byte) As Boolean
        'returns T if the option mask is set in the pdc return code; F if not
        Meter_Options = False
        ' True when any bit of optionMask is set in MeterOption, not necessarily all of them.
        If (MeterOption And optionMask) Then Meter_Options = True
    End Function
    '
    '----------------------------------------------------------------
    '
    Sub enable_disable_totals()
        'disables all of the controls in the totalizer config, including
        'the totalizer options label
        '
        enb_CHA_total_controls(MVConfig.radTotalEnable.Checked)
        If MeterType_DUAL() Then enb_CHB_total_controls(MVConfig.radCHBTotalEnable.Checked)
        ' Channel B totals count only on DUAL meters. The shared options panel stays enabled while
        ' either channel's total is enabled.
        If MVConfig.radTotalEnable.Checked Or (MeterType_DUAL And MVConfig.radCHBTotalEnable.Checked) Then
            MVConfig.lblTotalOpts.Enabled = True
            MVConfig.panTotalizer.Enabled = True
        Else
            MVConfig.lblTotalOpts.Enabled = False
            MVConfig.panTotalizer.Enabled = False
        End If
    End Sub
    '
    '----------------------------------------------------------------
    '
    Sub enb_CHA_total_controls(ByVal enbState As Boolean)
        MVConfig.cboTotalTimeBase.Enabled = enbState
        MVConfig.cboTotalResetMode.Enabled = enbState
        MVConfig.txtTotalConvFact.Enabled = enbState
        MVConfig.txtTotalDelay.Enabled = enbState
        MVConfig.cboGTotalTimeBase.Enabled = enbState
        MVConfig.cboGTotalResetMode.Enabled = enbState
        MVConfig.txtGTotalConvFact.Enabled = enbState
        MVConfig.txtGTotalDelay.Enabled = enbState
    End Sub
    '
    '----------------------------------------------------------------
    '
    Sub enb_CHB_total_controls(ByVal enbState As Boolean)
        MVConfig.cboCHBTotalTimeBase.Enabled = enbState
        MVConfig.cboCHBTotalResetMode.Enabled = enbState
        MVConfig.txtCHBTotalConvFact.Enabled = enbState
        MVConfig.txtCHBTotalDelay.Enabled = enbState
        MVConfig.cboCHBGTotalResetMode.Enabled = enbState
        MVConfig.txtCHBGTotalConvFact.Enabled = enbState
        MVConfig.txtCHBGTotalDelay.Enabled = enbState
    End Sub
    '
    '---------------------------------------------------------------
    '
    Sub update_display_list(ByVal whichDisplay As Integer)
        ' whichDisplay is a dataframe index, and the Case values are looked up at run time. Any
        ' other index is handled only if its template name is one of the three analog output
        ' sources, and the combo updated is that template's DispObj.
        Dim dispStrIndex, dispVal As Byte
        '
        Select Case whichDisplay
            '
            '       set the display selection combo box for the small and big display
            '
            Case get_dataframe_index("MainDisplay")
                dispVal = ActiveData(whichDisplay).ByteValue(0)
                ' The main display search stops two entries short of the end, so the last two
                ' DisplayXlate codes are never matched for it. A miss leaves dispStrIndex at
                ' Length - 2, which is mapped to entry 0. Example: with 20 entries it searches 0
                ' to 17, and a miss ends at 18 and selects 0.
                For dispStrIndex = 0 To DisplayXlate.Length - 1 - 2
                    If dispVal = DisplayXlate(dispStrIndex) Then Exit For
                Next
                If dispStrIndex = DisplayXlate.Length - 2 Then dispStrIndex = 0
                set_cbo_index(MVConfig.cboMainDisplay, _
                dispStrIndex)
                '
            Case get_dataframe_index("SmallDisplay")
                dispVal = ActiveData(whichDisplay).ByteValue(0)
                ' The small display searches the whole table; a miss ends at Length and falls back
                ' to entry 0.
                For dispStrIndex = 0 To DisplayXlate.Length - 1
                    If dispVal = DisplayXlate(dispStrIndex) Then Exit For
                Next
                If dispStrIndex = DisplayXlate.Length Then dispStrIndex = 0
                set_cbo_index(MVConfig.cboSmallDisplay, _
                dispStrIndex)
                '
                '       set the display selection combo box for the analog output registers
                '
            Case Else
                If ActiveTemplate(whichDisplay).Name = "AoutSource" Or _
                ActiveTemplate(whichDisplay).Name = "CH2 AoutSource" Or _
                ActiveTemplate(whichDisplay).Name = "CH3 AoutSource" Then
                    dispVal = ActiveData(whichDisplay).ByteValue(0)
                    For dispStrIndex = 0 To AOutSrcXlate.Length - 1
                        If dispVal = AOutSrcXlate(dispStrIndex) Then Exit For
                    Next
                    If dispStrIndex = AOutSrcXlate.Length Then dispStrIndex = 0
                    set_cbo_index(ActiveTemplate(whichDisplay).DispObj, _
                    dispStrIndex)
                End If
        End Select
    End Sub
    '
    '---------------------------------------------------------------
    '
    Function get_DP_value(ByVal locIndex As Integer) As Byte
        Dim DPType As Byte
        Dim tstInd As Integer
        Dim tststr As String
        Dim workDP As Byte
        '
        get_DP_value = 29
        DPType = ActiveTemplate(locIndex).DPPLaces
        ' DP type 13 is fixed at 3 places.
        If DPType = 13 Then
            workDP = 3
        ElseIf MeterType_TEMP() And _
        (DPType = 6 Or DPType >= 9) Then
            '           meter is HVI
            tststr = "RateDP"
            ' On TEMP meters, types 6 and 9 and above take their places from RateDP. Values 1 and
            ' 7 give 1 place, and every other value gives 0.
            tstInd = get_dataframe_index(tststr)
            Select Case ActiveData(tstInd).ByteValue(0)
                Case 0
                    workDP = 0
                Case 1
                    workDP = 1
                Case 6
                    workDP = 0
                Case 7
                    workDP = 1
                Case Else
                    workDP = 0
            End Select
        ElseIf DPType = 9 Then
            If InStr(ActiveTemplate(locIndex).Name, "SetP") <> 0 Then
                '               one of the three setpoint registers has been flagged
                '               for a DPP; an entry at locindex = 1, 2 or 3 from the
                '               template denotes an atributable value; assume setpoint
                '               has the same DP as the corresponding alarm; setp1 = 
                '               alarm1 = relay1
                tstInd = locIndex - 1
            ElseIf InStr(ActiveTemplate(locIndex).Name, "ResetP") <> 0 Then
                ' SetP sits one entry after the relay's mode entry and ResetP two, so both step
                ' back to the mode entry that get_relay_DP reads.
                tstInd = locIndex - 2
            Else
                tstInd = locIndex
            End If
            workDP = get_relay_DP(tstInd)
        ElseIf DPType = 12 Then
            workDP = get_AOut_DP(locIndex)
        ElseIf DPType = 11 Then
            If MeterType_STRAIN() Then
                workDP = 2
            ElseIf MeterType_DUAL_HVI And (InStr(ActiveTemplate(locIndex).Name, "Pri V I") <> 0 Or InStr(ActiveTemplate(locIndex).Name, "CHB V I") <> 0) Then
                workDP = 1
            Else
                workDP = 3
            End If
        ElseIf DPType = 14 Then
            '       pulse active in current entries, all other inputs in round
            workDP = 3
            If MeterType_PULSE() Then workDP = 1
        ElseIf DPType = 27 Then
            '               find the relay whose preclose value is currently being addressed
            '               connect it with the corresponding RATEDP or TOTALDP
            tstInd = locIndex - MVUtilities.get_dataframe_index("Preclose R2") + 1
            If MVUtilities.cboRelAssign(tstInd).Text = "Grand Total" Then
                tststr = "GTotalDP"
                tstInd = get_dataframe_index(tststr)
                workDP = ActiveData(tstInd).ByteValue(0)
            ElseIf MVUtilities.cboRelAssign(tstInd).Text = "Total" Then
                tststr = "TotalDP"
                tstInd = get_dataframe_index(tststr)
                workDP = ActiveData(tstInd).ByteValue(0)
            End If
        Else
            ' The remaining types, including 6 to 8, 10 and 15 to 18, are resolved by
            ' get_common_DP.
            workDP = get_common_DP(DPType)
        End If
        Return workDP
    End Function
    '
    '----------------------------------------------------------------
    '
    Function get_relay_DP(ByVal locIndex As Integer) As Byte
        '
        get_relay_DP = 29
        Dim DPIndex As Integer = 0
        ' The low three bits of the relay's mode byte select the DP source. On DUAL meters all
        ' eight codes map to a DP register; otherwise codes 4 to 7 find none and 29 is returned.
        Dim relayFunc As Byte = ActiveData(locIndex).ByteValue(0) And 7
        '
        Dim tstStr As String
        If MeterType_DUAL() Then
            If relayFunc = 0 Then
                tstStr = "RateDP"
                DPIndex = get_dataframe_index(tstStr)
            ElseIf relayFunc = 1 Then
                tstStr = "TotalDP"
                DPIndex = get_dataframe_index(tstStr)
            ElseIf relayFunc = 2 Then
                tstStr = "GTotalDP"
                DPIndex = get_dataframe_index(tstStr)
            ElseIf relayFunc = 3 Then
                tstStr = "RateDP"
                DPIndex = get_dataframe_index(tstStr)
            ElseIf relayFunc = 4 Then
                tstStr = "CHB RateDP"
                DPIndex = get_dataframe_index(tstStr)
            ElseIf relayFunc = 5 Then
                tstStr = "CHB TotalDP"
                DPIndex = get_dataframe_index(tstStr)
            ElseIf relayFunc = 6 Then
                tstStr = "CHB GTotalDP"
                DPIndex = get_dataframe_index(tstStr)
            ElseIf relayFunc = 7 Then
                tstStr = "CHC RateDP"
                DPIndex = get_dataframe_index(tstStr)
            End If
        Else
            '           non dual cha is always the first index (at locindex)
            If relayFunc = 0 Then
                tstStr = "RateDP"
                DPIndex = get_dataframe_index(tstStr)
                relayFunc = ActiveData(DPIndex).ByteValue(0)
            ElseIf relayFunc = 1 Then
                tstStr = "TotalDP"
                DPIndex = get_dataframe_index(tstStr)
                relayFunc = ActiveData(DPIndex).ByteValue(0)
            ElseIf relayFunc = 2 Then
                tstStr = "GTotalDP"
                DPIndex = get_dataframe_index(tstStr)
            ElseIf relayFunc = 3 Then
                tstStr = "RateDP"
                DPIndex = get_dataframe_index(tstStr)
            End If
        End If
        ' Index 0 means no register was chosen, so the 29 default stands. get_format_string treats
        ' 29 as free format.
        If DPIndex Then
            get_relay_DP = ActiveData(DPIndex).ByteValue(0)
        End If
        Return get_relay_DP
    End Function
    '
    '----------------------------------------------------------------
    '
    Function get_AOut_DP(ByVal locIndex As Integer) As Byte
        Dim workDP As Byte
        Dim DPIndex As Integer
        Dim tstStr As String
        '
        '       find the selected display from the combo box, then 
        '       find out what that is in terms of a real DP, a relay
        '       DP (or not a DP)
        '
        If InStr(ActiveTemplate(locIndex).Name, "CH2 AoutSource") <> 0 Or _
        InStr(ActiveTemplate(locIndex).Name, "CH2 AoutDisplay_") <> 0 Then
            ' The CH2 and CH3 names are tested before the plain names because InStr also finds
            ' "AoutSource" inside "CH2 AoutSource". Moving the plain test first would send CH2 and
            ' CH3 entries to cboAoutSource.
            workDP = AoutDPList(MVConfig.cboCH2AoutSource.SelectedIndex)
        ElseIf InStr(ActiveTemplate(locIndex).Name, "CH3 AoutSource") <> 0 Or _
            InStr(ActiveTemplate(locIndex).Name, "CH3 AoutDisplay_") <> 0 Then
            workDP = AoutDPList(MVConfig.cboCH3AoutSource.SelectedIndex)
        ElseIf InStr(ActiveTemplate(locIndex).Name, "AoutSource") <> 0 Or _
            InStr(ActiveTemplate(locIndex).Name, "AoutDisplay_") <> 0 Then
            workDP = AoutDPList(MVConfig.cboAoutSource.SelectedIndex)
        Else
            ' A template entry that is neither an analog output source nor a display entry gets 0
            ' places.
            Return 0
        End If
        '
        '       test if the display selection is a relay entry in the small display;
        '       if so, branch to the common DP worker subroutine, else find the 
        '       corresponding DP index into the dataframe and return it
        '
        If workDP >= 19 And workDP <= 26 Then
            tstStr = "Array R1 Mode"
            ' AoutDPList codes 19 to 26 stand for relays 1 to 8. Relay records are 6 entries
            ' apart, so code 21 points at Array R1 Mode + 12, relay 3's mode entry.
            DPIndex = MVUtilities.get_dataframe_index(tstStr) + (workDP - 19) * 6
            workDP = get_relay_DP(DPIndex)
        Else
            workDP = get_common_DP(workDP)
        End If
        Return workDP
    End Function
    '
    '----------------------------------------------------------------
    '
    Function get_common_DP(ByVal DPType As Byte) As Byte
        Dim tstStr As String
        Dim tstInd As Integer
        '
        get_common_DP = 29
        tstInd = 0
        ' Types 0 to 5 are literal place counts. Types 6 to 8, 10 and 15 to 18 read a DP register,
        ' and any other type returns 29.
        If DPType < 6 Then
            get_common_DP = DPType
        ElseIf DPType = 6 Then
            tstStr = "RateDP"
            tstInd = get_dataframe_index(tstStr)
        ElseIf DPType = 7 Then
            tstStr = "TotalDP"
            tstInd = get_dataframe_index(tstStr)
        ElseIf DPType = 8 Then
            tstStr = "GTotalDP"
            tstInd = get_dataframe_index(tstStr)
        ElseIf DPType = 10 Then

            tstStr = "PV2DP"
            tstInd = get_dataframe_index(tstStr)
        ElseIf DPType = 15 Then
            tstStr = "CHB RateDP"
            tstInd = get_dataframe_index(tstStr)
        ElseIf DPType = 17 Then
            tstStr = "CHB TotalDP"
            tstInd = get_dataframe_index(tstStr)
        ElseIf DPType = 18 Then
            tstStr = "CHB GTotalDP"
            tstInd = get_dataframe_index(tstStr)
        ElseIf DPType = 16 Then
            tstStr = "CHC RateDP"
            tstInd = get_dataframe_index(tstStr)
        End If
        If tstInd Then
            get_common_DP = ActiveData(tstInd).ByteValue(0)
        End If
    End Function
    '
    '----------------------------------------------------------------
    '
    Function get_format_string(ByVal locDP As Byte, _
    ByVal workf As Single) As String
        get_format_string = ""
        ' Each fixed pattern has six digit positions, with locDP of them after the point, and 29
        ' gives one to five decimals. Example: DP 3 and 12.3456 give "12.346". Codes 6 to 28 and
        ' codes above 29 return an empty string.
        Select Case locDP
            '
            Case 29
                get_format_string = Format(workf, "#####0.0####")
            Case 0
                get_format_string = Format(workf, "#####0")
            Case 1
                get_format_string = Format(workf, "####0.0")
            Case 2
                get_format_string = Format(workf, "###0.00")
            Case 3
                get_format_string = Format(workf, "##0.000")
            Case 4
                get_format_string = Format(workf, "#0.0000")
            Case 5
                get_format_string = Format(workf, "0.00000")
        End Select
    End Function
    '
End Module
