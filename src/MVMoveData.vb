' Moves a meter's scaling tables between the configuration screens and Excel workbooks, and builds
' a plain-text configuration report for printing. excel_out starts Excel through COM interop and
' writes the primary (Channel A) table into a new sheet. When dual-scale or dual-channel applies
' it also writes a second PV2 or Channel B table, then saves the book under a name that encodes
' the meter label and input mode. excel_in reads such a workbook back: for each table it finds the
' "DecPt=" row and the row whose point number is 1, fills the scale grids and the ActiveData
' registers, then reformats the grid text to the decimal-point settings. Both use MA_SCALE and
' V_SCALE to choose between the current and voltage grids, and both end by closing Excel and
' releasing its COM objects through NAR. PrintConfig walks PrintList, skips registers that do not
' apply to the current meter and options, and appends labelled lines to the public PrintStr before
' opening the print dialog.
Imports Excel = Microsoft.Office.Interop.Excel

Module MVMoveData

    ''' <summary>
    ''' Text of the configuration report; PrintConfig overwrites it at the start of each call and
    ''' then appends every report line to it.
    ''' </summary>
    Public PrintStr As String
    Public HeaderStr As String
    ''' <summary>
    ''' Scale-type codes shared by excel_in and excel_out: MA_SCALE selects the current grids
    ''' dgvPrimaryScale and dgvPV2Scale, V_SCALE the voltage grids dgvPriVScale and dgvPV2VScale. A
    ''' flag left at its Byte default of 0 matches neither, so it takes the voltage-grid branch
    ''' wherever the code tests only for MA_SCALE.
    ''' </summary>
    Public Const MA_SCALE As Integer = 1
    Public Const V_SCALE As Integer = 2

    ''' <summary>
    ''' Loads scale tables from a workbook the user picks. The meter type and the input-mode radio
    ''' buttons decide the file filter and which ActiveData block receives the points. The sheet is
    ''' then scanned for each table's "DecPt=" row and first point row; up to 32 primary points are
    ''' copied into a grid and into ActiveData, and a second table is read for PV2 or dual-channel
    ''' meters. A final pass rewrites the grid text to the decimal-point settings before Excel is
    ''' closed.
    ''' </summary>
    Sub excel_in()
        ' prim_scale and PV2_flag are both Byte and hold MA_SCALE or V_SCALE. j and pv2_scale hold
        ' the ActiveData index of the first display value of each table. RateStartRow is the
        ' worksheet row cursor shared by all the searches below.
        Dim prim_scale, PV2_flag As Byte, i As Integer, j As Integer, pv2_scale As Integer, RowL As Integer
        Dim num_file_points As Byte, temp_str As String, cell_str As String
        Dim Sht_name As String, Excel_Type As String, ReadFlag As Boolean
        Dim rateDP_temp As Byte, pv2dp_temp As Byte, count_reg As Integer
        Dim RateStartRow As Integer, TotalReadRow As Integer
        Dim CVal As Single, ScaleDisplay As String, LoopCount As Integer
        Dim DPByte As Byte

        Try
            ' Creating and discarding an instance here only probes whether the Excel COM class can
            ' be created; a failure is reported as Excel not installed and nothing else runs.
            CreateObject("Excel.Application")
        Catch ex As Exception
            frmActStat.action_status("Excel is not installed", 0)
            Exit Sub
        End Try

        'Start Excel and get Application object
        Dim oExcel As New Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim oRange As Excel.Range
        Dim ExcelVers As String

        ' Only versions 11.0 and later are accepted. Any earlier version ends the
        ' import here.
        ExcelVers = oExcel.Application.Version
        write_com_log_string("Excel Ver " & ExcelVers & " open for inport", "Excel")
        'Version 11.0 = 2003, 12.0 = 2007 14.0 = 2010
        If Val(ExcelVers) < 11 Then
            write_com_log_string("Excel Ver Error", "Excel")
            frmActStat.action_status("Error - Excel 2003 or later required", 0)
            ' Two collect-and-finalize rounds let the runtime finalize pending COM wrappers before
            ' Quit and the final release of the application object.
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
            'now release com object
            oExcel.Quit()
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(oExcel)
            Exit Sub
        End If

        ' The file extension follows the Excel version string: only a version containing "11.0"
        ' keeps "xls", so "16.0" gives "xlsx". excel_out applies the same rule, which keeps saved
        ' names and this open filter in step.
        Excel_Type = "xls"
        If (InStr(ExcelVers, "11.0") = 0) Then Excel_Type = "xlsx"

        ' Devstr is the display name shown in front of the dialog filter; it and every filter
        ' pattern below come from the MeterTypeArray entry selected in cboMeterType.
        Dim Devstr As String = MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName
        Sht_name = ""

        ' ExcelVers is reused to hold the filter pattern. A meter that tests as both DUAL and
        ' PULSE falls to the Pulse pattern, so only non-pulse dual meters get the per-channel
        ' pattern. For a current A channel and a voltage B channel the pattern is
        ' "*{<PrivLableName> Dual A_I B_V Mode}.xlsx", the same name excel_out builds for those
        ' settings.
        If MeterType_DUAL() And Not MeterType_PULSE() Then

            ExcelVers = "*{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Dual "


            ' Sht_name keeps the channel part, for example "A_I B_V ", because for dual meters the
            ' chosen file name must later contain it.
            If MVConfig.radCurrentInput.Checked Then Sht_name = "A_I " Else Sht_name = "A_V "
            If MVConfig.radCHBCurrentInput.Checked Then Sht_name = Sht_name & "B_I " Else Sht_name = Sht_name & "B_V "

            ExcelVers = ExcelVers & Sht_name & "Mode}." & Excel_Type

        ElseIf MeterType_PULSE() Then

            ExcelVers = "*{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Pulse Mode}." & Excel_Type

        ElseIf MeterType_PV() Or MeterType_PROC() Then

            If MVConfig.radCurrentInput.Checked Then

                ExcelVers = "*{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Current Mode}." & Excel_Type
            Else
                ExcelVers = "*{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Voltage Mode}." & Excel_Type
            End If

        ElseIf MeterType_STRAIN() Then

            ExcelVers = "*{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Strain Mode}." & Excel_Type

        Else

            ' Meter types outside the listed families cannot be imported; Excel is closed before
            ' any dialog is shown.
            MVConfig.txtConfigStatus.Text = "Excel bad meter type error"
            oExcel.Quit()
            NAR(oExcel)
            Exit Sub

        End If

        MVStartup.OpenFileDialog1.Title = "Read Excel Data File"
        MVStartup.OpenFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath & "\Meter Data"
        MVStartup.OpenFileDialog1.FilterIndex = 1
        MVStartup.OpenFileDialog1.RestoreDirectory = True
        ' The filter is "<display name>|<pattern>", a single entry, so FilterIndex 1 selects it.
        ' The dialog starts in "Meter Data" under the program's startup path.
        MVStartup.OpenFileDialog1.Filter = Devstr & "|" & ExcelVers
        MVStartup.OpenFileDialog1.FileName = ""

        If MVStartup.OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            ' The chosen path is stored in MVStartupState before it is checked, so it is kept even
            ' when the load below fails.
            MVStartupState.LastExcelFile = MVStartup.OpenFileDialog1.FileName

            ExcelVers = MVStartup.OpenFileDialog1.FileName

            ' Loading needs the file to exist and, for dual meters, its name to contain the
            ' channel text in Sht_name. A file saved under other channel input settings is refused
            ' with a file name error.
            If System.IO.File.Exists(MVStartup.OpenFileDialog1.FileName) _
                 And ((Not MeterType_DUAL()) Or (MeterType_DUAL() And Not (InStr(ExcelVers, Sht_name) = 0))) Then

                MVConfig.txtConfigStatus.Text = "Loading Excel scales"
                Try
                oBook = oExcel.Workbooks.Open(MVStartup.OpenFileDialog1.FileName)
                ' Data is read only from a worksheet named "Sheet1"; a workbook without one raises
                ' an exception, which the Catch below turns into a status message.
                oSheet = CType(oBook.Worksheets("Sheet1"), Excel.Worksheet)
                oRange = CType(oSheet.Cells(1, 1), Excel.Range)

                ' The decimal-point settings already in ActiveData are the defaults; a "DecPt="
                ' row found in the sheet replaces them.
                i = get_dataframe_index("RateDP")
                rateDP_temp = ActiveData(i).ByteValue(0)

                i = get_dataframe_index("PV2DP")
                pv2dp_temp = ActiveData(i).ByteValue(0)

                ' PV2 tables hold 8 points; for dual meters the Channel B table is set to 32
                ' further down. num_file_points is also the distance in ActiveData from a
                ' second-table display value to its input value.
                num_file_points = 8
                ' ReadFlag starts True. It is cleared only when the meter type matches and, for
                ' batch, PV and process meters, when the mode words in the file name match the
                ' selected input. While it stays True no table is copied and the status reports a
                ' file type error.
                ReadFlag = True
                ExcelVers = MVStartup.OpenFileDialog1.FileName

                If MeterType_DUAL() Then

                    ' For dual meters the Channel A type comes from the row 5 title that excel_out
                    ' writes, such as "Channel A Scale: Current Mode", not from the radio buttons.
                    ' A title containing neither "Current" nor "Pulse" is taken as voltage.
                    oRange = CType(oSheet.Cells(5, 1), Excel.Range)
                    cell_str = CStr(oRange.Value)

                    If (InStr(cell_str, "Current") <> 0) Then
                        j = get_dataframe_index("Pri MA Disp1")
                        prim_scale = MA_SCALE
                    ElseIf (InStr(cell_str, "Pulse") <> 0) Then
                        j = get_dataframe_index("Pri P Disp1")
                        prim_scale = V_SCALE
                    Else
                        j = get_dataframe_index("Pri V Disp1")
                        prim_scale = V_SCALE
                    End If
                    ReadFlag = False
                    'now get B data type
                    i = get_dataframe_index("CHB RateDP")
                    ' For dual meters the second table's decimal point defaults to the Channel B
                    ' setting instead of PV2DP.
                    pv2dp_temp = ActiveData(i).ByteValue(0)

                ElseIf MeterType_PULSE() Then
                    j = get_dataframe_index("Pri P Disp1")
                    prim_scale = V_SCALE
                    ReadFlag = False
                ElseIf MeterType_STRAIN() Then
                    j = get_dataframe_index("Pri V Disp1")
                    ' Strain meters set pv2_scale but not PV2_flag, which keeps its default of 0
                    ' and so sends any second table to the voltage grid.
                    pv2_scale = get_dataframe_index("PV2 V Disp1")
                    prim_scale = V_SCALE
                    ReadFlag = False
                ElseIf MeterType_BATCH() Then
                    ' Batch meters read only the primary table. The file name must contain the
                    ' mode words matching the selected input, so a "Voltage Mode" file is refused
                    ' while current input is selected.
                    If MVConfig.radCurrentInput.Checked Then
                        If InStr(ExcelVers, "Current Mode") <> 0 Then
                            j = get_dataframe_index("Pri MA Disp1")
                            prim_scale = MA_SCALE
                            ReadFlag = False
                        End If
                    Else
                        If InStr(ExcelVers, "Voltage Mode") <> 0 Then
                            j = get_dataframe_index("Pri V Disp1")
                            prim_scale = V_SCALE
                            ReadFlag = False
                        End If
                    End If
                ElseIf MeterType_PV() Or MeterType_PROC() Then
                    If MVConfig.radCurrentInput.Checked Then
                        If InStr(ExcelVers, "Current Mode") <> 0 Then
                            j = get_dataframe_index("Pri MA Disp1")
                            pv2_scale = get_dataframe_index("PV2 MA Disp1")
                            prim_scale = MA_SCALE
                            PV2_flag = MA_SCALE
                            ReadFlag = False
                        End If
                    Else
                        If InStr(ExcelVers, "Voltage Mode") <> 0 Then
                            j = get_dataframe_index("Pri V Disp1")
                            pv2_scale = get_dataframe_index("PV2 V Disp1")
                            prim_scale = V_SCALE
                            PV2_flag = V_SCALE
                            ReadFlag = False
                        End If
                    End If
                End If

                ' The first "DecPt=" cell in column A within rows 1 to 20 supplies the primary
                ' decimal point from column C of the same row; in an excel_out file that is row 8.
                RateStartRow = 1
                'get decimal point table cell number
                Do
                    oRange = CType(oSheet.Cells(RateStartRow, 1), Excel.Range)
                    cell_str = CStr(oRange.Value)
                    If cell_str = "DecPt=" Then
                        oRange = CType(oSheet.Cells(RateStartRow, 3), Excel.Range)
                        rateDP_temp = CByte(oRange.Value)
                        Exit Do
                    End If
                    RateStartRow = RateStartRow + 1
                Loop Until RateStartRow > 20
                ' The primary data starts at the first row within rows 1 to 20 whose column A
                ' compares equal to 1; excel_out puts point 1 on row 9. If no such row is found,
                ' RateStartRow ends at 21.
                RateStartRow = 1
                'get data start table cell number
                Do
                    oRange = CType(oSheet.Cells(RateStartRow, 1), Excel.Range)
                    If oRange.Value = "1" Then
                        Exit Do
                    End If
                    RateStartRow = RateStartRow + 1
                Loop Until RateStartRow > 20
                ' The table is copied only when the first point row lies above row 20 and the file
                ' type matched; otherwise the ElseIf branches below report which check failed.
                If (RateStartRow < 20) And (Not ReadFlag) Then

                    'get table scaling data and move to program variables
                    i = 0
                    ' The grid first gets all 32 rows so that Rows(i) exists for every point read;
                    ' after the loop it is cut back to the real count.
                    If prim_scale = MA_SCALE Then
                        MVConfig.dgvPrimaryScale.RowCount = 32
                    Else
                        MVConfig.dgvPriVScale.RowCount = 32
                    End If

                    ' Up to 32 consecutive rows are read. Column C (display) goes to ActiveData(j
                    ' + i) and column B (input) to ActiveData(j + i + 32), so the display block
                    ' and the input block each span 32 registers. With j = 100, point 3 (i = 2)
                    ' has its display at 102 and its input at 134. Each register gets the cell
                    ' text and the four bytes of the value as a Single.
                    For RateStartRow = RateStartRow To RateStartRow + 31
                        oRange = CType(oSheet.Cells(RateStartRow, 1), Excel.Range)

                        ' A point number of 0, or an empty cell, which compares equal to 0, ends
                        ' the table; i then holds the number of points read.
                        If oRange.Value = 0 Then Exit For
                        If prim_scale = MA_SCALE Then
                            ' Row header cells are given text: Mono's take nothing else, and Excel
                            ' returns the point numbers as Double.
                            MVConfig.dgvPrimaryScale.Rows(i).HeaderCell.Value = CStr(oRange.Value)
                            oRange = CType(oSheet.Cells(RateStartRow, 2), Excel.Range)
                            MVConfig.dgvPrimaryScale.Rows(i).Cells(0).Value = oRange.Value
                            ActiveData(j + i + 32).StrValue = CStr(oRange.Value)
                            ActiveData(j + i + 32).ByteValue = BitConverter.GetBytes(CType(oRange.Value, Single))
                            oRange = CType(oSheet.Cells(RateStartRow, 3), Excel.Range)
                            MVConfig.dgvPrimaryScale.Rows(i).Cells(1).Value = oRange.Value
                            CVal = CType(MVConfig.dgvPrimaryScale.Rows(i).Cells(1).Value, Single)
                            ScaleDisplay = CStr(MVConfig.dgvPrimaryScale.Rows(i).Cells(1).Value)
                            ActiveData(j + i).StrValue = CStr(oRange.Value)
                            ActiveData(j + i).ByteValue = BitConverter.GetBytes(CType(oRange.Value, Single))
                            ScaleDisplay = CStr(MVConfig.dgvPrimaryScale.Rows(0).Cells(1).Value)
                            ScaleDisplay = CStr(MVConfig.dgvPrimaryScale.Rows(0).Cells(1).Value)

                        Else
                            ' The voltage grid receives the cell text through CStr, while the
                            ' current grid above receives the raw cell value; ActiveData is filled
                            ' the same way in both branches.
                            MVConfig.dgvPriVScale.Rows(i).HeaderCell.Value = CStr(oRange.Value)
                            oRange = CType(oSheet.Cells(RateStartRow, 2), Excel.Range)
                            MVConfig.dgvPriVScale.Rows(i).Cells(0).Value = CStr(oRange.Value)
                            ActiveData(j + i + 32).StrValue = CStr(oRange.Value)
                            ActiveData(j + i + 32).ByteValue = BitConverter.GetBytes(CType(oRange.Value, Single))
                            oRange = CType(oSheet.Cells(RateStartRow, 3), Excel.Range)
                            MVConfig.dgvPriVScale.Rows(i).Cells(1).Value = CStr(oRange.Value)
                            ActiveData(j + i).StrValue = CStr(oRange.Value)
                            ActiveData(j + i).ByteValue = BitConverter.GetBytes(CType(oRange.Value, Single))
                        End If

                        i = i + 1

                    Next RateStartRow

                    MVConfig.txtConfigStatus.Text = "PV/Rate Excel scale load complete"
                    ' NoNumPtsFix is raised only while the point-count combo changes and the count
                    ' register is written, and it is lowered right after.
                    NoNumPtsFix = True
                    ' Combo index 0 stands for 2 points, matching the SelectedIndex + 2 in
                    ' excel_out, so reading 4 points selects index 2.
                    set_cbo_index(MVConfig.cboNumPriPoints, i - 2)
                    If prim_scale = MA_SCALE Then
                        MVConfig.dgvPrimaryScale.RowCount = i
                        ' The point-count register is two bytes, low byte first: the count goes in
                        ' byte 0 and byte 1 is cleared. CByte cannot overflow here because at most
                        ' 32 points are read.
                        count_reg = get_dataframe_index("PriScaleMACount")
                        ActiveData(count_reg).ByteValue(0) = CByte(i)
                        ActiveData(count_reg).ByteValue(1) = 0
                    Else
                        MVConfig.dgvPriVScale.RowCount = i
                        count_reg = get_dataframe_index("PriScaleVCount")
                        ActiveData(count_reg).ByteValue(0) = CByte(i)
                        ActiveData(count_reg).ByteValue(1) = 0
                    End If
                    NoNumPtsFix = False

                    'if pv2 update has been enabled read data
                    i = get_dataframe_index("ProcLevelMode")

                    ' A second table is read for dual meters, and for PV2 meters whose
                    ' ProcLevelMode byte is 1; excel_out uses the same condition to decide whether
                    ' to write it.
                    If (MeterType_PV2() And ActiveData(i).ByteValue(0) = 1) Or MeterType_DUAL() Then

                        If MeterType_DUAL() Then
                            ' After the primary loop RateStartRow is the first row past the last
                            ' point, and in an excel_out file the Channel B title sits three rows
                            ' later. With 4 points in rows 9 to 12 the loop stops at row 13, and
                            ' row 16 holds the title.
                            oRange = CType(oSheet.Cells(RateStartRow + 3, 1), Excel.Range)
                            cell_str = CStr(oRange.Value)
                            If (InStr(cell_str, "Current") <> 0) Then
                                pv2_scale = get_dataframe_index("CHB MA Disp1")
                                PV2_flag = MA_SCALE
                            Else
                                pv2_scale = get_dataframe_index("CHB V Disp1")
                                PV2_flag = V_SCALE
                            End If
                            ' Channel B tables hold up to 32 points, so the second table's input
                            ' block begins 32 registers after its display block.
                            num_file_points = 32
                        End If

                        If MeterType_DUAL() Then
                            'get table cell offset for start of data
                            TotalReadRow = RateStartRow
                            ' The next 21 rows are searched for a title naming the Channel B input
                            ' type. A match overrides the guess taken from row RateStartRow + 3
                            ' and leaves RateStartRow on the title row, where the following
                            ' searches start. If nothing matches, RateStartRow ends one past the
                            ' searched range.
                            For RateStartRow = TotalReadRow To TotalReadRow + 20
                                oRange = CType(oSheet.Cells(RateStartRow, 1), Excel.Range)
                                cell_str = CStr(oRange.Value)
                                If (InStr(cell_str, "Current") <> 0) Then
                                    pv2_scale = get_dataframe_index("CHB MA Disp1")
                                    PV2_flag = MA_SCALE
                                    Exit For
                                ElseIf (InStr(cell_str, "Pulse") <> 0) Then
                                    pv2_scale = get_dataframe_index("CHB P Disp1")
                                    PV2_flag = V_SCALE
                                    Exit For

                                ElseIf (InStr(cell_str, "Voltage") <> 0) Then
                                    pv2_scale = get_dataframe_index("CHB V Disp1")
                                    PV2_flag = V_SCALE
                                    Exit For
                                End If
                            Next RateStartRow

                        End If

                        'get decimal point table cell offset
                        TotalReadRow = RateStartRow
                        ' The next "DecPt=" row within 21 rows of the cursor sets the second
                        ' table's decimal point; without one, the CHB RateDP or PV2DP value read
                        ' earlier stays.
                        For RateStartRow = TotalReadRow To TotalReadRow + 20
                            oRange = CType(oSheet.Cells(RateStartRow, 1), Excel.Range)
                            cell_str = CStr(oRange.Value)

                            If cell_str = "DecPt=" Then
                                'decimal point table cell number

                                oRange = CType(oSheet.Cells(RateStartRow, 3), Excel.Range)
                                pv2dp_temp = CByte(oRange.Value)
                                Exit For
                            End If
                        Next RateStartRow

                        'get PV2 data start table cell number
                        TotalReadRow = RateStartRow
                        ' The second table is read only if a row whose column A equals 1 is found
                        ' within the next 20 rows. In the 4-point example the search starts at the
                        ' DecPt row 19 and finds Channel B point 1 on row 20.
                        For RateStartRow = TotalReadRow To TotalReadRow + 20
                            oRange = CType(oSheet.Cells(RateStartRow, 1), Excel.Range)
                            If oRange.Value = "1" Then
                                Exit For
                            End If
                        Next RateStartRow

                        'read PV2 data if found
                        If RateStartRow < (TotalReadRow + 20) Then

                            'get table scaling data and move to program variables
                            i = 0
                            ' As with the primary table, the grid is sized to the maximum (8 or 32
                            ' rows) before filling and trimmed afterwards.
                            If PV2_flag = MA_SCALE Then
                                MVConfig.dgvPV2Scale.RowCount = num_file_points
                            Else
                                MVConfig.dgvPV2VScale.RowCount = num_file_points
                            End If

                            ' Same layout as the primary table, but num_file_points is the gap. In
                            ' a non-dual PV2 table, display point i goes to pv2_scale + i and its
                            ' input to pv2_scale + i + 8. In a dual Channel B table the input sits
                            ' 32 registers after the display.
                            For RateStartRow = RateStartRow To RateStartRow + num_file_points - 1
                                oRange = CType(oSheet.Cells(RateStartRow, 1), Excel.Range)

                                If oRange.Value = 0 Then
                                    Exit For
                                End If
                                If PV2_flag = MA_SCALE Then
                                    MVConfig.dgvPV2Scale.Rows(i).HeaderCell.Value = CStr(oRange.Value)
                                    oRange = CType(oSheet.Cells(RateStartRow, 2), Excel.Range)
                                    MVConfig.dgvPV2Scale.Rows(i).Cells(0).Value = oRange.Value
                                    ActiveData(pv2_scale + i + num_file_points).StrValue = CStr(oRange.Value)
                                    ActiveData(pv2_scale + i + num_file_points).ByteValue = BitConverter.GetBytes(CType(oRange.Value, Single))
                                    oRange = CType(oSheet.Cells(RateStartRow, 3), Excel.Range)
                                    MVConfig.dgvPV2Scale.Rows(i).Cells(1).Value = oRange.Value
                                    ActiveData(pv2_scale + i).StrValue = CStr(oRange.Value)
                                    ActiveData(pv2_scale + i).ByteValue = BitConverter.GetBytes(CType(oRange.Value, Single))

                                Else
                                    MVConfig.dgvPV2VScale.Rows(i).HeaderCell.Value = CStr(oRange.Value)
                                    oRange = CType(oSheet.Cells(RateStartRow, 2), Excel.Range)
                                    MVConfig.dgvPV2VScale.Rows(i).Cells(0).Value = oRange.Value
                                    ActiveData(pv2_scale + i + num_file_points).StrValue = CStr(oRange.Value)
                                    ActiveData(pv2_scale + i + num_file_points).ByteValue = BitConverter.GetBytes(CType(oRange.Value, Single))
                                    oRange = CType(oSheet.Cells(RateStartRow, 3), Excel.Range)
                                    MVConfig.dgvPV2VScale.Rows(i).Cells(1).Value = oRange.Value
                                    ActiveData(pv2_scale + i).StrValue = CStr(oRange.Value)
                                    ActiveData(pv2_scale + i).ByteValue = BitConverter.GetBytes(CType(oRange.Value, Single))
                                End If

                                i = i + 1

                            Next RateStartRow

                            'now adjust PV2 number of points combo box and data structures
                            NoNumPtsFix = True
                            ' Non-dual meters update the PV2 point combo and the PV2 count
                            ' registers. Dual meters update the Channel B combo and the CHB count
                            ' registers but fill the same two grids.
                            If Not MeterType_DUAL() Then
                                set_cbo_index(MVConfig.cboNumPV2Points, i - 2)
                                If PV2_flag = MA_SCALE Then
                                    MVConfig.dgvPV2Scale.RowCount = i
                                    count_reg = get_dataframe_index("PV2ScaleMACount")
                                    ActiveData(count_reg).ByteValue(0) = CByte(i)
                                    ActiveData(count_reg).ByteValue(1) = 0
                                Else
                                    MVConfig.dgvPV2VScale.RowCount = i
                                    count_reg = get_dataframe_index("PV2ScaleVCount")
                                    ActiveData(count_reg).ByteValue(0) = CByte(i)
                                    ActiveData(count_reg).ByteValue(1) = 0
                                End If
                                MVConfig.txtConfigStatus.Text = "PV/Rate and PV2 Excel scale load complete"
                            Else

                                set_cbo_index(MVConfig.cboNumCHBPoints, i - 2)


                                If PV2_flag = MA_SCALE Then
                                    MVConfig.dgvPV2Scale.RowCount = i
                                    count_reg = get_dataframe_index("CHB ScaleMACount")
                                    ActiveData(count_reg).ByteValue(0) = CByte(i)
                                    ActiveData(count_reg).ByteValue(1) = 0
                                Else
                                    MVConfig.dgvPV2VScale.RowCount = i
                                    count_reg = get_dataframe_index("CHB ScaleVCount")
                                    ActiveData(count_reg).ByteValue(0) = CByte(i)
                                    ActiveData(count_reg).ByteValue(1) = 0
                                End If
                                MVConfig.txtConfigStatus.Text = "Channel A and Channel B Excel scale load complete"
                            End If
                            NoNumPtsFix = False
                        Else
                            ' When no point-1 row follows, the PV2 combo and the chosen grid fall
                            ' back to 2 points; this branch leaves the ActiveData registers
                            ' unchanged.
                            MVConfig.cboNumPV2Points.SelectedIndex = 0
                            If PV2_flag = MA_SCALE Then MVConfig.dgvPV2Scale.RowCount = 2 Else MVConfig.dgvPV2VScale.RowCount = 2
                            MVConfig.txtConfigStatus.Text = "Excel PV2 file format error"
                        End If

                    End If

                ElseIf ReadFlag Then
                    ' ReadFlag still set means the meter type or the mode words in the file name
                    ' did not match; no table was copied, and the reformat pass below is skipped
                    ' as well.
                    MVConfig.txtConfigStatus.Text = "Excel file type error"
                Else
                    ' The type matched but no point-1 row was found in rows 1 to 19. The reformat
                    ' pass below still runs over whatever the grids and count registers already
                    ' hold.
                    MVConfig.txtConfigStatus.Text = "Excel PV/Rate file format error"
                End If

                'read data into active table
                If Not ReadFlag Then
                    'read PV and Rate Display settings
                    RowL = j
                    ' Second pass over the grids just filled. RowL walks the primary ActiveData
                    ' block from j so each row is adjusted with its own template name; DPByte is
                    ' the decimal point found in the file, or the RateDP default.
                    DPByte = rateDP_temp

                    If prim_scale = MA_SCALE Then
                        i = get_dataframe_index("PriScaleMACount")
                    Else
                        i = get_dataframe_index("PriScaleVCount")
                    End If
                    ' The loop bound comes from the count register, which the load above sets to
                    ' the number of rows it read.
                    num_file_points = ActiveData(i).ByteValue(0)

                    For LoopCount = 0 To num_file_points - 1

                        If prim_scale = MA_SCALE Then
                            ScaleDisplay = CStr(MVConfig.dgvPrimaryScale.Rows(0).Cells(1).Value)
                            ScaleDisplay = CStr(MVConfig.dgvPrimaryScale.Rows(0).Cells(1).Value)
                            ' Each display cell is passed through txtGridDummy, the text box that
                            ' fixUtil.adjust_DP takes, and the adjusted text is written back to
                            ' the cell.
                            MVConfig.txtGridDummy.Text = CStr(MVConfig.dgvPrimaryScale.Rows(LoopCount).Cells(1).Value)
                            fixUtil.adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(RowL).Name, DPByte)
                            MVConfig.dgvPrimaryScale.Rows(LoopCount).Cells(1).Value = MVConfig.txtGridDummy.Text

                            temp_str = CStr(MVConfig.dgvPrimaryScale.Rows(LoopCount).Cells(0).Value)
                            CVal = str_to_single(temp_str)
                            ' str_to_single turns the input cell text into a Single, which is then
                            ' shown with three decimals, so a cell holding 4 becomes "4.000".
                            MVConfig.dgvPrimaryScale.Rows(LoopCount).Cells(0).Value = Format(CVal, "##0.000")

                        Else
                            MVConfig.txtGridDummy.Text = CStr(MVConfig.dgvPriVScale.Rows(LoopCount).Cells(1).Value)
                            fixUtil.adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(RowL).Name, DPByte)
                            MVConfig.dgvPriVScale.Rows(LoopCount).Cells(1).Value = MVConfig.txtGridDummy.Text
                            temp_str = CStr(MVConfig.dgvPriVScale.Rows(LoopCount).Cells(0).Value)
                            CVal = str_to_single(temp_str)
                            ' Voltage-grid inputs use two decimals for strain meters, one for
                            ' pulse meters and three otherwise, so 12.345 shows as "12.35", "12.3"
                            ' or "12.345".
                            If MeterType_STRAIN() Then
                                MVConfig.dgvPriVScale.Rows(LoopCount).Cells(0).Value = Format(CVal, "#####0.00")
                            ElseIf MeterType_PULSE() Then
                                MVConfig.dgvPriVScale.Rows(LoopCount).Cells(0).Value = Format(CVal, "#####0.0")
                            Else
                                MVConfig.dgvPriVScale.Rows(LoopCount).Cells(0).Value = Format(CVal, "##0.000")
                            End If

                        End If
                        RowL = RowL + 1
                    Next LoopCount

                    'read PV2 table
                    'if pv2 update has been enabled read data
                    i = get_dataframe_index("ProcLevelMode")

                    If (MeterType_PV2() And ActiveData(i).ByteValue(0) = 1) Or MeterType_DUAL() Then
                        ' The same reformat runs on the second table. It uses pv2_scale for
                        ' template names, the second decimal point, and the PV2 or CHB count
                        ' register that matches the grid filled above.
                        RowL = pv2_scale
                        DPByte = pv2dp_temp
                        If Not MeterType_DUAL() Then
                            If PV2_flag = MA_SCALE Then
                                i = get_dataframe_index("PV2ScaleMACount")
                            Else
                                i = get_dataframe_index("PV2ScaleVCount")
                            End If
                        Else
                            If PV2_flag = MA_SCALE Then
                                i = get_dataframe_index("CHB ScaleMACount")
                            Else
                                i = get_dataframe_index("CHB ScaleVCount")
                            End If
                        End If
                        num_file_points = ActiveData(i).ByteValue(0)
                        For LoopCount = 0 To num_file_points - 1

                            If PV2_flag = MA_SCALE Then
                                MVConfig.txtGridDummy.Text = CStr(MVConfig.dgvPV2Scale.Rows(LoopCount).Cells(1).Value)
                                fixUtil.adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(RowL).Name, DPByte)
                                MVConfig.dgvPV2Scale.Rows(LoopCount).Cells(1).Value = MVConfig.txtGridDummy.Text
                                temp_str = CStr(MVConfig.dgvPV2Scale.Rows(LoopCount).Cells(0).Value)
                                CVal = str_to_single(temp_str)
                                MVConfig.dgvPV2Scale.Rows(LoopCount).Cells(0).Value = Format(CVal, "##0.000")
                            Else
                                MVConfig.txtGridDummy.Text = CStr(MVConfig.dgvPV2VScale.Rows(LoopCount).Cells(1).Value)
                                fixUtil.adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(RowL).Name, DPByte)
                                MVConfig.dgvPV2VScale.Rows(LoopCount).Cells(1).Value = MVConfig.txtGridDummy.Text
                                temp_str = CStr(MVConfig.dgvPV2VScale.Rows(LoopCount).Cells(0).Value)
                                CVal = str_to_single(temp_str)
                                If MeterType_STRAIN() Then
                                    MVConfig.dgvPV2VScale.Rows(LoopCount).Cells(0).Value = Format(CVal, "#####0.00")
                                ElseIf MeterType_PULSE() Then
                                    MVConfig.dgvPV2VScale.Rows(LoopCount).Cells(0).Value = Format(CVal, "#####0.0")
                                Else
                                    MVConfig.dgvPV2VScale.Rows(LoopCount).Cells(0).Value = Format(CVal, "##0.000")
                                End If

                            End If
                            RowL = RowL + 1
                        Next LoopCount

                    End If


                    ' The decimal-point combos are set last from the file values. The second value
                    ' goes to cboPV2DP on single-channel meters and to cboCHBRateDP on dual
                    ' meters.
                    MVConfig.cboRateDP.SelectedIndex = rateDP_temp

                    If Not MeterType_DUAL() Then MVConfig.cboPV2DP.SelectedIndex = pv2dp_temp Else MVConfig.cboCHBRateDP.SelectedIndex = pv2dp_temp

                End If
                Catch ex As Exception
                    ' Any exception inside the load stops it at that point and shows its message,
                    ' while rows already copied stay in place. Examples are a missing Sheet1, or a
                    ' cell that cannot be converted to Single or Byte. The cleanup below still
                    ' runs.
                    MVConfig.txtConfigStatus.Text = "Excel " & ex.Message
                End Try
                'Clean up:


                'Release Range Object
                NAR(oRange)
                'Release Worksheet Object
                NAR(oSheet)

                ' Release order: the range and sheet wrappers first, then pending finalizers are
                ' flushed. After that the workbook is closed without saving, the Workbooks
                ' collection is closed and released, and Excel is quit and released.
                System.GC.Collect()
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
                System.GC.WaitForPendingFinalizers()

                ' oBook stays Nothing if Workbooks.Open threw, so Close is skipped then; passing
                ' False discards any change made to the book.
                If oBook IsNot Nothing Then oBook.Close(False)

                NAR(oBook)
                oExcel.Workbooks.Close()
                NAR(oExcel.Workbooks)
                'Release Excel
                oExcel.Quit()
                NAR(oExcel)

            Else

                ' Reached when the chosen file is missing or, on a dual meter, its name lacks the
                ' channel text; no workbook was opened, so only the application is released.
                MVConfig.txtConfigStatus.Text = "Excel file name error"
                oExcel.Quit()
                NAR(oExcel)

            End If
        Else
            ' Any result other than OK from the open dialog, such as a cancel, ends here.
            MVConfig.txtConfigStatus.Text = "Excel file dialog error"
            oExcel.Quit()
            NAR(oExcel)
        End If


    End Sub


    ''' <summary>
    ''' Writes the current scale tables to a new workbook and saves it where the user chooses.
    ''' Layout: row 2 holds the date, row 3 the meter type, row 5 the primary table title and row 7
    ''' the Point/Input/Display headers. Row 8 is "DecPt=" with the decimal point in column C, then
    ''' one row per point from row 9. A second table of the same shape follows three rows after the
    ''' last primary point. excel_in relies on this layout, on the "DecPt=" text and on the title
    ''' words Current, Pulse and Voltage.
    ''' </summary>
    Sub excel_out()
        ' Buffer passed to write_com_log together with the error text when starting Excel or
        ' creating the workbook fails.
        Dim temp_buffer(3) As Byte
        Dim DPByte As Byte

        'Declare the variables used
        Dim NumRows, i, j, p, k, PointNum As Integer
        Dim St_Table As String
        Dim FileStr As String
        Dim FileNameStr As String
        Dim cell_str As String
        Dim Devstr As String
        Dim Excel_Type As String

        Dim oExcel As Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim oRange As Excel.Range
        Dim Prim_Scale_Flag As Byte
        Dim PV2_Scale_Flag As Byte
        Dim ExcelVers As String

        Try
            ' This throws when no Excel.Application class can be created. That is reported as
            ' Excel not being installed.
            CreateObject("Excel.Application")
        Catch ex As Exception
            FileStr = ex.Message
            frmActStat.action_status("Excel is not installed", 0)
            Exit Sub
        End Try

        'Start Excel and get Application object
        Try

            ' Any failure from here through creating the workbook is logged, shown in the status
            ' form, and ends the export.
            oExcel = New Excel.Application

            ExcelVers = oExcel.Application.Version
            write_com_log_string("Excel Ver " & ExcelVers & " open for export", "Excel")
            'Version 11.0 = 2003, 12.0 = 2007 14.0 = 2010
            If Val(ExcelVers) < 11 Then
                write_com_log_string("Excel Ver " & ExcelVers & " Error", "Excel")
                frmActStat.action_status("Error - Excel 2003 or later required", 0)
                System.GC.Collect()
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
                System.GC.WaitForPendingFinalizers()
                'now release com object
                oExcel.Quit()
                System.Runtime.InteropServices.Marshal.FinalReleaseComObject(oExcel)
                Exit Sub
            End If

            Excel_Type = "xls"
            If (InStr(ExcelVers, "11.0") = 0) Then Excel_Type = "xlsx"

            'Add a new workbook

            oExcel.DisplayAlerts = False
            ' DisplayAlerts is off so Excel's own prompts, such as the one for replacing an
            ' existing file on SaveAs, do not appear. Data goes to the active sheet of the new
            ' book, which excel_in later looks up by the name Sheet1.
            oBook = oExcel.Workbooks.Add
            oSheet = CType(oBook.ActiveSheet, Excel.Worksheet)

        Catch ex As Exception
            FileStr = ex.Message
            write_com_log(temp_buffer, FileStr, 1)
            FileStr = ex.Message
            frmActStat.action_status("Excel " & FileStr, 0)
            Exit Sub
        End Try

        'build Rate/PV1 scale table
        NumRows = 7
        ' NumRows is the header row of the table being written, and PointNum is the next point
        ' number to write.
        PointNum = 1

        oRange = oSheet.Range("A2:C2")
        ' Merge(True) merges each row of the range across columns A to C, so the title gets one
        ' wide cell; its text is written into column A.
        oRange.Merge(True)
        oSheet.Cells(2, 1) = "Date: " & Format(Now, "MM/dd/yyyy")

        oRange = oSheet.Range("A3:C3")
        oRange.Merge(True)

        oSheet.Cells(3, 1) = "Meter Type " & MVStartup.cboMeterType.Text

        oRange = oSheet.Range("A5:C5")
        oRange.Merge(True)

        St_Table = ""
        Devstr = ""
        Dim PV2Str As String = ""

        ' St_Table, Devstr and PV2Str become the sheet titles and file-name words, and the flags
        ' choose which grid each table is taken from. Pulse branches leave PV2_Scale_Flag at 0,
        ' which is not MA_SCALE, so any second table comes from dgvPV2VScale.
        If MeterType_STRAIN() Then

            St_Table = "Strain Mode"
            Devstr = "Strain Mode"
            PV2Str = "Strain Mode"
            Prim_Scale_Flag = V_SCALE
            PV2_Scale_Flag = V_SCALE

        ElseIf MeterType_DUAL() And Not MeterType_PULSE() Then

            St_Table = "Dual Mode"

            If MVConfig.radCurrentInput.Checked Then

                Devstr = "Current Mode"
                Prim_Scale_Flag = MA_SCALE
            Else
                Devstr = "Voltage Mode"
                Prim_Scale_Flag = V_SCALE
            End If


            If MVConfig.radCHBCurrentInput.Checked Then

                PV2Str = "Current Mode"
                PV2_Scale_Flag = MA_SCALE
            Else
                PV2Str = "Voltage Mode"
                PV2_Scale_Flag = V_SCALE
            End If

        ElseIf MeterType_DUAL() And MeterType_PULSE() Then

            St_Table = "Dual Mode"
            Devstr = "Pulse Mode"
            PV2Str = "Pulse Mode"
            Prim_Scale_Flag = V_SCALE

        Else
            If Not MeterType_PULSE() Then


                If MVConfig.radCurrentInput.Checked Then

                    St_Table = "Current Mode"
                    Devstr = "Current Mode"
                    Prim_Scale_Flag = MA_SCALE
                    PV2Str = "Current Mode"
                    PV2_Scale_Flag = MA_SCALE

                Else
                    St_Table = "Voltage Mode"
                    Devstr = "Voltage Mode"
                    Prim_Scale_Flag = V_SCALE

                    PV2Str = "Voltage Mode"
                    PV2_Scale_Flag = V_SCALE

                End If

            Else
                St_Table = "Pulse Mode"
                Devstr = "Pulse Mode"
                Prim_Scale_Flag = V_SCALE

            End If

        End If

        ' The words after the colon, such as "Current Mode", are what excel_in searches for to
        ' pick the grid on import.
        If MeterType_DUAL() Then
            oSheet.Cells(5, 1) = "Channel A Scale: " & Devstr
        Else
            oSheet.Cells(5, 1) = "PV/Rate Scale: " & Devstr
        End If

        oSheet.Cells(NumRows, 1) = "Point"
        oSheet.Cells(NumRows, 2) = "Input"
        oSheet.Cells(NumRows, 3) = "Display"
        i = get_dataframe_index("RateDP")
        DPByte = ActiveData(i).ByteValue(0)
        ' excel_in finds this row by the exact text "DecPt=" in column A and reads the decimal
        ' point from column C.
        oSheet.Cells(NumRows + 1, 1) = "DecPt="
        oSheet.Cells(NumRows + 1, 3) = DPByte

        'get number of points
        j = MVConfig.cboNumPriPoints.SelectedIndex + 2

        ' j is the number of points, the combo index plus 2. With j = 4 the points go to rows 9 to
        ' 12, and column A gets the numbers 1 to 4. excel_in uses these numbers both to find the
        ' start (value 1) and to stop (0 or empty).
        For p = NumRows + 2 To NumRows + 2 + j - 1

            oSheet.Cells(p, 1) = PointNum
            For k = 2 To 3
                If Prim_Scale_Flag = MA_SCALE Then
                    ' Column B (k = 2) takes grid cell 0, the input, and column C (k = 3) takes
                    ' grid cell 1, the display value.
                    oSheet.Cells(p, k) = MVConfig.dgvPrimaryScale.Rows(PointNum - 1).Cells(k - 2).Value
                Else
                    oSheet.Cells(p, k) = MVConfig.dgvPriVScale.Rows(PointNum - 1).Cells(k - 2).Value
                End If
            Next k
            PointNum = PointNum + 1
        Next p

        'now build PV2 scale table
        NumRows = p + 3

        ' After the loop p is one past the last point row, so the second title goes three rows
        ' below it. With 4 points ending at row 12, p is 13: the title lands on row 16, the
        ' headers on 18, "DecPt=" on 19 and point 1 on 20.
        PointNum = 1

        j = get_dataframe_index("ProcLevelMode")

        ' Same condition as in excel_in: dual meters always get a Channel B table, and PV2 meters
        ' get one only while ProcLevelMode is 1.
        If (MeterType_PV2() And ActiveData(j).ByteValue(0) = 1) Or MeterType_DUAL() Then

            cell_str = "A" & NumRows & ":C" & NumRows
            oRange = oSheet.Range(cell_str)
            oRange.Merge(True)

            If Not MeterType_DUAL() Then
                oSheet.Cells(NumRows, 1) = "PV2 Scale: " & PV2Str
            Else
                oSheet.Cells(NumRows, 1) = "Channel B Scale: " & PV2Str
            End If

            NumRows = NumRows + 2

            oSheet.Cells(NumRows, 1) = "Point"
            oSheet.Cells(NumRows, 2) = "Input"
            oSheet.Cells(NumRows, 3) = "Display"

            ' Dual meters take the Channel B decimal point and point count; other meters take
            ' PV2DP and the PV2 point combo.
            If MeterType_DUAL() Then
                i = get_dataframe_index("CHB RateDP")
                j = MVConfig.cboNumCHBPoints.SelectedIndex + 2
            Else
                i = get_dataframe_index("PV2DP")
                j = MVConfig.cboNumPV2Points.SelectedIndex + 2
            End If
            DPByte = ActiveData(i).ByteValue(0)

            oSheet.Cells(NumRows + 1, 1) = "DecPt="
            oSheet.Cells(NumRows + 1, 3) = DPByte

            For p = NumRows + 2 To NumRows + 2 + j - 1

                oSheet.Cells(p, 1) = PointNum
                For k = 2 To 3
                    If PV2_Scale_Flag = MA_SCALE Then
                        oSheet.Cells(p, k) = MVConfig.dgvPV2Scale.Rows(PointNum - 1).Cells(k - 2).Value
                    Else
                        oSheet.Cells(p, k) = MVConfig.dgvPV2VScale.Rows(PointNum - 1).Cells(k - 2).Value
                    End If
                Next k
                PointNum = PointNum + 1
            Next p

        End If

        ' Devstr is reset to the meter label so it can serve as the display name in the save
        ' dialog filter.
        Devstr = MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName

        ' The name pattern matches the filter excel_in builds for the same settings, for example
        ' "{<label> Voltage Mode}.xlsx". The Pulse test comes first, so a pulse dual meter is
        ' saved under the Pulse name.
        If MeterType_PULSE() Then

            FileNameStr = "{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Pulse Mode}." & Excel_Type

        ElseIf MeterType_DUAL() Then

            FileNameStr = "{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Dual "

            If MeterType_PULSE() Then
                FileStr = "Pulse "
            Else

                If MVConfig.radCurrentInput.Checked Then FileStr = "A_I " Else FileStr = "A_V "

                If MVConfig.radCHBCurrentInput.Checked Then FileStr = FileStr & "B_I " Else FileStr = FileStr & "B_V "

            End If

            FileNameStr = FileNameStr & FileStr & "Mode}." & Excel_Type

        ElseIf MeterType_PV() Or MeterType_PROC() Then

            If MVConfig.radCurrentInput.Checked Then
                FileNameStr = "{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Current Mode}." & Excel_Type
            Else
                FileNameStr = "{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Voltage Mode}." & Excel_Type
            End If

        ElseIf MeterType_STRAIN() Then

            FileNameStr = "{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Strain Mode}." & Excel_Type

        Else

            ' Unsupported meter types discard the built workbook without saving.
            MVConfig.txtConfigStatus.Text = "Excel bad meter type error"
            oBook.Close(False)
            oExcel.Quit()
            NAR(oExcel)
            Exit Sub

        End If

        MVStartup.SaveFileDialog1.Title = "Save Excel Data File"
        MVStartup.SaveFileDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath & "\Meter Data"
        MVStartup.SaveFileDialog1.FilterIndex = 1
        MVStartup.SaveFileDialog1.RestoreDirectory = True

        ' The suggested name is "Filename " followed by a braced name, and the filter is the label
        ' with "*" in front of FileNameStr, so a saved file appears under excel_in's filter for
        ' the same settings. For non-dual meters the suggestion is built from Devstr and St_Table.
        If MeterType_DUAL() Then
            MVStartup.SaveFileDialog1.FileName = "Filename " & FileNameStr
            MVStartup.SaveFileDialog1.Filter = Devstr & "|*" & FileNameStr
        Else
            MVStartup.SaveFileDialog1.FileName = "Filename {" & Devstr & " " & St_Table & "}." & Excel_Type
            MVStartup.SaveFileDialog1.Filter = Devstr & "|*" & FileNameStr
        End If

        ' If the dialog is cancelled nothing is saved, but the workbook is still closed and Excel
        ' released below.
        If MVStartup.SaveFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            FileNameStr = MVStartup.SaveFileDialog1.FileName
            MVStartup.SaveFileDialog1.FileName = FileNameStr

            Try
                ' SaveAs failures, such as a file held open elsewhere, are shown in a message box
                ' and on the status line; cleanup continues.
                oBook.SaveAs(MVStartup.SaveFileDialog1.FileName)
                MVConfig.txtConfigStatus.Text = "Excel scale save complete"
            Catch ex As Exception
                MsgBox(ex.Message)
                MVConfig.txtConfigStatus.Text = "Excel scale save Error"
            End Try

        End If

        'Release Range Object
        NAR(oRange)
        'Release Worksheet Object
        NAR(oSheet)

        ' Same release sequence as in excel_in: range and sheet wrappers, then finalizers, then
        ' the workbook closed without saving, the Workbooks collection, and Excel itself.
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()

        oBook.Close(False)

        NAR(oBook)
        oExcel.Workbooks.Close()
        NAR(oExcel.Workbooks)
        'Release Excel
        oExcel.Quit()
        NAR(oExcel)

    End Sub

    ''' <summary>
    ''' Releases a COM wrapper by dropping its reference count to zero. Exceptions are swallowed, so
    ''' passing Nothing or a non-COM object has no visible effect, and cleanup paths can call it
    ''' without checks.
    ''' </summary>
    Private Sub NAR(ByVal o As Object)

        Try
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(o)
        Catch
        Finally
            ' The parameter is ByVal, so this clears only the local copy; the caller's variable
            ' still refers to the released wrapper.
            o = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Builds the configuration report into PrintStr and sends it to the print dialog. PrintList is
    ''' walked in order. KEY_ entries mark sections and set indent and SubPrint; every other entry
    ''' names a register, printed only if it belongs to this meter type and register map and no rule
    ''' below suppresses it. Each printed line is an optional blank line, a label, a tab, the value,
    ''' the units and CRLF.
    ''' </summary>
    Sub PrintConfig()

        Dim out_str = ""
        Dim AddStr As String
        Dim Val_str As String
        Dim cell_str As String
        Dim Unit_str As String
        Dim SerialNum As String
        Dim cnt As Integer
        Dim indent As Integer = 0
        Dim reg As Integer
        Dim SecReg As Integer
        Dim i As Integer
        Dim k As Integer
        Dim j As Integer
        Dim alldis_flag As Boolean
        Dim pt As Integer
        Dim st As Integer
        Dim SubPrint As Boolean


        SerialNum = MVStartup.cboMeterType.Text
        indent = 0

        ' Header lines: the title and date, the meter type with software ID and revision, the
        ' program name, then the meter ID and a blank line.
        PrintStr = "Meter Configuration" _
        & vbTab & "Date: " & Format(Now, "MM/dd/yyyy") & vbCrLf
        PrintStr = PrintStr & SerialNum & vbTab & "Software ID: " & MVConfig.txtSfwrID.Text _
        & "  Revision: " & MVConfig.txtSfwrRev.Text & vbCrLf
        'add meter ID to print out
        PrintStr = PrintStr & "Printed by " & MVPAppName & vbTab & "Version 3.11" & vbCrLf
        PrintStr = PrintStr & vbLf & "Meter ID: " & SerialSupport.cboMeterID.Text & vbCrLf & vbLf

        SubPrint = False

        ' Empty PrintList entries are skipped. reg is looked up for every entry, including KEY_
        ' markers, but only non-marker entries use it, and only when it is not -1.
        For cnt = 0 To PrintList.Length - 1

            If PrintList(cnt) <> "" Then

                reg = get_dataframe_index(PrintList(cnt))

                If PrintList(cnt) = "BypassValue" Then SecReg = reg

                ' indent records the current section: 1 to 3 for channels A to C, 4 and 8 for the
                ' open groups, 5 to 7 for analog outputs 1 to 3. SubPrint, which makes later
                ' labels start with five spaces, is set to True only when a section header is
                ' printed; KEY_OPEN_1 and KEY_OPEN_2 clear it.
                If PrintList(cnt) = "KEY_CHA" Then

                    indent = 1

                    If MeterType_DUAL() Then

                        SubPrint = True

                        PrintStr = PrintStr & "Channel A" & vbCrLf
                    End If
                ElseIf PrintList(cnt) = "KEY_CHB" Then

                    indent = 2
                    If MeterType_DUAL() Then

                        SubPrint = True

                        PrintStr = PrintStr & vbCrLf & "Channel B" & vbCrLf
                    End If
                ElseIf PrintList(cnt) = "KEY_CHC" Then

                    indent = 3
                    If MeterType_DUAL() Then

                        SubPrint = True

                        PrintStr = PrintStr & vbCrLf & "Channel C" & vbCrLf
                    End If
                ElseIf PrintList(cnt) = "KEY_OPEN_1" Then

                    SubPrint = False
                    indent = 4
                    PrintStr = PrintStr & vbCrLf

                    'now put in analog outputs

                ElseIf PrintList(cnt) = "KEY_AOUT_1" Then

                    indent = 5
                    ' Meter_Options(1), (8) and (16) gate analog outputs 1, 2 and 3; when option 8
                    ' or 16 is set, the first output is titled Channel 1.
                    If Meter_Options(1) Then

                        SubPrint = True
                        If Meter_Options(8) Or Meter_Options(16) Then PrintStr = PrintStr & vbCrLf & "Channel 1 Analog Output" & vbCrLf Else PrintStr = PrintStr & vbCrLf & "Analog Output" & vbCrLf

                    End If

                ElseIf PrintList(cnt) = "KEY_AOUT_2" Then

                    indent = 6
                    If Meter_Options(8) Then

                        SubPrint = True

                        PrintStr = PrintStr & vbCrLf & "Channel 2 Analog Output" & vbCrLf
                    End If

                ElseIf PrintList(cnt) = "KEY_AOUT_3" Then

                    indent = 7
                    If Meter_Options(16) Then

                        SubPrint = True

                        PrintStr = PrintStr & vbCrLf & "Channel 3 Analog Output" & vbCrLf
                    End If

                ElseIf PrintList(cnt) = "KEY_OPEN_2" Then

                    SubPrint = False
                    indent = 8
                    PrintStr = PrintStr & vbCrLf

                ElseIf reg <> -1 Then

                    ' A register prints only if its index lies between 1 and TotalRegisters - 1,
                    ' its PrintGroup shares a bit with MeterTypeMask, and its RegMap shares a bit
                    ' with RegMapRev.
                    If reg > 0 And reg < TotalRegisters And (ActiveTemplate(reg).PrintGroup And MeterTypeMask) <> 0 And (RegMapRev And ActiveTemplate(reg).RegMap) <> 0 Then

                        If PrintList(cnt) = "TotalConvFactor" Then SecReg = reg

                        ' alldis_flag suppresses the line. The ElseIf chain stops at the first
                        ' rule that matches, so order matters when a register fits several rules.
                        ' For example, "EngUnits Disp" on a strain meter is caught by the
                        ' Custom-units rule when the units are not Custom, and by the later
                        ' strain-only rule otherwise.
                        alldis_flag = False

                        ' Channel B and C registers are hidden on single-channel meters, and
                        ' analog output registers are hidden when the matching option is off.
                        If ((indent = 2) Or (indent = 3)) And (Not MeterType_DUAL()) Then

                            alldis_flag = True

                        ElseIf indent = 5 And (Not Meter_Options(1)) Then

                            alldis_flag = True

                        ElseIf indent = 6 And (Not Meter_Options(8)) Then

                            alldis_flag = True

                        ElseIf indent = 7 And (Not Meter_Options(16)) Then

                            alldis_flag = True

                        ElseIf ActiveTemplate(reg).Name = "PV2DP" Then
                            ' PV2DP prints only when level mode is enabled and the meter is a PV2
                            ' type; the PV2 scale registers follow the same rule just below.
                            If Not MVConfig.radLevelEnb.Checked Then

                                alldis_flag = True

                            ElseIf Not MeterType_PV2() Then

                                alldis_flag = True

                            End If
                        ElseIf (InStr(ActiveTemplate(reg).Name, "PV2 MA") <> 0 Or InStr(ActiveTemplate(reg).Name, "PV2 V") <> 0) And (Not MVConfig.radLevelEnb.Checked Or Not MeterType_PV2()) Then

                            alldis_flag = True

                        ElseIf (ActiveTemplate(reg).Name = "TotalDP" Or ActiveTemplate(reg).Name = "GTotalDP") And MVConfig.radTotalDisable.Checked Then

                            alldis_flag = True

                        ElseIf ActiveTemplate(reg).Name = "EngUnits Disp" And MeterType_STRAIN() And MVConfig.cboUnits.Text <> "Custom" Then

                            alldis_flag = True


                        ElseIf ActiveTemplate(reg).Name = "KFactor" And Not MVConfig.radSelKFactMode.Checked Then

                            alldis_flag = True


                        ElseIf ActiveTemplate(reg).Name = "Pri P Disp1" And MVConfig.radSelKFactMode.Checked Then

                            alldis_flag = True

                        ElseIf ActiveTemplate(reg).Name = "CHB KFactor" And (Not MeterType_DUAL() Or Not MVConfig.radCHBSelKFactMode.Checked) Then

                            alldis_flag = True


                        ElseIf ActiveTemplate(reg).Name = "CHB P Disp1" And (Not MeterType_DUAL() Or MVConfig.radCHBSelKFactMode.Checked) Then

                            alldis_flag = True

                        ElseIf ActiveTemplate(reg).Name = "EngUnits Disp" And MeterType_STRAIN() Then

                            alldis_flag = True

                        ElseIf ActiveTemplate(reg).Name = "TotalTimeBase" And MeterType_DUAL() Then

                            alldis_flag = True

                        ElseIf ActiveTemplate(reg).Name = "GTotalTimeBase" And MeterType_DUAL() Then

                            alldis_flag = True

                        ElseIf ActiveTemplate(reg).Name = "Exponent" And MVConfig.cboFunction.SelectedIndex <> 2 Then

                            alldis_flag = True

                        ElseIf (ActiveTemplate(reg).Name = "Diameter" Or ActiveTemplate(reg).Name = "Length" Or ActiveTemplate(reg).Name = "Inch cm") And MVConfig.cboFunction.SelectedIndex <> 3 Then

                            alldis_flag = True

                        ElseIf ActiveTemplate(reg).Name = "CHB Exponent" And MVConfig.cboCHBFunction.SelectedIndex <> 2 Then

                            alldis_flag = True

                        ElseIf (ActiveTemplate(reg).Name = "CHB Diameter" Or ActiveTemplate(reg).Name = "CHB Length" Or ActiveTemplate(reg).Name = "CHB Inch cm") And MVConfig.cboCHBFunction.SelectedIndex <> 3 Then

                            alldis_flag = True

                        ElseIf (ActiveTemplate(reg).Name = "CHB Diameter" Or ActiveTemplate(reg).Name = "CHB Length" Or ActiveTemplate(reg).Name = "CHB Inch cm") And MVConfig.cboCHBFunction.SelectedIndex <> 3 Then

                            alldis_flag = True

                        ElseIf (ActiveTemplate(reg).Name = "BypassValue" And MeterType_PULSE()) Or (ActiveTemplate(reg).Name = "CHB BypassValue" And MeterType_PULSE()) Then

                            alldis_flag = True

                        ElseIf MeterType_PULSE() And (ActiveTemplate(reg).Name = "Pri MA Disp1" Or ActiveTemplate(reg).Name = "Pri V Disp1" Or ActiveTemplate(reg).Name = "PV2 MA Disp1" Or ActiveTemplate(reg).Name = "PV2 V Disp1" Or ActiveTemplate(reg).Name = "CHB MA Disp1" Or ActiveTemplate(reg).Name = "CHB V Disp1") Then
                            alldis_flag = True

                        End If

                        ' The value text is built first into Val_str. Building it can still set
                        ' alldis_flag, which is checked again before the line is added.
                        If Not alldis_flag Then

                            AddStr = ""

                            ' AddCRLF puts a blank line before this register's line.
                            If ActiveTemplate(reg).AddCRLF = True Then AddStr = vbCrLf

                            Val_str = ""

                            ' SCREEN_TEXT copies the text of the register's display control,
                            ' ACT_ARRAY uses the special cases below, and any other source formats
                            ' the raw ActiveData bytes by DataFormat.
                            If ActiveTemplate(reg).PrintSource = PRT_SRC.SCREEN_TEXT Then

                                If ActiveTemplate(reg).Name = "SmallDisplay" And MeterType_STRAIN() And MVConfig.cboUnits.Text = "Custom" Then

                                    Val_str = Val_str & "Custom Units"

                                ElseIf ActiveTemplate(reg).Name = "GTotalResetDelay" And MeterType_DUAL() Then

                                    ' On dual meters the grand-total reset delay line also shows
                                    ' the total time base on its own indented line, taken from the
                                    ' TotalTimeBase register's control.
                                    i = get_dataframe_index("TotalTimeBase")

                                    Val_str = Val_str & ActiveTemplate(reg).DispObj.Text & ActiveTemplate(reg).UnitsLabel
                                    Val_str = Val_str & vbCrLf & "     Time Base:" & vbTab & ActiveTemplate(i).DispObj.Text

                                Else

                                    Val_str = Val_str & ActiveTemplate(reg).DispObj.Text

                                End If

                            ElseIf ActiveTemplate(reg).PrintSource = PRT_SRC.ACT_ARRAY Then

                                'need to add cases for either digin, digout, reset, set point for array
                                If ActiveTemplate(reg).Name = "Pri MA Disp1" Then

                                    ' Scale tables print one "Input= x, Display= y" line per
                                    ' point, with the count taken from the point-combo text. A
                                    ' table prints only when the input-type radio matches it; the
                                    ' other table is suppressed.
                                    If MVConfig.radCurrentInput.Checked Then

                                        For k = 0 To CInt(MVConfig.cboNumPriPoints.Text) - 1

                                            Val_str = Val_str & "Input= " & MVConfig.dgvPrimaryScale.Rows(k).Cells(0).Value & ", Display= " & MVConfig.dgvPrimaryScale.Rows(k).Cells(1).Value & vbCrLf & vbTab

                                        Next
                                    Else

                                        alldis_flag = True

                                    End If

                                ElseIf ActiveTemplate(reg).Name = "Pri V Disp1" Then

                                    If Not MVConfig.radCurrentInput.Checked Then

                                        For k = 0 To CInt(MVConfig.cboNumPriPoints.Text) - 1

                                            Val_str = Val_str & "Input= " & MVConfig.dgvPriVScale.Rows(k).Cells(0).Value & ", Display= " & MVConfig.dgvPriVScale.Rows(k).Cells(1).Value & vbCrLf & vbTab
                                        Next

                                    Else

                                        alldis_flag = True

                                    End If

                                ElseIf ActiveTemplate(reg).Name = "Pri P Disp1" Then

                                    ' Pulse scales have no input-type check and always print from
                                    ' the voltage grid; the Channel B pulse scale below does the
                                    ' same with dgvPV2VScale.
                                    For k = 0 To CInt(MVConfig.cboNumPriPoints.Text) - 1

                                        Val_str = Val_str & "Input= " & MVConfig.dgvPriVScale.Rows(k).Cells(0).Value & ", Display= " & MVConfig.dgvPriVScale.Rows(k).Cells(1).Value & vbCrLf & vbTab

                                    Next

                                ElseIf ActiveTemplate(reg).Name = "PV2 MA Disp1" Then

                                    If MVConfig.radCurrentInput.Checked Then

                                        For k = 0 To CInt(MVConfig.cboNumPV2Points.Text) - 1

                                            Val_str = Val_str & "Input= " & MVConfig.dgvPV2Scale.Rows(k).Cells(0).Value & ", Display= " & MVConfig.dgvPV2Scale.Rows(k).Cells(1).Value & vbCrLf & vbTab

                                        Next

                                    Else

                                        alldis_flag = True

                                    End If
                                ElseIf ActiveTemplate(reg).Name = "PV2 V Disp1" Then

                                    If Not MVConfig.radCurrentInput.Checked Then

                                        For k = 0 To CInt(MVConfig.cboNumPV2Points.Text) - 1

                                            Val_str = Val_str & "Input= " & MVConfig.dgvPV2VScale.Rows(k).Cells(0).Value & ", Display= " & MVConfig.dgvPV2VScale.Rows(k).Cells(1).Value & vbCrLf & vbTab

                                        Next
                                    Else

                                        alldis_flag = True

                                    End If
                                ElseIf ActiveTemplate(reg).Name = "CHB MA Disp1" Then

                                    ' Channel B tables are printed from the PV2 grids, the current
                                    ' or voltage grid chosen by the Channel B input radio.
                                    If MVConfig.radCHBCurrentInput.Checked Then

                                        For k = 0 To CInt(MVConfig.cboNumCHBPoints.Text) - 1

                                            Val_str = Val_str & "Input= " & MVConfig.dgvPV2Scale.Rows(k).Cells(0).Value & ", Display= " & MVConfig.dgvPV2Scale.Rows(k).Cells(1).Value & vbCrLf & vbTab

                                        Next
                                    Else

                                        alldis_flag = True

                                    End If

                                ElseIf ActiveTemplate(reg).Name = "CHB V Disp1" Then

                                    If Not MVConfig.radCHBCurrentInput.Checked Then

                                        For k = 0 To CInt(MVConfig.cboNumCHBPoints.Text) - 1

                                            Val_str = Val_str & "Input= " & MVConfig.dgvPV2VScale.Rows(k).Cells(0).Value & ", Display= " & MVConfig.dgvPV2VScale.Rows(k).Cells(1).Value & vbCrLf & vbTab

                                        Next
                                    Else

                                        alldis_flag = True

                                    End If

                                ElseIf ActiveTemplate(reg).Name = "CHB P Disp1" Then

                                    For k = 0 To CInt(MVConfig.cboNumCHBPoints.Text) - 1

                                        Val_str = Val_str & "Input= " & MVConfig.dgvPV2VScale.Rows(k).Cells(0).Value & ", Display= " & MVConfig.dgvPV2VScale.Rows(k).Cells(1).Value & vbCrLf & vbTab

                                    Next

                                ElseIf ActiveTemplate(reg).Name = "Array M1" Then

                                    ' Relay states print four per line: a comma precedes every
                                    ' entry except the first on each line, and a new tabbed line
                                    ' starts before the fifth. With six relays the result is
                                    ' "R1=On, R2=Off, R3=Off, R4=Off", then "R5=Off, R6=On" on the
                                    ' next line.
                                    For k = 0 To RelayCount - 1

                                        If k = 4 Then

                                            Val_str = Val_str & vbCrLf & vbTab

                                        End If

                                        If k <> 0 And k <> 4 Then

                                            Val_str = Val_str & ", "

                                        End If

                                        If ActiveData(reg + k).ByteValue(0) <> 0 Then Val_str = Val_str & "R" & k + 1 & "=On" Else Val_str = Val_str & "R" & k + 1 & "=Off"

                                    Next
                                ElseIf ActiveTemplate(reg).Name = "Array D1" Then

                                    ' Digital outputs use the same four-per-line layout, named
                                    ' DO1, DO2 and so on.
                                    For k = 0 To DigIOCount - 1

                                        If k = 4 Then

                                            Val_str = Val_str & vbCrLf & vbTab

                                        End If

                                        If k <> 0 And k <> 4 Then

                                            Val_str = Val_str & ", "

                                        End If

                                        If ActiveData(reg + k).ByteValue(0) <> 0 Then Val_str = Val_str & "DO" & k + 1 & "=On" Else Val_str = Val_str & "DO" & k + 1 & "=Off"

                                    Next

                                ElseIf InStr(ActiveTemplate(reg).Name, "Array F") <> 0 Then

                                    ' st is taken from the eighth character of the name, the digit
                                    ' after "Array F", so "Array F1" gives 0.
                                    st = CInt(Mid(ActiveTemplate(reg).Name, 8, 1)) - 1
                                    j = 2

                                    ' Three function keys are listed, or four when
                                    ' Meter_Options(2) is set; a new tabbed line starts before the
                                    ' third key, so two keys print per line.
                                    If Meter_Options(2) Then
                                        j = 3
                                    End If

                                    For k = 0 To j

                                        If k = 4 Then

                                            Val_str = Val_str & vbCrLf & vbTab

                                        End If

                                        If k = 2 Then

                                            Val_str = Val_str & vbCrLf & vbTab

                                        ElseIf k <> 0 And k <> 4 Then

                                            Val_str = Val_str & ",     "

                                        End If


                                        Val_str = Val_str & cboFKey(k).Text

                                    Next

                                ElseIf InStr(ActiveTemplate(reg).Name, "Array I") <> 0 Then

                                    st = CInt(Mid(ActiveTemplate(reg).Name, 8, 1)) - 1

                                    For k = 0 To DigIOCount - 1

                                        ' Digital inputs print two per line: a new tabbed line
                                        ' starts before entries 3, 5 and 7, and a comma with
                                        ' padding separates the two entries on a line.
                                        If k = 2 Or k = 4 Or k = 6 Then

                                            Val_str = Val_str & vbCrLf & vbTab

                                        End If

                                        If k <> 0 And k <> 2 And k <> 4 And k <> 6 Then

                                            Val_str = Val_str & ",     "

                                        End If

                                        Val_str = Val_str & cboDigIn(k).Text

                                    Next

                                ElseIf InStr(ActiveTemplate(reg).Name, "Array O") <> 0 Then

                                    st = CInt(Mid(ActiveTemplate(reg).Name, 8, 1)) - 1

                                    For k = 0 To DigIOCount - 1

                                        If k = 2 Or k = 4 Or k = 6 Then

                                            Val_str = Val_str & vbCrLf & vbTab

                                        End If

                                        If k <> 0 And k <> 2 And k <> 4 And k <> 6 Then

                                            Val_str = Val_str & ",     "

                                        End If

                                        Val_str = Val_str & cboDigOut(k).Text

                                    Next

                                ElseIf (ActiveTemplate(reg).Name = "EngUnits Disp" And Not MeterType_STRAIN()) Or ActiveTemplate(reg).Name = "CHB EngUnits Disp" Or ActiveTemplate(reg).Name = "CHC EngUnits Disp" Or ActiveTemplate(reg).Name = "CHA TotalUnits Disp" Or ActiveTemplate(reg).Name = "CHA GTotalUnits Disp" Or ActiveTemplate(reg).Name = "CHB TotalUnits Disp" Or ActiveTemplate(reg).Name = "CHB GTotalUnits Disp" Then

                                    'Note that EngUnits Disp is an ACT_ARRAY type in the XML
                                    For k = 0 To 5
                                        ' The unit text is six characters, one from byte 0 of each
                                        ' of the six consecutive registers starting at reg.
                                        Val_str = Val_str & Chr(ActiveData(reg + k).ByteValue(0))

                                    Next

                                ElseIf ActiveTemplate(reg).Name = "Units" And MVConfig.cboUnits.Text = "Custom" Then

                                    Val_str = Val_str & MVConfig.txtEngUnits.Text
                                Else

                                    Val_str = Val_str & ActiveTemplate(reg).DispObj.Text

                                End If

                            Else

                                ' Integer and character registers print as a signed 16-bit value
                                ' unless a named rule below applies. Float registers print as a
                                ' Single unless they are relay or preclose values, which come from
                                ' their text boxes.
                                Select Case ActiveTemplate(reg).DataFormat

                                    Case DATA_TYPES.DT_UINT, DATA_TYPES.DT_INT, DATA_TYPES.DT_CHAR

                                        If ActiveTemplate(reg).SecProcess = PROC_TYPE.PT_INPUTMODE_DP Then

                                            ' For the input-mode register, byte 1 chooses the
                                            ' description, and some branches add totalizer and
                                            ' dual-scale lines. A byte 1 value outside the listed
                                            ' cases adds no text, leaving only the label.
                                            If ActiveData(reg).ByteValue(1) = &H22 Then

                                                Val_str = Val_str & "RTD Type " & MVConfig.cboRTDType.Text & " input in " & MVConfig.cboDegC_F.Text

                                            ElseIf ActiveData(reg).ByteValue(1) = &H23 Then

                                                Val_str = Val_str & "TC Type " & MVConfig.cboTCType.Text & " input in " & MVConfig.cboDegC_F.Text

                                            ElseIf ActiveData(reg).ByteValue(1) = &H80 Then

                                                Val_str = Val_str & "Pulse "

                                                Val_str = Val_str & vbCrLf & "     Totalizer:" & vbTab

                                                If MVConfig.radTotalEnable.Checked Then Val_str = Val_str & "Enabled" Else Val_str = Val_str & "Disabled"

                                            ElseIf ActiveData(reg).ByteValue(1) = &H11 Then

                                                Val_str = Val_str & "Current "

                                                If MeterType_TOTAL() Then

                                                    Val_str = Val_str & vbCrLf & "     Totalizer:" & vbTab

                                                    If MVConfig.radTotalEnable.Checked Then Val_str = Val_str & "Enabled" Else Val_str = Val_str & "Disabled"
                                                End If

                                                If MeterType_PV2() Then

                                                    Val_str = Val_str & vbCrLf & "Dual-Scale:" & vbTab

                                                    If MVConfig.radLevelEnb.Checked Then Val_str = Val_str & "Enabled" Else Val_str = Val_str & "Disabled"

                                                End If


                                            ElseIf ActiveData(reg).ByteValue(1) = &H0 Then


                                                Val_str = Val_str & "Voltage "

                                                If MeterType_TOTAL() Then

                                                    Val_str = Val_str & vbCrLf & "     Totalizer:" & vbTab

                                                    If MVConfig.radTotalEnable.Checked Then Val_str = Val_str & "Enabled" Else Val_str = Val_str & "Disabled"
                                                End If

                                                If MeterType_PV2() Then

                                                    Val_str = Val_str & vbCrLf & "Dual-Scale:" & vbTab

                                                    If MVConfig.radLevelEnb.Checked Then Val_str = Val_str & "Enabled" Else Val_str = Val_str & "Disabled"

                                                End If

                                            ElseIf ActiveData(reg).ByteValue(1) >= &H40 And ActiveData(reg).ByteValue(1) <= &H48 Then

                                                ' Strain codes come in pairs that share one range;
                                                ' the unipolar and bipolar wording differs only for
                                                ' the second and fourth pairs. The top code of the
                                                ' tested span, &H48, matches no Case and prints no
                                                ' range. Ratio, polarity and dual-scale lines
                                                ' follow.
                                                Val_str = Val_str & "Strain" & vbCrLf & "Range: " & vbTab
                                                If MVConfig.radUnipolar.Checked Then

                                                    Select Case ActiveData(reg).ByteValue(1)
                                                        Case &H40, &H41

                                                            Val_str = Val_str & "15 mV"

                                                        Case &H42, &H43

                                                            Val_str = Val_str & "30 mV"

                                                        Case &H44, &H45

                                                            Val_str = Val_str & "150 mV"

                                                        Case &H46, &H47

                                                            Val_str = Val_str & "300 mV"


                                                    End Select
                                                Else
                                                    Select Case ActiveData(reg).ByteValue(1)
                                                        Case &H40, &H41

                                                            Val_str = Val_str & "15 mV"

                                                        Case &H42, &H43

                                                            Val_str = Val_str & "25 mV"

                                                        Case &H44, &H45

                                                            Val_str = Val_str & "150 mV"

                                                        Case &H46, &H47

                                                            Val_str = Val_str & "250 mV"


                                                    End Select

                                                End If

                                                Val_str = Val_str & vbCrLf & "Ratio:" & vbTab
                                                If MVConfig.radRatioOn.Checked Then

                                                    Val_str = Val_str & "On"

                                                Else

                                                    Val_str = Val_str & "Off"

                                                End If

                                                Val_str = Val_str & vbCrLf & "Bipolar - Unipolar:" & vbTab
                                                If MVConfig.radUnipolar.Checked Then

                                                    Val_str = Val_str & "Unipolar "

                                                Else

                                                    Val_str = Val_str & "Bipolar "

                                                End If
                                                Val_str = Val_str & vbCrLf & "Dual-Scale:" & vbTab

                                                If MVConfig.radLevelEnb.Checked Then Val_str = Val_str & "Enabled" Else Val_str = Val_str & "Disabled"

                                            End If

                                        ElseIf InStr(ActiveTemplate(reg).Name, "Inch cm") <> 0 Then

                                            ' Names containing "Inch cm" print Inch for 0 and cm
                                            ' for any other value.
                                            If ActiveData(reg).ByteValue(0) = 0 Then

                                                Val_str = Val_str & "Inch"

                                            Else

                                                Val_str = Val_str & "cm"

                                            End If

                                        ElseIf InStr(ActiveTemplate(reg).Name, "TareTypeFlag") <> 0 Then

                                            ' This single-line If with Else If chains prints Off,
                                            ' Capture or Programmed for 0, 1 or 2; any other value
                                            ' prints nothing.
                                            If ActiveData(reg).ByteValue(0) = 0 Then Val_str = Val_str & "Off " Else If ActiveData(reg).ByteValue(0) = 1 Then Val_str = Val_str & "Capture " Else If ActiveData(reg).ByteValue(0) = 2 Then Val_str = Val_str & "Programmed "

                                        ElseIf InStr(ActiveTemplate(reg).Name, "AutoZeroOnOff") <> 0 Then

                                            If ActiveData(reg).ByteValue(0) = 0 Then Val_str = Val_str & "Off " Else If ActiveData(reg).ByteValue(0) = 1 Then Val_str = Val_str & "On "

                                        ElseIf ActiveTemplate(reg).Name = "RateDP" And MeterType_TEMP() Then

                                            k = get_dataframe_index("RateDP")
                                            ' For temperature meters only byte values 0 and 6
                                            ' (shown as 0) and 1 and 7 (shown as 1) print a digit;
                                            ' other values leave the value empty.
                                            If ActiveData(k).ByteValue(0) = 0 Or ActiveData(k).ByteValue(0) = 6 Then
                                                Val_str = Val_str & "0 "
                                            ElseIf ActiveData(k).ByteValue(0) = 1 Or ActiveData(k).ByteValue(0) = 7 Then
                                                Val_str = Val_str & "1 "
                                            End If

                                        ElseIf ActiveTemplate(reg).Name = "ManualState" Then

                                            If ActiveData(reg).ByteValue(0) <> 0 Then Val_str = Val_str & "Manual " Else Val_str = Val_str & "Auto "

                                        ElseIf ActiveTemplate(reg).Name = "TotalUpDown" Or ActiveTemplate(reg).Name = "GTotalUpDown" Or ActiveTemplate(reg).Name = "CHB TotalUpDown" Or ActiveTemplate(reg).Name = "CHB GTotalUpDown" Then

                                            If ActiveData(reg).ByteValue(0) <> 0 Then Val_str = Val_str & "Count Down" Else Val_str = Val_str & "Count Up"


                                        ElseIf InStr(ActiveTemplate(reg).Name, "Array R") <> 0 Then

                                            ' The relay number is the eighth character of the
                                            ' name, so "Array R3 Mode" gives st = 2, and only one
                                            ' digit is read. Relays at or beyond RelayCount are
                                            ' suppressed.
                                            st = CInt(Mid(ActiveTemplate(reg).Name, 8, 1)) - 1

                                            If st < RelayCount Then

                                                If InStr(ActiveTemplate(reg).Name, "Mode") <> 0 Then

                                                    pt = 0
                                                    If Not MeterType_STRAIN() And Not MeterType_TEMP() Then
                                                        Val_str = Val_str & "Assign= " & cboRelAssign(st).Text & ", "
                                                    End If
                                                    ' The mode line carries the assignment (not on
                                                    ' strain or temperature meters) and the action, then
                                                    ' on a new line the fail-safe and break-input
                                                    ' settings; all come from the per-relay controls
                                                    ' indexed by st.
                                                    Val_str = Val_str & "Action= " & cboRelAction(st).Text & vbCrLf & vbTab


                                                    If radFSOn(st).Checked = True Then Val_str = Val_str & "Fail Safe= On " Else Val_str = Val_str & "Fail Safe= Off"

                                                    Val_str = Val_str & ", Break Input= " & cboInBreak(st).Text
                                                    ' Batch meters add the preclose state for every
                                                    ' relay except the first.
                                                    If st <> 0 And MeterType_BATCH() Then
                                                        If radPCOn(st).Checked = True Then

                                                            Val_str = Val_str & ", Preclose= On   "
                                                            cell_str = "Preclose R2"
                                                            pt = get_dataframe_index(cell_str) - 1
                                                        Else

                                                            Val_str = Val_str & ", Preclose= Off"

                                                        End If
                                                    End If


                                                ElseIf InStr(ActiveTemplate(reg).Name, "OnDelay") <> 0 Then

                                                    Val_str = Val_str & txtOnDelay(st).Text

                                                ElseIf InStr(ActiveTemplate(reg).Name, "OffDelay") <> 0 Then

                                                    Val_str = Val_str & txtOffDelay(st).Text

                                                End If

                                            Else

                                                alldis_flag = True

                                            End If

                                        ElseIf ActiveTemplate(reg).Name = "FilterValue" Then
                                            If MeterType_PULSE() Then
                                                If MVConfig.radHighSpeed.Checked Then
                                                    Val_str = Val_str & "High Speed"
                                                Else
                                                    Val_str = Val_str & MVConfig.txtFilterValue.Text
                                                End If
                                            Else
                                                Val_str = Val_str & MVConfig.txtFilterValue.Text
                                            End If

                                        ElseIf ActiveTemplate(reg).Name = "CHB FilterValue" Then
                                            If MeterType_PULSE() Then
                                                If MVConfig.radCHBHighSpeed.Checked Then
                                                    Val_str = Val_str & "High Speed"
                                                Else
                                                    Val_str = Val_str & MVConfig.txtCHBFilterValue.Text
                                                End If
                                            Else
                                                Val_str = Val_str & MVConfig.txtCHBFilterValue.Text
                                            End If

                                        Else

                                            ' Default: bytes 0 and 1 read as a signed 16-bit value
                                            ' in the machine's byte order, low byte first on x86,
                                            ' so bytes &H2C, &H01 print as 300.
                                            Val_str = Val_str & CStr(BitConverter.ToInt16(ActiveData(reg).ByteValue, 0)) & " "

                                        End If

                                    Case DATA_TYPES.DT_FLOAT

                                        If InStr(ActiveTemplate(reg).Name, "Array R") <> 0 Then

                                            st = CInt(Mid(ActiveTemplate(reg).Name, 8, 1)) - 1

                                            If st < RelayCount Then

                                                If InStr(ActiveTemplate(reg).Name, "SetP") <> 0 Then

                                                    Val_str = Val_str & txtSetPoint(st).Text

                                                ElseIf InStr(ActiveTemplate(reg).Name, "ResetP") <> 0 Then

                                                    Val_str = Val_str & txtResetPoint(st).Text

                                                ElseIf InStr(ActiveTemplate(reg).Name, "Sample") <> 0 Then

                                                    Val_str = Val_str & txtSample(st).Text

                                                End If

                                            Else

                                                alldis_flag = True

                                            End If

                                        ElseIf InStr(ActiveTemplate(reg).Name, "Preclose R") <> 0 Then

                                            ' "Preclose R" is ten characters, so the eleventh is
                                            ' the relay digit: "Preclose R2" gives st = 1.
                                            st = CInt(Mid(ActiveTemplate(reg).Name, 11, 1)) - 1

                                            If st < RelayCount Then

                                                Val_str = Val_str & txtRelPrec(st).Text

                                            Else

                                                alldis_flag = True

                                            End If

                                        Else

                                            ' Other floats are the first four bytes read as a
                                            ' Single, the form in which excel_in stores values
                                            ' with BitConverter.GetBytes.
                                            Val_str = Val_str & CStr(BitConverter.ToSingle(ActiveData(reg).ByteValue, 0)) & " "

                                        End If

                                End Select

                            End If

                            'Add label and define if units or DP should be used 
                            cell_str = ""

                            ' RateDP and the dual Channel A scale and K-factor registers get fixed
                            ' labels that depend on meter type. Units registers on totalizer
                            ' meters read "Rate Units:", and every other register uses its
                            ' PrintLabel plus a colon. The five-space prefix for SubPrint is added
                            ' only to the last two kinds.
                            If ActiveTemplate(reg).Name = "RateDP" And MeterType_TEMP() Then

                                cell_str = "Decimal Point:"

                            ElseIf ActiveTemplate(reg).Name = "RateDP" And (MeterType_PV() Or MeterType_STRAIN()) Then

                                cell_str = "PV1 Decimal Point:"

                            ElseIf ActiveTemplate(reg).Name = "RateDP" And MVConfig.radLevelEnb.Checked And MeterType_PV2() Then

                                cell_str = "PV1 Decimal Point:"

                            ElseIf ActiveTemplate(reg).Name = "Pri MA Disp1" And MeterType_DUAL() Then
                                cell_str = "Ch. A Rate mA Scale:"

                            ElseIf ActiveTemplate(reg).Name = "Pri V Disp1" And MeterType_DUAL() Then
                                cell_str = "Ch. A Rate V Scale:"

                            ElseIf ActiveTemplate(reg).Name = "Pri P Disp1" And MeterType_DUAL() Then
                                cell_str = "Ch. A Pulse Scale:"

                            ElseIf ActiveTemplate(reg).Name = "KFactor" And MeterType_DUAL() Then
                                cell_str = "Ch. A K-Factor:"
                            ElseIf ActiveTemplate(reg).Name = "EngUnits Disp" And MeterType_TOTAL() Then

                                If SubPrint Then

                                    cell_str = "     "

                                End If

                                cell_str = cell_str & "Rate Units:"
                            ElseIf ActiveTemplate(reg).Name = "CHB EngUnits Disp" And MeterType_TOTAL() Then

                                If SubPrint Then

                                    cell_str = "     "

                                End If

                                cell_str = cell_str & "Rate Units:"
                            Else

                                If SubPrint Then

                                    cell_str = "     "

                                End If

                                cell_str = cell_str & ActiveTemplate(reg).PrintLabel & ":"

                            End If

                            i = cell_str.Length

                            Unit_str = ""

                            ' A UnitsLabel of "get" takes the units from the current settings: the
                            ' degree combo text for temperature meters, Hz for pulse meters,
                            ' otherwise mA or V from the input radio.
                            If ActiveTemplate(reg).UnitsLabel = "get" Then

                                If MeterType_TEMP() Then

                                    Unit_str = " " & MVConfig.cboDegC_F.Text

                                ElseIf MeterType_PULSE() Then

                                    Unit_str = " Hz"

                                Else

                                    If MVConfig.radCurrentInput.Checked = True Then Unit_str = " mA" Else Unit_str = " V"

                                End If

                            ElseIf ActiveTemplate(reg).Name = "GTotalResetDelay" And MeterType_DUAL() Then

                                ' The dual grand-total reset delay takes its units from the
                                ' TotalTimeBase template.
                                i = get_dataframe_index("TotalTimeBase")
                                Unit_str = ActiveTemplate(i).UnitsLabel

                            Else

                                Unit_str = ActiveTemplate(reg).UnitsLabel

                            End If

                            'build print out line and put in the cell value
                            out_str = AddStr & cell_str & vbTab & Val_str & Unit_str & vbCrLf

                            'add cell text to page string

                            If Not alldis_flag Then

                                ' Lines suppressed while the value was built, such as a scale
                                ' table for the other input type or a relay beyond RelayCount, are
                                ' dropped here.
                                PrintStr = PrintStr & out_str

                            End If

                        End If

                    End If

                End If

            End If

        Next cnt

        Try

            ' Printing runs only if the print dialog is confirmed; the status reads "Print
            ' complete" in either case unless an exception occurs.
            If MVConfig.PrintDialogMVConfig.ShowDialog = Windows.Forms.DialogResult.OK Then

                MVConfig.PrintMVConfig.Print()


            End If
            MVConfig.txtConfigStatus.Text = "Print complete"

        Catch ex As Exception

            ' Any exception from the dialog or the print call is reported with this one message.
            MVConfig.txtConfigStatus.Text = "Print file currently open - Close file and try again"

        End Try

    End Sub

End Module
