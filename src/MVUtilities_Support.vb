' Holds the shared definitions for talking to and describing a panel meter: enums for files, send
' modes, models, input-type and feature bit masks, register maps, print groups and decimal places;
' structures for one register's template, its data and the saved start-up settings; and a few
' helpers. The helpers log serial traffic to a daily text file, look up a register's slot in
' ActiveTemplate by name, test a password slot in ActiveData, remove a control from its container,
' and load MVStartupState into the serial settings dialog and its temp working values.
Partial Module MVUtilities

    Enum FN
        DEF_FILE = 1
        CFG_FILE
        INI_FILE
        BIN_FILE
    End Enum
    Enum SEND_MODE
        SM_DATA = 1
        SM_MANUAL
        SM_AUTO
        SM_TARE
        SM_TARE_B
        SM_TARE_RESET
        SM_TOTAL_RESET
        SM_GTOTAL_RESET
        SM_CHB_TOTAL_RESET
        SM_CHB_GTOTAL_RESET
        SM_CLEAR
    End Enum

    Public Enum WHICH_DP
        RATE_DP
        TOTAL_DP
        GTOTAL_DP
    End Enum

    Public Enum CHAN_DEF
        CHAN_A = 1
        CHAN_B
    End Enum
    Public Enum MON_PW
        MPW_TARE = 0
        MPW_RTOTAL
        MPW_RGTOTAL
    End Enum

    Public Enum FUNC_SETTINGS_TYPES
        FILTERING = 0
        SAMPLING = 1
        CALIBRATION = 2
    End Enum


    ''' <summary>
    ''' MM_PDD6000 shares the value 6000 with MM_PD6000, so the two compare equal and a value of
    ''' 6000 cannot tell them apart.
    ''' </summary>
    Public Enum METER_MODEL
        MM_PD6000 = 6000
        MM_PD6060 = 6060
        MM_PD6100 = 6100
        MM_PD6200 = 6200
        MM_PD6210 = 6210
        MM_PD6300 = 6300
        MM_PD6310 = 6310
        MM_PD7000 = 7000
        MM_PDD6000 = 6000

        MM_PD6400 = 6400
        MM_PD6500 = 6500
        MM_PD6262 = 6262
        MM_PD6272 = 6272
        MM_PD6363 = 6363
        MM_PD6373 = 6373
        MM_PD6465 = 6465
    End Enum


    ''' <summary>
    ''' MeterTypeMask holds MF bits: the input type in the low byte and the features in the high
    ''' byte.
    ''' </summary>
    Public Structure METER_TYPES
        Dim PDCModel As String
        Dim PrivLableName As String
        Dim MeterSelIndex As Integer
        Dim MeterTypeMask As Integer
    End Structure
    ''' <summary>
    ''' Values run 0 to 15 in declaration order, so MT_PDD6000 is 8 and MT_PD6400 is 9. This order
    ''' differs from METER_MODEL, whose values are model numbers.
    ''' </summary>
    Public Enum METER_TYPE_CBO
        MT_PD6000 = 0
        MT_PD6060
        MT_PD6100
        MT_PD6200
        MT_PD6210
        MT_PD6300
        MT_PD6310
        MT_PD7000
        MT_PDD6000

        MT_PD6400
        MT_PD6500
        MT_PD6262
        MT_PD6272
        MT_PD6363
        MT_PD6373
        MT_PD6465

    End Enum


    ''' <summary>
    ''' Flags combine with Or. For example, a pulse meter with a total is b_PULSE Or b_TOTAL = 4 +
    ''' 256 = 260. Masking with TypeMask gives 4 and masking with FeatureMask gives 256.
    ''' </summary>
    Public Enum MF
        b_PV = 1
        b_PROC = 2
        b_PULSE = 4
        b_STRAIN = 8
        b_TEMP = 16
        b_DUAL = 32

        TypeMask = &HFF

        b_TOTAL = 256
        b_BATCH = 512
        b_PV2 = 1024
        b_CURRENT = 2048
        b_VOLTAGE = 4096
        b_DUAL_HVI = 8192

        FeatureMask = &HFF00 'data stored high order byte of MeterTypeMask 
    End Enum
    Public Enum METER_TYPE
        MI_PROC
        MI_PROCTOT
        MI_PULSETOT
        MI_DUALPROC
        MI_STRAIN
        MI_PROCBATCH
        MI_PULSEBATCH
    End Enum

    Public Enum DATA_TYPES
        DT_BOOL = 1
        DT_BYTE
        DT_ULONG
        DT_LONG
        DT_UINT
        DT_INT
        DT_FLOAT
        DT_STRING
        DT_CHAR
        DT_NONE
    End Enum
    ''' <summary>
    ''' ACT_DATA takes 0 by position, so the three values are 0, 1 and 2.
    ''' </summary>
    Public Enum PRT_SRC
        ACT_DATA
        SCREEN_TEXT = 1
        ACT_ARRAY
    End Enum
    Public Enum PROC_TYPE
        PT_NONE
        PT_FIX_RATE_DP
        PT_FIX_TOTAL_DP
        PT_FIX_GTOTAL_DP
        PT_INPUTMODE_DP
        PT_TABLES_16
        PT_TABLES_8
    End Enum
    Public Enum DP_RELAY_SPECS
        DPRS_NONE
        DPRS_SETP
        DPRS_RESETP
    End Enum
    ''' <summary>
    ''' RM_20 is &amp;H14 = 20, which sets bit 16 and also bit 4, the RM_4 bit. A test for RM_4
    ''' therefore also matches RM_20, and RM_4_20 evaluates to 20. RM_ALL is 1 Or 2 Or 20 = 23.
    ''' </summary>
    Public Enum RM
        RM_2 = &H1
        RM_3 = &H2
        RM_4 = &H4
        RM_20 = &H14

        RM_2_3 = RM_2 Or RM_3
        RM_2_3_20 = RM_2 Or RM_3 Or RM_20

        RM_3_4 = RM_3 Or RM_4
        RM_4_20 = RM_4 Or RM_20

        ''' <summary>
        ''' The + gives the same result as Or here because 2 and 20 share no bits: 22.
        ''' </summary>
        RM_3_20 = RM_3 + RM_20
        RM_3_4_20 = RM_3_4 Or RM_20
        RM_ALL = RM_2_3_20
        RM_NONE = 0
    End Enum
    Public Enum READ_WRITE
        RW_READONLY
        RW_WRITEONLY
        RW_READWRITE
    End Enum

    ''' <summary>
    ''' The low bits follow the MF layout: PULSE &amp;H4, STRAIN &amp;H8 and DUAL &amp;H20 match MF
    ''' bits, PV2 &amp;H400 equals MF.b_PV2, and BATCH and TOTAL reuse MF feature bits.
    ''' </summary>
    Public Enum PG
        PD_NONE = 0
        ' following are PDC printing groups
        PD6000 = &H1C01
        PD6200 = &H1D02
        PD6100 = &H408
        PD6300 = &H104
        PD7000 = &H10
        PD6060 = &H1822
        PD6262 = &H1922
        PD6360 = &H24
        PD6363 = &H124

        ''' <summary>
        ''' PD6400 and PD6500 are both 0, the same as PD_NONE.
        ''' </summary>
        PD6400 = &H0
        PD6500 = &H0
        PD6465 = &H3820

        ' following are PDT printing groups

        PDD6200 = &H1D02
        PD6110 = &H608
        PD6210 = &H1B02
        PD6310 = &H304
        PD6272 = &H1B22
        PD6373 = &H324

        AllModels = &HFF
        BYPASS = &HFFFE
        PV2 = &H400

        ''' <summary>
        ''' The no* values are low-byte masks that clear one MF bit. &amp;HEF clears b_TEMP (16) and
        ''' &amp;HF7 clears b_STRAIN (8).
        ''' </summary>
        noTEMP = &HEF
        noSTARIN = &HF7

        ''' <summary>
        ''' Anding the masks clears both bits: &amp;HEF And &amp;HF7 = &amp;HE7.
        ''' </summary>
        noTEMP_noSTRN = &HEF And &HF7

        ''' <summary>
        ''' Adding &amp;HFB also clears the pulse bit, giving &amp;HE3.
        ''' </summary>
        noTEMP_noSTRN_noPULSE = &HEF And &HF7 And &HFB
        noTEMP_noSTRN_noDUAL = &HEF And &HF7 And &HDF

        noTEMP_noDUAL = &HEF And &HDF

        noTEMP_noPULSE = &HEF And &HFB
        PULSE = &H4
        STRAIN = &H8
        DUAL = &H20
        DUAL_PULSE = &H24

        BATCH = MF.b_BATCH
        TOTAL = MF.b_TOTAL
    End Enum

    Public Enum ERROR_ACTION
        EA_NONE
        EA_CLOSE
        EA_RETRY
    End Enum

    ''' <summary>
    ''' Register ties the data to the MV_TEMPLATE entry with the same register. The value is kept
    ''' both as text and as raw bytes.
    ''' </summary>
    Public Structure MV_DATA
        Dim Register As Integer
        Dim StrValue As String
        Dim ByteValue() As Byte
    End Structure

    ''' <summary>
    ''' Describes one register: its format, access, limits, display control and how it prints.
    ''' get_dataframe_index finds entries in ActiveTemplate by Name.
    ''' </summary>
    Public Structure MV_TEMPLATE
        Dim Name As String
        Dim Register As Integer
        Dim DataFormat As DATA_TYPES
        Dim SecProcess As PROC_TYPE
        Dim ReadWrite As READ_WRITE

        Dim DispObj As Control
        Dim DefaultValue As String
        Dim Minvalue As Single
        Dim Maxvalue As Single

        Dim DPPLaces As Byte
        Dim RegMap As RM
        Dim TooTip As String

        Dim PrintLabel As String
        Dim UnitsLabel As String
        Dim PrintGroup As PG
        Dim PrintSource As PRT_SRC
        Dim AddCRLF As Boolean

    End Structure
    ''' <summary>
    ''' Holds the settings kept between runs. setup_serial_screen treats BaudRate, Parity and
    ''' MonitorUpdateRate as combo-box indexes, not raw values, and MeterAddr as 1-based.
    ''' </summary>
    <Serializable()> Public Structure MVSTART_UP
        Dim MeterAddr As Byte
        Dim SerPort As String
        Dim BaudRate As Integer
        Dim Parity As Integer
        Dim XmitDelay As Integer
        Dim CharTO As Integer
        Dim MeterTypeMask As Integer
        Dim MonitorUpdateRate As Integer
        Dim LastMeterTypeMask As Integer
        Dim LastProcLevelMode As Integer
        Dim LastTotalMode As Integer
        Dim LastFile As String
        Dim LastExcelFile As String

        Dim Tags() As String
        Dim Units() As String
        Dim Items() As Byte
        Dim ItemColor() As Integer

        Dim LastLogFile As String
        Dim LogInterval As Byte
        Dim LogUnits As Byte
        Dim LogOn As Boolean

        Dim RelayDIOCount As Byte
        Dim LastRelayDIOCount As Integer

        Dim LastIconName As String

    End Structure
    ''' <summary>
    ''' DPP_0 to DPP_5 equal their digit counts (0 to 5). Later names continue from 6 and do not
    ''' give a digit count.
    ''' </summary>
    Public Enum DP_PLACES
        DPP_0
        DPP_1
        DPP_2
        DPP_3
        DPP_4
        DPP_5
        DPP_RATE
        DPP_TOTAL
        DPP_GTOTAL
        DPP_RELAY
        DPP_PV2
        DPP_SCALE_INP
        DPP_AOUT_DISP
        DPP_AOUT_OUTPUT
        DPP_DIAM_LEN
        DPP_CHB
        DPP_CHC
        DPP_CHB_TOTAL
        DPP_CHB_GTOTAL
        DPP_RELAY1
        DPP_RELAY2
        DPP_RELAY3
        DPP_RELAY4
        DPP_RELAY5
        DPP_RELAY6
        DPP_RELAY7
        DPP_RELAY8
        DPP_PRECLOSE
        DPP_NODP
        DPP_NONE
    End Enum

    ''' <summary>
    ''' Appends one line to the day's log file, named "DbgCommLog " plus the date as MMddyy, in the
    ''' startup folder. The line holds tick count, record count, Type, the current time, then the
    ''' first count bytes of DatToGo in hex. Any exception, including count larger than the array,
    ''' is caught and no line is written.
    ''' </summary>
    Public Sub write_com_log(ByRef DatToGo() As Byte, ByRef Type As String, ByVal count As Integer)
        Dim i As Integer
        Dim Dat As String = ""

        If (CommLogFlag) Then
            Dim LogFile As String

            LogFile = Format(Now.Date, "MMddyy")
            LogFile = Application.StartupPath & "\" & "DbgCommLog " & LogFile & ".txt"

            Try

                If Not IO.File.Exists(LogFile) Then Dat = ""

                ' Pass True to append to existing

                CommLogStream = New IO.StreamWriter(LogFile, True)
                For i = 0 To count - 1
                    ' Hex does not pad, so 10 is written as "A" and 255 as "FF", each followed by
                    ' a space.
                    Dat = Dat & Hex(DatToGo(i)) & " "
                Next
                LogFile = dbgTickCount & " " & dbgRecCount & " " & Type & " " & System.DateTime.Now & " -- " & Dat
                CommLogStream.WriteLine(LogFile)
                CommLogStream.Close()
            Catch ex As Exception
            End Try
        End If 'logFlag
    End Sub
    ''' <summary>
    ''' Writes to the same daily log file as write_com_log, but with no timestamp and no Try block.
    ''' An error opening or writing the file reaches the caller.
    ''' </summary>
    Public Sub write_com_log_string(ByRef errMess As String, ByRef Type As String)
        Dim Dat As String = ""

        If (CommLogFlag) Then
            Dim LogFile As String
            Dim date1 As Date = Now

            LogFile = Format(date1.Date, "MMddyy")

            LogFile = Application.StartupPath & "\" & "DbgCommLog " & LogFile & ".txt"

            If Not IO.File.Exists(LogFile) Then Dat = ""

            CommLogStream = New IO.StreamWriter(LogFile, True)

            LogFile = dbgTickCount & " " & dbgRecCount & " " & Type & "  -- " & errMess
            CommLogStream.WriteLine(LogFile)
            CommLogStream.Close()
        End If 'logFlag
    End Sub
    ''' <summary>
    ''' Maps "PV" to "Rate", then returns the index of the first ActiveTemplate entry with that
    ''' Name, or -1 if none matches. The loop covers indexes 0 through TotalRegisters + 1, which is
    ''' TotalRegisters + 2 entries, so ActiveTemplate must be at least that long.
    ''' </summary>
    Public Function get_dataframe_index(ByRef TargetStr As String) As Integer
        Dim i As Integer
        Dim str As String
        str = TargetStr
        If str = "PV" Then str = "Rate"
        For i = 0 To TotalRegisters + 1
            If ActiveTemplate(i).Name = str Then
                Return i
            End If
        Next i

        Return -1
    End Function

    ''' <summary>
    ''' A password slot holds a password when any of its four bytes is nonzero: the meter keeps it
    ''' as a Single, whose low byte is 0 for a whole number such as 1234.
    ''' </summary>
    Public Function password_set(ByVal dataIndex As Integer) As Boolean
        ' ByteValue must hold at least four bytes. The test is only zero versus nonzero, so byte
        ' order does not change the result.
        Return BitConverter.ToInt32(ActiveData(dataIndex).ByteValue, 0) <> 0
    End Function

    ''' <summary>
    ''' If the removal fails, the control's text is set to "Error" and nothing is thrown.
    ''' </summary>
    Public Sub remove_control(ByRef frameControl As Control, ByRef tstControl As Control)
        Try
            frameControl.Controls.Remove(tstControl)
        Catch ex As Exception
            tstControl.Text = "Error"
        End Try
    End Sub

    ''' <summary>
    ''' Copies the saved settings into the temp* values and into the dialog's controls, then shows
    ''' the connection state.
    ''' </summary>
    Public Sub setup_serial_screen()
        tempMeterAddr = MVStartupState.MeterAddr
        CurrentMeterAddr = MVStartupState.MeterAddr

        tempSerPort = MVStartupState.SerPort

        tempBaudRate = MVStartupState.BaudRate
        tempParity = MVStartupState.Parity
        tempXmitDelay = MVStartupState.XmitDelay
        tempCharTO = MVStartupState.CharTO
        tempMonitorUpdateRate = MVStartupState.MonitorUpdateRate

        ' The meter ID list starts at address 1 at index 0, so address 5 selects index 4.
        set_cbo_index(SerialSupport.cboMeterID, MVStartupState.MeterAddr - 1)


        SerialSupport.cboBaudRate.SelectedIndex = MVStartupState.BaudRate
        SerialSupport.cboParity.SelectedIndex = MVStartupState.Parity

        SerialSupport.txtXmitDelay.Text = MVStartupState.XmitDelay
        SerialSupport.txtCharTO.Text = MVStartupState.CharTO

        SerialSupport.cboMonitorScanRate.SelectedIndex = MVStartupState.MonitorUpdateRate

        ' OK is enabled only while MeterConnected is True. A green dot with "Connected" shows a
        ' link; a red dot with "No Connection" shows none.
        If MeterConnected Then
            SerialSupport.butOK.Enabled = True
            SerialSupport.panConnectDot.BackColor = Color.Green
            SerialSupport.lblConnectStatus.Text = "Connected"
        Else
            SerialSupport.butOK.Enabled = False
            SerialSupport.panConnectDot.BackColor = Color.Red
            SerialSupport.lblConnectStatus.Text = "No Connection"
        End If

    End Sub


End Module
