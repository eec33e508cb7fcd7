' Holds the application's shared state (constants, persisted startup settings, meter-type tables,
' option lists and arrays of form controls) and the startup code that fills it. AppInit reads the
' private-label definitions file into MVinfo and ends the program if that file is absent. It then
' loads or defaults the binary startup record, restores the monitor colours, and calls
' get_MVP_defs. get_MVP_defs uses get_info_entry to pull the logo, icon, meter-type list and
' application name out of MVinfo. MVinfo must be loaded before either lookup runs, and
' MeterTypeArray must be filled before AppInit selects a meter type.
Imports System.IO
Imports Microsoft.VisualBasic.PowerPacks

Partial Module MVUtilities
    Public Const MON_DEBUG = 0
    Public Const MVP_VERSION = "Version 3.11"
    Public Const DEF_RELAY_COUNT = 136
    Public Const MAX_RELAYS = 8
    Public Const MAX_DIGIO = 8

    Public dbgStr As String
    Public GlobStr As String
    Public CommLogStream As StreamWriter
    Public tempMeterAddr As Byte
    Public tempSerPort As String
    Public tempBaudRate As Integer
    Public tempParity As Integer
    Public tempXmitDelay As Integer
    Public tempCharTO As Integer
    Public tempMonitorUpdateRate As Integer
    ''' <summary>
    ''' Record read from and stored in MVStartup.bin; AppInit sizes its Tags, Units, Items and
    ''' ItemColor arrays before reading or defaulting it.
    ''' </summary>
    Public MVStartupState As MVSTART_UP
    ''' <summary>
    ''' One entry per line of MVPDefinitions.ini, in file order; get_info_entry returns positions
    ''' into this array.
    ''' </summary>
    Public MVinfo() As String
    Public LogoFileName As String
    Public IconFileName As String
    Public DisplayXlate(1) As Byte
    Public MaxRegisters As UShort
    Public MonRegisters As UShort
    Public ScaleRegisters As UShort
    Public TotalRegisters As UShort
    Public GPDelay As UShort
    Public RegMapRev As UShort
    Public PWRegiters As UShort
    Public ROnlyRegisters As UShort
    Public StartROnly As UShort
    Public EndROnly As UShort
    Public StartDataIndex As UShort
    Public RelayCount As Byte
    Public DigIOCount As Byte
    Public LastItem As Byte
    Public SendDataPWFlag As Byte
    Public CurrentMeterAddr As Byte
    Public MeterTypeMask As Integer
    Public IntSfwrRev As Integer
    Public PanelExists As Boolean
    Public MeterConnected As Boolean
    Public CommLogFlag As Boolean
    Public ComPortReady As Boolean
    Public LabelPresetIndex As Byte
    Public ChangeFromMonitor As Boolean
    Public MVRunning As Boolean
    Public WhichMonPW As Byte
    Public MeterOption As Byte
    Public ErrorAction As Byte
    ''' <summary>
    ''' Declared with upper bound 4, so it has five slots; AppInit fills indices 0 to 3 from
    ''' MVStartupState.ItemColor.
    ''' </summary>
    Public MonitorColors(4) As Color
    Public LastPV2DP As Byte
    Public LastCHARateDP As Byte
    Public LastCHATotalDP As Byte
    Public LastCHAGTotalDP As Byte
    Public LastCHBRateDP As Byte
    Public LastCHBTotalDP As Byte
    Public LastCHBGTotalDP As Byte
    ''' <summary>
    ''' AppInit sets this True while it clears, refills and selects the point-count combo boxes, and
    ''' sets it False once they are set.
    ''' </summary>
    Public NoControlFix As Boolean
    Public RelayResetOn(8) As Boolean
    Public dbgCount As Integer
    Public dbgBytesSent As Integer
    Public dbgTickCount As Integer
    Public dbgRecCount As Integer
    Public dngNumRequests As Integer

    Public check_mon_PW As Boolean
    Public CommCheckisOpen As Boolean
    Public CommCheckfromMonitor As Boolean

    Public GridCellBackup As String
    ''' <summary>
    ''' Replaced by get_MVP_defs with one entry per meter-type line; entry i matches item i of the
    ''' MVStartup meter-type combo box.
    ''' </summary>
    Public MeterTypeArray(1) As METER_TYPES
    ''' <summary>
    ''' METER_DATA_SIZE is declared further down, but module constants can be used anywhere in the
    ''' module; these arrays have 801 elements (0 to 800).
    ''' </summary>
    Public ActiveTemplate(METER_DATA_SIZE) As MV_TEMPLATE
    Public ActiveData(METER_DATA_SIZE) As MV_DATA
    Public PrintList() As String

    Public NoNumPtsFix As Boolean

    Public Const METER_DATA_SIZE = 800

    '*********************************************************************
    Public firstStr() As String
    Public secondStr() As String
    Public relayStr() As String
    Public smallDispExtStr() As String
    Public firstMonStr() As String
    Public secondMonStr() As String
    Public thirdStr() As String
    Public alarmStr() As String
    Public firstValue() As Byte
    Public secondValue() As Byte
    Public thirdValue() As Byte
    Public relayValue() As Byte
    Public smallDispExtValue() As Byte
    Public alarmValue() As Byte
    Public menuStr() As String
    Public forceOnStr() As String
    Public disableStr() As String
    Public menuValue() As Byte
    Public forceOnValue() As Byte
    Public disableValue As Byte
    Public FKeyMBXlate() As Byte
    Public DigOMBXlate() As Byte
    Public DigIMBXlate() As Byte
    Public AOutSrcXlate() As Byte
    Public firstList() As Byte
    Public secondList() As Byte
    Public relayList() As Byte
    Public AoutDPList() As Byte
    Public LastCH1AoutO1 As String
    Public LastCH1AoutO2 As String
    Public LastCH2AoutO1 As String
    Public LastCH2AoutO2 As String
    Public LastCH3AoutO1 As String
    Public LastCH3AoutO2 As String
    Public LastCH1AoutSrc As Byte
    Public LastCH2AoutSrc As Byte
    Public LastCH3AoutSrc As Byte
    Public LastLength As String
    Public LastDiameter As String
    Public CHBLastLength As String
    Public CHBLastDiameter As String
    Public PassWordID As String
    '*********************************************************************************
    ' Meter option values
    Public Const METER_OP_AOUT = 1
    ''' <summary>
    ''' The option values are distinct powers of two, so they can be ORed into one byte; for example
    ''' AOUT with F4 gives 3.
    ''' </summary>
    Public Const METER_OP_F4 = 2
    Public Const METER_OP_GTNONRST = 4
    Public Const METER_OP_AOUT_CH2 = 8
    Public Const METER_OP_AOUT_CH3 = 16
    '**************************************************************************************************
    Public Const Q50873 = 50873
    Public Const USE_PRECLOSE = 1
    Public Const DEF_US_GALLONS = 0.004329004
    Public Const DEF_LITERS = 0.001
    ''' <summary>
    ''' Each control array declared with (8) has nine slots, 0 to 8, one more than MAX_RELAYS.
    ''' </summary>
    Public lblRelayStatus(8) As Label
    Public panRelayStatus(8) As Panel
    Public lblRelayCntrl(8) As Label
    Public panRelayCntrl(8) As Panel
    Public radRelayOnOff(8) As RadioButton
    Public lblDOCntrl(8) As Label
    Public panDOCntrl(8) As Panel
    Public radDOOnOff(8) As RadioButton
    Public lblFKey(3) As Label
    Public lblDigIn(8) As Label
    Public lblDigOut(8) As Label
    Public lblRelayPan(8) As Label
    Public lblRelays(104) As Label
    Public cboFKey(3) As ComboBox
    Public cboDigIn(8) As ComboBox
    Public cboDigOut(8) As ComboBox
    Public cboRelAssign(8) As ComboBox
    Public cboRelAction(8) As ComboBox
    Public cboRelBreak(8) As ComboBox
    Public txtRelPrec(8) As TextBox
    Public cboInBreak(8) As ComboBox
    Public txtSample(8) As TextBox
    Public txtSetPoint(8) As TextBox
    Public txtResetPoint(8) As TextBox
    Public txtOnDelay(8) As TextBox
    Public txtOffDelay(8) As TextBox
    Public panFailSafe(8) As Panel
    Public panPreclose(8) As Panel
    Public radFSOn(8) As RadioButton
    Public radFSOff(8) As RadioButton
    Public radPCOn(8) As RadioButton
    Public radPCOff(8) As RadioButton
    Public panRelay(8) As Panel
    ''' <summary>
    ''' Jagged array of nine Byte arrays; each inner array stays unallocated until it is assigned.
    ''' </summary>
    Public RelayDPList(8)() As Byte

    '***************************************************************************************
    Public Const MAX_LABEL_LENGTH = 30
    Public Const TAB_LENGTH = 5
    Public RelayTab5_8 As TabPage
    Public ProgTab As TabPage
    Public RelaysTab As TabPage
    Public AdvTab As TabPage
    Public AdvTab_2 As TabPage
    '********************************************************************************
    'True if this is the first time that the particular key is pressed.  Since the
    'keydown event is trapped, the key press shows up as multiple keydowns for the same key
    Public PriFisrtKey As Boolean
    Public PV2FisrtKey As Boolean
    Public PriVFisrtKey As Boolean
    Public PV2VFisrtKey As Boolean
    Public MVPFactDefsCmd As Boolean
    ''' <summary>
    ''' 65 and 17 both equal twice the point count in the name plus one (2*32+1, 2*8+1).
    ''' </summary>
    Public Const SIZE_32_POINTS = 65
    Public Const SIZE_8_POINTS = 17
    Public Const MAX_PV1_VI_SCALE = 130
    Public Const MAX_CHA_DUAL_SCALE = 130
    Public Const MAX_PV1_V_SCALE = 65
    Public Const MAX_PV2_VI_SCALE = 34
    Public Const MAX_CHB_DUAL_SCALE = 130
    Public Const MAX_PV2_V_SCALE = 17
    Public Const MAX_PULSE_SCALE = 65
    '***************************************************************************************
    Public Const WF_METER_IN_RESET = 30     'meter is in reset
    Public Const WF_METER_RESET_DONE = 350  'finished with meter reset
    '*****************************************************************************
    'mask to OR into the WhichTotal variable
    'to set total A or B for alarm totals
    Public Const CHA_TOTAL_MASK = 1
    Public Const CHB_TOTAL_MASK = 2
    Public MVPAppName As String

    Public WorkStr() As String
    Public workAoutSrc() As String

    ''' <summary>
    ''' Must run before the forms use the shared state: it fills MVinfo, MVStartupState,
    ''' MonitorColors, MeterTypeArray, the serial-setup defaults, the tab-page references and the
    ''' point-count lists.
    ''' </summary>
    Public Sub AppInit()
        ' Gives Tags, Units and Items four slots and ItemColor five, so the default branch and the
        ' colour loop below can index them even when no saved file exists.
        ReDim MVStartupState.Tags(3)
        ReDim MVStartupState.Units(3)
        ReDim MVStartupState.Items(3)
        ReDim MVStartupState.ItemColor(4)
        init_constants()
        Dim i, meterId As Integer
        Dim defaultColor As Color
        Dim tmpStr As String

        ' The definitions file is required; without it the status message is shown, messages are
        ' pumped until its timer stops so the text stays visible, and End stops the process.
        If File.Exists(Application.StartupPath & "\PrivateLabel\MVPDefinitions.ini") Then
            MVinfo = File.ReadAllLines(Application.StartupPath & "\PrivateLabel\MVPDefinitions.ini")
        Else
            My.Forms.frmActStat.error_status("MVPDefinition.ini file not found", 500)
            While My.Forms.frmActStat.tmrStatusTime.Enabled
                Application.DoEvents()
            End While
            End
        End If

        defaultColor = Color.Red
        tmpStr = Application.StartupPath & "\MVStartup.bin"
        If File.Exists(Application.StartupPath & "\MVStartup.bin") Then
            ' Binary read into the structure; the file has to have been written with the same
            ' MVStartupState layout for the fields to line up.
            FileOpen(4, Application.StartupPath & "\MVStartup.bin", OpenMode.Binary)
            FileGet(4, MVStartupState)
            FileClose(4)
        Else
            MVStartupState.SerPort = ""
            ' Address 247 is the top entry of the 1 to 247 meter-ID list built below, so a fresh
            ' start selects index 246.
            MVStartupState.MeterAddr = 247
            MVStartupState.BaudRate = 5
            MVStartupState.Parity = 3
            MVStartupState.CharTO = 10
            MVStartupState.XmitDelay = 50
            MVStartupState.MonitorUpdateRate = 0
            MVStartupState.MeterTypeMask = 0
            MVStartupState.LastMeterTypeMask = 0
            MVStartupState.LastFile = ""
            For i = 0 To 2
                MVStartupState.Tags(i) = ""
                MVStartupState.Items(i) = 255
                MVStartupState.Units(i) = ""
            Next
            For i = 0 To 3
                MVStartupState.ItemColor(i) = defaultColor.ToArgb()
            Next
            MVStartupState.LogInterval = 10
            MVStartupState.LogUnits = 0
            MVStartupState.LogOn = False
            ' With no saved settings, logging starts switched off, matching LogOn = False.
            My.Forms.MVMonitor.tmrLogTimer.Enabled = False
            MVStartupState.RelayDIOCount = 4
            MVStartupState.LastRelayDIOCount = 0
            MVStartupState.LastProcLevelMode = 0
            MVStartupState.LastTotalMode = 0
            MVStartupState.LastLogFile = "USE_DEFAULT"
            MVStartupState.LastIconName = ""
        End If

        ' An ItemColor of 0 is treated as unset: it is replaced with red's ARGB value in the
        ' record and in MonitorColors, so an all-zero saved record still gives visible colours.
        For i = 0 To 3
            If MVStartupState.ItemColor(i) <> 0 Then
                MonitorColors(i) = Color.FromArgb(MVStartupState.ItemColor(i))
            Else
                MVStartupState.ItemColor(i) = defaultColor.ToArgb()
                MonitorColors(i) = Color.FromArgb(MVStartupState.ItemColor(i))
            End If
        Next

        ' Any CommLog value that contains "On" (case-sensitive) turns the comm log on; otherwise
        ' CommLogFlag is left unchanged.
        get_info_entry("CommLog:", tmpStr, 0)
        If InStr(tmpStr, "On") <> 0 Then
            CommLogFlag = True
        End If
        get_MVP_defs()

        My.Forms.SerialSupport.cboMeterID.Items.Clear()
        ' Items hold addresses 1 to 247, so the selected index is the address minus one; for
        ' example MeterAddr 10 selects index 9.
        For meterId = 0 To 246
            My.Forms.SerialSupport.cboMeterID.Items.Add(meterId + 1)
        Next
        My.Forms.SerialSupport.cboMeterID.SelectedIndex = MVStartupState.MeterAddr - 1
        My.Forms.SerialSupport.LastXmitDelay = MVStartupState.XmitDelay
        My.Forms.SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE

        ' Tab pages are picked by position, so reordering the tabs on MVConfig changes which page
        ' each variable refers to.
        RelayTab5_8 = My.Forms.MVConfig.tabRelays.TabPages(1)
        AdvTab_2 = My.Forms.MVConfig.tabConfigure.TabPages(4)
        AdvTab = My.Forms.MVConfig.tabConfigure.TabPages(3)
        RelaysTab = My.Forms.MVConfig.tabConfigure.TabPages(2)
        ProgTab = My.Forms.MVConfig.tabConfigure.TabPages(1)

        ' A mask of 0 means no meter type was saved: the first listed type is selected and its
        ' mask is stored. Otherwise the matching entry is searched; if none matches, the combo
        ' selection is left alone while MeterTypeMask keeps the saved value.
        If MVStartupState.MeterTypeMask = 0 Then
            MVUtilities_2.set_cbo_index(My.Forms.MVStartup.cboMeterType, 0)
            MVStartupState.MeterTypeMask = MeterTypeArray(0).MeterTypeMask
            MeterTypeMask = MVStartupState.MeterTypeMask
        Else
            MeterTypeMask = MVStartupState.MeterTypeMask
            ' The combo count equals MeterTypeArray's length because get_MVP_defs adds exactly one
            ' item per entry.
            For i = 0 To My.Forms.MVStartup.cboMeterType.Items.Count - 1
                If MeterTypeArray(i).MeterTypeMask = MeterTypeMask Then
                    MVUtilities_2.set_cbo_index(My.Forms.MVStartup.cboMeterType, i)
                    Exit For
                End If
            Next
        End If

        NoControlFix = True
        My.Forms.MVConfig.cboNumPriPoints.Items.Clear()
        My.Forms.MVConfig.cboNumPV2Points.Items.Clear()
        My.Forms.MVConfig.cboNumCHBPoints.Items.Clear()
        ' Primary and channel B allow 2 to 32 points and PV2 allows 2 to 8; SelectedIndex 0
        ' therefore means 2 points.
        firstStr = New String() {"2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", _
                                 "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32"}
        My.Forms.MVConfig.cboNumPriPoints.Items.AddRange(firstStr)
        My.Forms.MVConfig.cboNumCHBPoints.Items.AddRange(firstStr)
        firstStr = New String() {"2", "3", "4", "5", "6", "7", "8"}
        My.Forms.MVConfig.cboNumPV2Points.Items.AddRange(firstStr)
        My.Forms.MVConfig.cboNumPriPoints.SelectedIndex = 0
        My.Forms.MVConfig.cboNumPV2Points.SelectedIndex = 0
        My.Forms.MVConfig.cboNumCHBPoints.SelectedIndex = 0
        NoControlFix = False
        ChangeFromMonitor = False
        CommCheckisOpen = False
        CommCheckfromMonitor = False
    End Sub

    ''' <summary>
    ''' Reads the Logo, Icon, MeterType block and AppName entries from MVinfo, rebuilds
    ''' MeterTypeArray and the meter-type combo, and sets the form captions.
    ''' </summary>
    Public Function get_MVP_defs() As Boolean
        Dim eqPos, typeCount As Integer
        Dim retVal As Boolean
        Dim lineIdx, startLine As Integer
        Dim infoStr As String = ""
        Dim modelIdx As Integer
        Dim masks() As Integer
        Dim models() As String

        startLine = get_info_entry("Logo", infoStr, 0)
        ' The logo name is stored relative to the startup folder under PrivateLabel; the icon name
        ' is stored as given.
        LogoFileName = "\PrivateLabel\" & infoStr
        infoStr = ""
        startLine = get_info_entry("Icon", infoStr, 0)
        IconFileName = infoStr

        My.Forms.MVStartup.cboMeterType.Items.Clear()
        ' The meter-type lines are those strictly between the MeterType and EndMeterType headers;
        ' with headers at 10 and 14, startLine is 11 and typeCount is 3. "MeterType" also matches
        ' the end header, so the start header must come first.
        startLine = get_info_entry("MeterType", infoStr, 0) + 1
        typeCount = get_info_entry("EndMeterType", infoStr, 0) - startLine
        ReDim MeterTypeArray(typeCount - 1)
        ' models and masks are parallel arrays: model number n uses position n-1 in both.
        models = New String() {"PD6000", "PD6060", "PD6100", "PD6200", "PD6210", "PD6300", "PD6310", "PD7000", _
                               "DEMO", "PD6400", "PD6500", "PD6262", "PD6272", "PD6363", "PD6373", "PD6465"}
        masks = New Integer() {7169, 6178, 1032, 7426, 6914, 260, 772, 16, _
                               7426, 0, 0, 6434, 6946, 292, 804, 14368}
        For lineIdx = 0 To typeCount - 1
            ' Each line has the form MeterN=Label. For "Meter3=Flow Meter", eqPos is 7 and
            ' modelIdx is 1+5=6, Mid gives "3", and the entry gets the third model string, mask
            ' 1032 and label "Flow Meter".
            eqPos = InStr(MVinfo(lineIdx + startLine), "=")
            modelIdx = InStr(MVinfo(lineIdx + startLine), "Meter") + 5
            modelIdx = CInt(Mid(MVinfo(lineIdx + startLine), modelIdx, eqPos - modelIdx))
            MeterTypeArray(lineIdx).PDCModel = models(modelIdx - 1)
            MeterTypeArray(lineIdx).MeterTypeMask = masks(modelIdx - 1)
            MeterTypeArray(lineIdx).PrivLableName = Mid(MVinfo(lineIdx + startLine), eqPos + 1)
            ' Holds the 1-based model number, not the combo position.
            MeterTypeArray(lineIdx).MeterSelIndex = modelIdx
            My.Forms.MVStartup.cboMeterType.Items.Add(MeterTypeArray(lineIdx).PrivLableName)
        Next

        startLine = get_info_entry("AppName", infoStr, 0)
        MVPAppName = infoStr
        My.Forms.MVStartup.Text = MVPAppName
        My.Forms.About.Text = MVPAppName
        My.Forms.MVConfig.Text = MVPAppName
        My.Forms.MVMonitor.Text = MVPAppName
        My.Forms.SerialSupport.Text = MVPAppName & " Serial Setup"
        Return retVal
    End Function

    Public Function get_info_entry(ByRef MTtitle As String, ByRef retnString As String, ByVal startRecord As Integer) As Integer
        Dim colonPos As Short
        Dim recordNum As Integer = 0
        Dim lineIdx, lineLen As Short

        ' Cleared first so a caller sees an empty string when no line matches.
        retnString = ""
        For lineIdx = startRecord To UBound(MVinfo, 1)
            If Mid(MVinfo(lineIdx), 1, 2) <> "//" Then
                colonPos = InStr(MVinfo(lineIdx), ":")
                If InStr(Left(MVinfo(lineIdx), colonPos), MTtitle) <> 0 Then
                    lineLen = Len(MVinfo(lineIdx))
                    retnString = Mid(MVinfo(lineIdx), colonPos + 1)
                    recordNum = lineIdx
                    Exit For
                End If
            End If
        Next
        Return recordNum
    End Function
End Module
