' Runs the startup window. At load it initialises the program's files, opens the serial port,
' starts a 10 ms timer that calls SerialSupport.comm_service, loads an embedded seven-segment font
' and updates the private-label desktop shortcut. The Configure and Monitor buttons both call
' verify_meter_type and then read the meter into ActiveData through get_meter_all. When no meter
' answers, Configure loads the default file instead. Both then rebuild the panels and hand over to
' MVConfig or MVMonitor. Each transfer starts with start_req or send_data, then loops on DoEvents
' until SendStatus is back at SS_IDLE or an error is flagged, so timer ticks keep servicing the
' port while the caller waits.
Imports MeterView_Pro.MVUtilities
Imports MeterView_Pro.MVUtilities_2
Imports MeterView_Pro.SerialSupport

Public Class MVStartup

    ''' <summary>
    ''' Result of verify_meter_type. NOT_CONNECTED means CommError was 8 after the reads; cmdConfig
    ''' also uses it when the port is not ready. WRONG_TYPE means check_meter_type_from_file failed.
    ''' COMM_ERROR covers any other nonzero CommError. IO_MISSMATCH means the relay or digital IO
    ''' count differs. Otherwise the result is METER_OK.
    ''' </summary>
    Enum CHK_MTYPE
        NOT_CONNECTED
        WRONG_TYPE
        COMM_ERROR
        METER_OK
        IO_MISSMATCH
    End Enum
    ''' <summary>
    ''' Both click handlers declare a local with this same name, so their verify_meter_type results
    ''' go into the local and this field is not written by the code shown here.
    ''' </summary>
    Public CheckMTypeStatus As CHK_MTYPE

    ''' <summary>
    ''' Resource names handed to GetFont during Load, and the collection it returns; holding the
    ''' collection in a field keeps the font reachable after Load finishes.
    ''' </summary>
    Public SSFontSource() As String
    Public SSFont As System.Drawing.Text.PrivateFontCollection
    ''' <summary>
    ''' Win32 GDI call that installs fonts from a memory block for this process; pdv is reserved and
    ''' passed as 0, and pcFonts receives how many fonts were installed.
    ''' </summary>
    Private Declare Auto Function AddFontMemResourceEx Lib "Gdi32.dll" ( _
    ByVal pbFont As IntPtr, _
    ByVal cbFont As Integer, _
    ByVal pdv As Integer, _
    ByRef pcFonts As Integer) _
    As IntPtr

    ''' <summary>
    ''' Persists MVStartupState on every close that raises FormClosing, keeping the meter type mask,
    ''' the three Items and LastIconName that this form changes.
    ''' </summary>
    Private Sub MVStartup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'save current relay state in non-volitile ram
        FileOpen(4, Application.StartupPath + "\MVStartup.bin", OpenMode.Binary)
        ' In Binary mode with no record number, FilePut writes at the current position, which is
        ' the start of the file just opened; file number 4 must not already be open elsewhere or
        ' FileOpen fails.
        FilePut(4, MVStartupState)
        FileClose(4)
    End Sub

    ''' <summary>
    ''' AppInit runs first, then the port is initialised and opened before tmrCommService starts
    ''' calling comm_service, so the timer never services a port that has not been set up.
    ''' </summary>
    Private Sub MVStartup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ''' *** GP Files *** '''
        AppInit()


        ''' *** GP Serial *** '''
        SerialSupport.init_serial()

        'open_port leaves comm_error with error code
        SerialSupport.open_port()

        'load logo bitmap from defined in custom tab file
        frmActStat.Enabled = True
        ' frmActStat stays enabled but hidden; the action_status calls in the button handlers show
        ' their messages through it.
        frmActStat.Visible = False
        ' An empty LogoFileName skips the logo. Otherwise the name is appended to StartupPath with
        ' no separator added, and any load failure is swallowed so startup carries on without a
        ' logo.
        If LogoFileName <> "" Then
            Try
                picLogo.ImageLocation() = Application.StartupPath() + LogoFileName
                picLogo.Load()
            Catch ex As Exception

            End Try
        End If

        ''' *** GP Tool Tips *** '''
        ttpStartup.SetToolTip(cboMeterType, "Select meter type")
        ttpStartup.SetToolTip(cmdConfig, "Go Configure meter")
        ttpStartup.SetToolTip(cmdMonitor, "Go Monitor meter")

        ' ***  GP Status() *** '''
        Dim TextLength As Integer
        TextLength = Me.txtStatus.Text.Length   ' Get the length of the text.
        txtStatus.Select(TextLength, 0) ' Keep the insertion point at the end of the text.

        ''' *** GP Servivce *** '''
        tmrCommService.Interval = 10
        ' Once enabled, comm_service runs on every tick, including the ticks processed during the
        ' DoEvents calls in the transfer wait loops below.
        tmrCommService.Enabled = True

        ' GetFont prefixes this name with "MeterView_Pro." to form the embedded resource name, so
        ' the file must be embedded under that exact name.
        SSFontSource = {"7SEGMENT_V2.TTF"}
        SSFont = GetFont(SSFontSource)

        ' ExtractAssociatedIcon throws when the file under PrivateLabel does not exist, and unlike
        ' the logo load this call is not wrapped in a Try.
        Dim appIcon As Icon = Icon.ExtractAssociatedIcon(Application.StartupPath + "\PrivateLabel\" + IconFileName)
        Me.Icon = appIcon

        ''' *** desktop icon managment *** '''
        Dim desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        'create saved icon name if it does not exist
        write_com_log_string("SavedIcon", MVStartupState.LastIconName)
        ' Both names are logged before the comparison and again after an update, so when the
        ' shortcut is replaced the log holds the old name followed by the new one.
        write_com_log_string("PLIcon", IconFileName)

        'check saved icon name versus  new icon name
        If MVStartupState.LastIconName <> IconFileName Then
            'master shortcut and GenericMeter shortcut from inno startup must be deleted
            'private label shortcut mugt be deleted and recreated

            'remove those from install
            If System.IO.File.Exists(desktop + "\" + "GenericMeter.lnk") Then
                ' This block only runs when the stored icon name differs from IconFileName; each
                ' of the two shortcuts is removed only if it exists before the private label link
                ' is written.
                System.IO.File.Delete(desktop + "\" + "GenericMeter.lnk")
            End If

            If System.IO.File.Exists(desktop + "\" + MVPAppName + ".lnk") Then
                System.IO.File.Delete(desktop + "\" + MVPAppName + ".lnk")
            End If

            'create private label icon link
            write_desktop_icon()

            ' After this assignment is saved on close, the stored name matches IconFileName, so
            ' the shortcut block is skipped as long as both stay the same.
            MVStartupState.LastIconName = IconFileName


            write_com_log_string("SavedIcon", MVStartupState.LastIconName)
            write_com_log_string("PLIcon", IconFileName)


        End If

        lblStartname.Text = MVPAppName

    End Sub

    ''' <summary>
    ''' Saves state exactly as FormClosing does, then uses End, which stops the program at once
    ''' without running FormClosing, so the save has to happen here first.
    ''' </summary>
    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click

        'save current relay state in non-volitile ram
        FileOpen(4, Application.StartupPath + "\MVStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)

        End
    End Sub

    Private Sub cboMeterType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMeterType.SelectedIndexChanged
        ' SelectedIndex is used directly as the MeterTypeArray index, so the order of the combo
        ' items must match the array.
        MeterTypeMask = MeterTypeArray(cboMeterType.SelectedIndex).MeterTypeMask

        ' Only a real change of type resets the three stored Items to 255; reselecting the type
        ' whose mask is already stored keeps them. The new mask is stored afterwards so the next
        ' comparison uses it.
        If MVStartupState.MeterTypeMask <> MeterTypeMask Then
            MVStartupState.Items(0) = 255
            MVStartupState.Items(1) = 255
            MVStartupState.Items(2) = 255
            MVStartupState.MeterTypeMask = MeterTypeMask
        End If

        ' Clears any earlier "Select Meter Type" or mismatch message once a type is picked.
        txtStatus.Text = ""
    End Sub

    ''' <summary>
    ''' Opens configuration with data read from the meter, or from the default file when no meter is
    ''' there. COMM_ERROR and WRONG_TYPE stop here. NOT_CONNECTED, either from verify_meter_type or
    ''' from a closed port, takes the default-file branch. METER_OK and IO_MISSMATCH read the meter.
    ''' </summary>
    Private Sub cmdConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfig.Click
        Dim locStr As String
        Dim locIndex As Integer
        Dim CheckMTypeStatus As CHK_MTYPE

        'set comm service timeout to monitor value
        SerialSupport.MonXD = 5000
        ' MeterConnected starts False and is set True only after a full read from the meter; the
        ' default-file branch leaves it False.
        MeterConnected = False

        'make sure meter type is selected
        If cboMeterType.Text = "Error" Then
            txtStatus.Text = "Select Meter Type"
            Exit Sub
        End If


        'make sure ComPort is setup before trying to open
        If ComPortReady = False Then
            frmActStat.action_status("PC serial port is closed", 200)
            locIndex = get_dataframe_index("RelayCount")
            ' With the port closed there is no meter to ask, so the RelayCount entry is seeded
            ' with 136 (0x88): the two lines below give RelayCount 8 from the low nibble and
            ' DigIOCount 8 from the high nibble, and NOT_CONNECTED sends the flow to the
            ' default-file branch.
            ActiveData(locIndex).ByteValue(0) = 136
            ActiveData(locIndex).ByteValue(1) = 0
            RelayCount = ActiveData(locIndex).ByteValue(0) And &HF
            DigIOCount = ActiveData(locIndex).ByteValue(0) >> 4
            RegMapRev = 23
            CheckMTypeStatus = CHK_MTYPE.NOT_CONNECTED
        Else
            ' The get and send buttons on MVConfig are enabled only on this path, where the port
            ' is open.
            MVConfig.butGetMeterData.Enabled = True
            MVConfig.butSendMeterData.Enabled = True

            'verify meter type and set ready relay and IO
            CheckMTypeStatus = verify_meter_type()

            'if comm has error or wrong meter type then done
            If CheckMTypeStatus = CHK_MTYPE.COMM_ERROR Or CheckMTypeStatus = CHK_MTYPE.WRONG_TYPE Then
                ' verify_meter_type has already shown the error in frmActStat for both of these
                ' results, so the handler just returns and leaves the startup form in place.
                Exit Sub
            End If
        End If

        'if meter is not connected then init data from meter and default.csv file
        If CheckMTypeStatus <> CHK_MTYPE.NOT_CONNECTED Then
            'get meter data from the meter
            'do check on return -- error msg box
            Do
                ' get_meter_all returns "Ok" or an error string. After close_retry shows that
                ' string, an ErrorAction of 1 abandons the load; any other value repeats the whole
                ' read from the start.
                locStr = get_meter_all()
                If locStr = "Ok" Then Exit Do
                frmActStat.close_retry(locStr)
                If ErrorAction = 1 Then
                    'comm is open at this point, try to force the serial port closed
                    Exit Sub
                End If
            Loop

            MVConfig.txtConfigStatus.Text = "Data loaded from meter"
            MVConfig.txtDataFileName.Text = "Data from Meter"

            frmActStat.action_status("Loading meter data  -  Complete", 50)

            locIndex = get_dataframe_index("RelayCount")
            ' The low nibble of byte 0 is the relay count and the high nibble is the digital IO
            ' count; for example, 0x24 gives 4 relays and 2 IO.
            RelayCount = ActiveData(locIndex).ByteValue(0) And &HF
            DigIOCount = ActiveData(locIndex).ByteValue(0) >> 4
            MeterConnected = True
        Else
            'get meter data from the meter failed so try to init data from meter and default file
            'read data into active buffer and send to meter and verify everything downloaded okay
            If read_deafult_file() = False Then Exit Sub

            MVConfig.txtConfigStatus.Text = "Meter data loaded from Default file"
            MVConfig.txtDataFileName.Text = "Default data"

            locIndex = get_dataframe_index("RelayCount")
            RelayCount = ActiveData(locIndex).ByteValue(0) And &HF
            DigIOCount = ActiveData(locIndex).ByteValue(0) >> 4

            locIndex = get_dataframe_index("MeterOption")
            ' MeterOption is forced to 3 for default data, both in the data frame and in the
            ' global, so the two agree before the panels are built.
            ActiveData(locIndex).ByteValue(0) = 3
            MeterOption = 3
        End If

        'depends on data in from default or from meter
        'default has no serial numbers so can not match meter to default
        If check_meter_type_from_file() = True Then
            ' check_meter_type_from_file looks at whichever data is now in ActiveData. On success,
            ' the fix-ups run before build_panels, init_cbo and place_all, the same order
            ' cmdMonitor uses.
            fix_dependencies()

            ''' *** set unused data locations to zero
            Call fix_non_used_values()

            build_panels()
            init_cbo()
            place_all()
            init_batch_options()


            ' The startup form is hidden and disabled rather than closed, so its FormClosing save
            ' does not run at this point.
            MVConfig.tabConfigure.Enabled = True
            MVConfig.Visible = True
            MVConfig.Enabled = True
            Me.Visible = False
            Me.Enabled = False
        Else
            frmActStat.action_status("Error - Meter does not match selected meter type", 0)
            txtStatus.Text = "Error - Meter does not match selected meter type"
        End If
    End Sub

    Private Sub tmrCommService_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCommService.Tick

        'in case ticks get behind, don't let them pile up
        tmrCommService.Enabled = False

        dbgTickCount = dbgTickCount + 1

        SerialSupport.comm_service()

        ' The timer is re-enabled only after comm_service returns, so the next tick comes at least
        ' one interval after this call finishes.
        tmrCommService.Enabled = True
    End Sub

    ''' <summary>
    ''' While CommCheckisOpen is True a click does nothing. Otherwise the port is reopened with the
    ''' settings from set_baud_parity. The connection indicator shows green only when the open
    ''' succeeds and check_meter_connection also returns True.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click

        'PC serial port is can be modify in the setup window
        If CommCheckisOpen = True Then
            Exit Sub
        Else
            CommCheckisOpen = True
        End If

        'set up initial screen item in serial window
        setup_serial_screen()

        'close port
        If SerialSupport.MeterPort.IsOpen = True Then
            ' SerialPort.Open throws on a port that is already open, so the port is closed before
            ' the settings are applied and it is opened again.
            SerialSupport.MeterPort.Close()
        End If

        'once port is accessable verify meter connected or not
        Try
            SerialSupport.set_baud_parity()

            SerialSupport.MeterPort.Open()
            ComPortReady = True

        Catch ex As Exception
            ' Any failure in setting up or opening the port leaves ComPortReady False, which makes
            ' cmdMonitor stop at once and sends cmdConfig down the default-file path.
            frmActStat.action_status("Error - PC serial port is closed", 0)
            txtStatus.Text = "Error - PC serial port is closed"
            MeterConnected = False
            ComPortReady = False
        End Try

        If ComPortReady Then
            If SerialSupport.check_meter_connection() = True Then
                SerialSupport.butOK.Enabled = True
                SerialSupport.panConnectDot.BackColor = Color.Green
                SerialSupport.lblConnectStatus.Text = "Connected"
            Else
                SerialSupport.butOK.Enabled = False
                SerialSupport.panConnectDot.BackColor = Color.Red
                SerialSupport.lblConnectStatus.Text = "No Connection"
            End If
        Else
            SerialSupport.butOK.Enabled = False
            SerialSupport.panConnectDot.BackColor = Color.Red
            SerialSupport.lblConnectStatus.Text = "No Connection"
        End If

        MeterView_Pro.SerialSupport.Visible = True
        MeterView_Pro.SerialSupport.Enabled = True
    End Sub



    ''' <summary>
    ''' Unlike Configure, Monitor needs a live meter. A closed port, or any status other than
    ''' METER_OK or IO_MISSMATCH, stops here with nothing loaded and the startup form still shown.
    ''' </summary>
    Private Sub cmdMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMonitor.Click
        Dim locStr As String = "Bad"
        Dim locIndex As Integer
        Dim CheckMTypeStatus As CHK_MTYPE

        MeterConnected = False

        'make sure meter type is selected
        If cboMeterType.Text = "Error" Then
            txtStatus.Text = "Select Meter Type"
            Exit Sub
        End If


        'make sure ComPort is setup before trying to open
        If ComPortReady = False Then
            frmActStat.action_status("PC serial port is closed", 0)
            Exit Sub
        End If

        'verify meter type set ready relay and set IO
        CheckMTypeStatus = verify_meter_type()

        If CheckMTypeStatus <> CHK_MTYPE.METER_OK And CheckMTypeStatus <> CHK_MTYPE.IO_MISSMATCH Then
            Exit Sub
        End If

        'get meter data from the meter
        'do check on return -- error msg box
        Do
            ' Same retry rule as cmdConfig: only ErrorAction 1 gives up, and any other value reads
            ' everything again.
            locStr = get_meter_all()
            If locStr = "Ok" Then Exit Do
            frmActStat.close_retry(locStr)
            If ErrorAction = 1 Then
                'comm is open at this point, try to force the serial port closed
                Exit Sub
            End If
        Loop

        frmActStat.action_status("Loading meter data  -  Complete", 50)

        locIndex = get_dataframe_index("RelayCount")
        RelayCount = ActiveData(locIndex).ByteValue(0) And &HF
        DigIOCount = ActiveData(locIndex).ByteValue(0) >> 4
        MeterConnected = True

        If check_meter_type_from_file() = True Then
            fix_dependencies()

            Call fix_non_used_values()

            build_panels()
            init_cbo()           '' this sets meter internal buffers
            place_all()
            init_batch_options()

            ' The startup form is hidden rather than closed; init_cust_mon(True) runs before
            ' MVMonitor is made visible.
            Me.Visible = False
            Me.Enabled = False
            MVCustomMon.init_cust_mon(True)
            MVMonitor.Visible = True
            MVMonitor.Enabled = True
        Else
            frmActStat.action_status("Error - Meter does not match selected meter type", 0)
            txtStatus.Text = "Error - Meter does not match selected meter type"
        End If
    End Sub

    ''' <summary>
    ''' Reads the model block and then the read-only block. It then compares the meter with the
    ''' selected type and with the relay and IO counts already held in RelayCount and DigIOCount. A
    ''' comm error on either read overrides any earlier result: CommError 8 becomes NOT_CONNECTED,
    ''' and any other nonzero value becomes COMM_ERROR.
    ''' </summary>
    Public Function verify_meter_type() As CHK_MTYPE
        Dim locIndex As Integer
        Dim locSendStatus As Short
        Dim locCommError As Short
        Dim TempCheckMTypeStatus As CHK_MTYPE

        TempCheckMTypeStatus = CHK_MTYPE.METER_OK

        'read meter type
        MeterView_Pro.SerialSupport.CommError = 0
        RegMapRev = 23
        Do
            ' The first start_req argument is a block size, the same slot get_block_data fills
            ' from BlockSize; here 8 entries are requested starting at MeterModelRes.
            Call MeterView_Pro.SerialSupport.start_req(8, "MeterModelRes")
            'make sure commuications is idle
            Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE And _
                        MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_COMM_ERROR
                'return control to windows
                System.Windows.Forms.Application.DoEvents()
            Loop

            locSendStatus = MeterView_Pro.SerialSupport.SendStatus
            locCommError = MeterView_Pro.SerialSupport.CommError

            ' Idle means the read finished. On an error, the read is repeated only while
            ' MVPFactDefsCmd is True and GPDelay is nonzero, with status and error cleared each
            ' time. Under those conditions it keeps retrying until a read succeeds.
            If MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE And _
                MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_COMM_ERROR Then

                Exit Do

            ElseIf MVPFactDefsCmd = True AndAlso GPDelay <> 0 Then

                MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                MeterView_Pro.SerialSupport.CommError = 0

            Else
                Exit Do
            End If
        Loop

        ' MVPFactDefsCmd is cleared after the loop, so later calls make a single attempt unless
        ' something sets it again.
        MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
        MVPFactDefsCmd = False

        'if we can talk to it over the DF1 network then...
        If MeterView_Pro.SerialSupport.CommError = 0 Then
            'get software revision number to key a default file
            Call MeterView_Pro.SerialSupport.start_req(ROnlyRegisters, "Sfwr ID")
            'make sure commuications is idle
            Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE And _
                MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_COMM_ERROR

                'return control to windows
                System.Windows.Forms.Application.DoEvents()
            Loop
            'clear send status
            MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE

            'verify meter match
            If MeterView_Pro.SerialSupport.CommError = 0 Then

                ' The check runs on the data just read; a mismatch returns WRONG_TYPE at once and
                ' skips the CommError handling below.
                If check_meter_type_from_file() <> True Then
                    frmActStat.action_status("Error - Meter does not match selected meter type", 0)
                    TempCheckMTypeStatus = CHK_MTYPE.WRONG_TYPE
                    Return TempCheckMTypeStatus
                End If

                'verify relay and digital IO amount
                locIndex = get_dataframe_index("RelayCount")
                'flag error if meter relays and IO don't match
                If RelayCount <> (ActiveData(locIndex).ByteValue(0) And &HF) Then
                    ' RelayCount and DigIOCount still hold the values from the previous load or
                    ' seed, so a difference in either nibble gives IO_MISSMATCH, which both
                    ' callers still accept for reading the meter.
                    TempCheckMTypeStatus = CHK_MTYPE.IO_MISSMATCH
                End If
                If DigIOCount <> (ActiveData(locIndex).ByteValue(0) >> 4) Then
                    TempCheckMTypeStatus = CHK_MTYPE.IO_MISSMATCH
                End If

            End If
        End If

        ' Any nonzero CommError counts as True here, whether it came from the model read or from
        ' the Sfwr ID read.
        If MeterView_Pro.SerialSupport.CommError Then
            If MeterView_Pro.SerialSupport.CommError = 8 Then
                frmActStat.action_status("Error - Meter connection or port setup", 0)
                TempCheckMTypeStatus = CHK_MTYPE.NOT_CONNECTED
            Else
                frmActStat.action_status("Error - Meter connection or port setup", 0)
                TempCheckMTypeStatus = CHK_MTYPE.COMM_ERROR
            End If
        End If

        Return TempCheckMTypeStatus
    End Function

    ''' <summary>
    ''' Writes ActiveData to the meter in this order: mode entries for PV2 and TOTAL types, the
    ''' block from InputMode to the end of the map, the scale tables chosen by type, and
    ''' CalScaleMode for pulse types. It returns "Ok" or an error naming the template entry at
    ''' StartDataIndex. The first failed block ends the send, except CalScaleMode, whose error is
    ''' returned only after the function reaches its end.
    ''' </summary>
    Public Function send_meter_all() As String
        Dim locIndex As Integer
        Dim locCount As Integer
        Dim locMamps As Integer
        Dim locVolts As Integer
        Dim locPowers As Integer
        Dim locChAMps As Integer
        Dim locChVolts As Integer
        Dim locChPower As Integer

        frmActStat.action_status("Sending meter data - Please wait", 12000)

        MVConfig.txtConfigStatus.Text = "Sending Meter Data - Please Wait"
        send_meter_all = "Ok"


        'set meter to input mode
        If MeterType_PV2() = True Then
            locIndex = get_dataframe_index("ProcLevelMode")
            Call MeterView_Pro.SerialSupport.send_data(1, "ProcLevelMode")
            Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE
                If MeterView_Pro.SerialSupport.CommError Then
                    MVConfig.txtConfigStatus.Text = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                    send_meter_all = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                    MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                    Exit Function
                Else
                    'return control to windows
                    System.Windows.Forms.Application.DoEvents()
                End If
            Loop
        End If
        If MeterType_TOTAL() = True Then
            ' new for total loop
            locIndex = get_dataframe_index("TotalMode")
            Call MeterView_Pro.SerialSupport.send_data(1, "TotalMode")
            Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE
                If MeterView_Pro.SerialSupport.CommError Then
                    MVConfig.txtConfigStatus.Text = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                    send_meter_all = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                    MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                    Exit Function
                Else
                    'return control to windows
                    System.Windows.Forms.Application.DoEvents()
                End If
            Loop
        End If

        locIndex = get_dataframe_index("InputMode")
        ' MaxRegisters - locIndex is the number of entries from InputMode to the end of the map;
        ' for example, InputMode at index 40 with 200 registers sends 160 entries.
        Call MeterView_Pro.SerialSupport.send_data(MaxRegisters - locIndex, "InputMode")
        Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE
            If MeterView_Pro.SerialSupport.CommError Then
                MVConfig.txtConfigStatus.Text = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                send_meter_all = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                Exit Function
            Else
                'return control to windows
                System.Windows.Forms.Application.DoEvents()
            End If
        Loop

        '
        locIndex = get_dataframe_index("USE PRI MA")
        ActiveData(locIndex).ByteValue(0) = 0
        ActiveData(locIndex).ByteValue(1) = &HFF

        locIndex = get_dataframe_index("USE PRI V")
        ActiveData(locIndex).ByteValue(0) = 0
        ActiveData(locIndex).ByteValue(1) = &HFF

        locIndex = get_dataframe_index("USE PV2 MA")
        ActiveData(locIndex).ByteValue(0) = 0
        ActiveData(locIndex).ByteValue(1) = &HFF

        locIndex = get_dataframe_index("USE PV2 V")
        ActiveData(locIndex).ByteValue(0) = 0
        ActiveData(locIndex).ByteValue(1) = &HFF

        locIndex = get_dataframe_index("USE PRI P")
        ActiveData(locIndex).ByteValue(0) = 0
        ActiveData(locIndex).ByteValue(1) = &HFF

        locIndex = get_dataframe_index("USE CHB MA")
        ActiveData(locIndex).ByteValue(0) = 0
        ActiveData(locIndex).ByteValue(1) = &HFF

        locIndex = get_dataframe_index("USE CHB V")
        ActiveData(locIndex).ByteValue(0) = 0
        ActiveData(locIndex).ByteValue(1) = &HFF

        locIndex = get_dataframe_index("USE CHB P")
        ActiveData(locIndex).ByteValue(0) = 0
        ActiveData(locIndex).ByteValue(1) = &HFF


        '
        'new additions 031608 -- preset scale arrays to 0.0 so
        'not to get a divide by 0 on the meter
        locIndex = get_dataframe_index("PriScaleMACount")
        locMamps = ActiveData(locIndex).ByteValue(0)

        locIndex = get_dataframe_index("Pri MA Disp1")
        ' Entries from the stored count up to 31 are zeroed together with their partners 32 places
        ' later. A count of 5 clears indices 5..31 and 37..63 after Pri MA Disp1 and keeps 0..4
        ' and 32..36. A count of 32 or more leaves the table as it is.
        For locCount = locMamps To 31
            ' Each ByteValue is replaced by the 4 bytes of a Single 0.0 from BitConverter.
            ActiveData(locIndex + locCount).ByteValue = BitConverter.GetBytes(CSng(0.0))
            ActiveData(locIndex + locCount + 32).ByteValue = BitConverter.GetBytes(CSng(0.0))
        Next

        locIndex = get_dataframe_index("PriScaleVCount")
        locVolts = ActiveData(locIndex).ByteValue(0)

        locIndex = get_dataframe_index("Pri V Disp1")
        For locCount = locVolts To 31
            ActiveData(locIndex + locCount).ByteValue = BitConverter.GetBytes(CSng(0.0))
            ActiveData(locIndex + locCount + 32).ByteValue = BitConverter.GetBytes(CSng(0.0))
        Next
        '
        locIndex = get_dataframe_index("PriScaleVCount")
        locPowers = ActiveData(locIndex).ByteValue(0)
        '
        locIndex = get_dataframe_index("Pri P Disp1")
        For locCount = locPowers To 31
            ActiveData(locIndex + locCount).ByteValue = BitConverter.GetBytes(CSng(0.0))
            ActiveData(locIndex + locCount + 32).ByteValue = BitConverter.GetBytes(CSng(0.0))
        Next

        locIndex = get_dataframe_index("PV2ScaleMACount")
        locMamps = ActiveData(locIndex).ByteValue(0)

        locIndex = get_dataframe_index("PV2 MA Disp1")
        ' The PV2 tables hold 8 entries, with partners 8 places later, so a count of 3 clears
        ' indices 3..7 and 11..15.
        For locCount = locMamps To 7
            ActiveData(locIndex + locCount).ByteValue = BitConverter.GetBytes(CSng(0.0))
            ActiveData(locIndex + locCount + 8).ByteValue = BitConverter.GetBytes(CSng(0.0))
        Next

        locIndex = get_dataframe_index("PV2ScaleVCount")
        locPowers = ActiveData(locIndex).ByteValue(0)
        locIndex = get_dataframe_index("PV2 V Disp1")
        For locCount = locPowers To 7
            ActiveData(locIndex + locCount).ByteValue = BitConverter.GetBytes(CSng(0.0))
            ActiveData(locIndex + locCount + 8).ByteValue = BitConverter.GetBytes(CSng(0.0))
        Next


        locIndex = get_dataframe_index("CHB ScaleMACount")
        locChAMps = ActiveData(locIndex).ByteValue(0)

        locIndex = get_dataframe_index("CHB MA Disp1")
        For locCount = locChAMps To 31
            ActiveData(locIndex + locCount).ByteValue = BitConverter.GetBytes(CSng(0.0))
            ActiveData(locIndex + locCount + 32).ByteValue = BitConverter.GetBytes(CSng(0.0))
        Next

        locIndex = get_dataframe_index("CHB ScaleVCount")
        locChVolts = ActiveData(locIndex).ByteValue(0)

        locIndex = get_dataframe_index("CHB V Disp1")
        For locCount = locChVolts To 31
            ActiveData(locIndex + locCount).ByteValue = BitConverter.GetBytes(CSng(0.0))
            ActiveData(locIndex + locCount + 32).ByteValue = BitConverter.GetBytes(CSng(0.0))
        Next

        locIndex = get_dataframe_index("CHB ScaleVCount")
        locChPower = ActiveData(locIndex).ByteValue(0)

        locIndex = get_dataframe_index("CHB P Disp1")
        For locCount = locChPower To 31
            ActiveData(locIndex + locCount).ByteValue = BitConverter.GetBytes(CSng(0.0))
            ActiveData(locIndex + locCount + 32).ByteValue = BitConverter.GetBytes(CSng(0.0))
        Next

        'temperature so just send it
        If MeterType_TEMP() = False Then

            ' Temperature meters send no scale tables. When none of the type tests below match, no
            ' send is started and the wait loop ends as soon as SendStatus is idle.
            If MeterType_PULSE() Then
                'Pulse type so just send power
                Call MeterView_Pro.SerialSupport.send_data(65, "Pri P Disp1")
            ElseIf MeterType_PROC() Or MeterType_PV() Then
                Call MeterView_Pro.SerialSupport.send_data(130, "Pri MA Disp1")
            ElseIf MeterType_STRAIN() Then
                Call MeterView_Pro.SerialSupport.send_data(65, "Pri V Disp1")
            End If
            Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE
                If MeterView_Pro.SerialSupport.CommError Then
                    MVConfig.txtConfigStatus.Text = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                    send_meter_all = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                    MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                    Exit Function
                Else
                    'return control to windows
                    System.Windows.Forms.Application.DoEvents()
                End If
            Loop

            ' Earlier tests win: a DUAL pulse meter sends the CHB power table, any other DUAL
            ' meter the CHB mA table, STRAIN the PV2 volt table and PV2 the PV2 mA table, so a
            ' meter that is both DUAL and STRAIN sends CHB mA.
            If MeterType_DUAL() And MeterType_PULSE() Then
                Call MeterView_Pro.SerialSupport.send_data(65, "CHB P Disp1")
            ElseIf MeterType_DUAL() Then
                Call MeterView_Pro.SerialSupport.send_data(130, "CHB MA Disp1")
            ElseIf MeterType_STRAIN() Then
                Call MeterView_Pro.SerialSupport.send_data(17, "PV2 V Disp1")
            ElseIf MeterType_PV2() Then
                Call MeterView_Pro.SerialSupport.send_data(34, "PV2 MA Disp1")
            End If
            Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE
                If MeterView_Pro.SerialSupport.CommError Then
                    MVConfig.txtConfigStatus.Text = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                    send_meter_all = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                    MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                    Exit Function
                Else
                    'return control to windows
                    System.Windows.Forms.Application.DoEvents()
                End If
            Loop

        End If
        '''*********
        If MeterType_PULSE() Then
            ' Exit Do is used here rather than Exit Function, so an error sets the return string
            ' but the function still runs to its end.
            locIndex = get_dataframe_index("CalScaleMode")
            'set meter to calibrate scale mode
            Call MeterView_Pro.SerialSupport.send_data(1, "CalScaleMode")
            Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE
                If MeterView_Pro.SerialSupport.CommError Then
                    MVConfig.txtConfigStatus.Text = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                    send_meter_all = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                    MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                    Exit Do
                Else
                    'return control to windows
                    System.Windows.Forms.Application.DoEvents()
                End If
            Loop
        End If

    End Function

    ''' <summary>
    ''' Reads the meter into ActiveData in the same order send_meter_all writes it: everything from
    ''' MeterModelRes to the end of the map, the scale tables for the type, the read-only block at
    ''' Sfwr ID, then Tare Set. It returns at the first failing read with its error string, and both
    ''' callers loop on it until it returns "Ok".
    ''' </summary>
    Public Function get_meter_all() As String

        Dim locStr As String

        frmActStat.action_status("Loading meter data - Please wait", 12000)
        txtStatus.Text = "Loading Meter Data - Please wait"
        MVConfig.txtConfigStatus.Text = "Loading Meter Data - Please wait"

        get_meter_all = "Ok"

        locStr = "MeterModelRes"

        ' The count runs from MeterModelRes to the end of the map, using the same MaxRegisters
        ' arithmetic as the InputMode send.
        Call MeterView_Pro.SerialSupport.start_req(MaxRegisters - get_dataframe_index(locStr), locStr)
        Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE
            If MeterView_Pro.SerialSupport.CommError Then
                MVConfig.txtConfigStatus.Text = "Read error near - " + ActiveTemplate(StartDataIndex).Name
                get_meter_all = "Read error near - " + ActiveTemplate(StartDataIndex).Name
                MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                Exit Function
            Else
                'return control to windows
                System.Windows.Forms.Application.DoEvents()
            End If
        Loop

        ' The table choice matches send_meter_all branch for branch, so a read and a later write
        ' cover the same entries for each meter type.
        If MeterType_TEMP() = False Then
            If MeterType_PULSE() Then
                Call MeterView_Pro.SerialSupport.start_req(65, "Pri P Disp1")
            ElseIf MeterType_PROC() Or MeterType_PV() Then
                Call MeterView_Pro.SerialSupport.start_req(130, "Pri MA Disp1")
            ElseIf MeterType_STRAIN() Then
                Call MeterView_Pro.SerialSupport.start_req(65, "Pri V Disp1")
            End If
            Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE
                If MeterView_Pro.SerialSupport.CommError Then
                    MVConfig.txtConfigStatus.Text = "Read error near - " + ActiveTemplate(StartDataIndex).Name
                    get_meter_all = "Read error near - " + ActiveTemplate(StartDataIndex).Name
                    MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                    Exit Function
                Else
                    'return control to windows
                    System.Windows.Forms.Application.DoEvents()
                End If
            Loop

            If MeterType_DUAL() And MeterType_PULSE() Then
                Call MeterView_Pro.SerialSupport.start_req(65, "CHB P Disp1")
            ElseIf MeterType_DUAL() Then
                Call MeterView_Pro.SerialSupport.start_req(130, "CHB MA Disp1")
            ElseIf MeterType_STRAIN() Then
                Call MeterView_Pro.SerialSupport.start_req(17, "PV2 V Disp1")
            ElseIf MeterType_PV2() Then
                Call MeterView_Pro.SerialSupport.start_req(34, "PV2 MA Disp1")
            End If
            Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE
                If MeterView_Pro.SerialSupport.CommError Then
                    MVConfig.txtConfigStatus.Text = "Read error near - " + ActiveTemplate(StartDataIndex).Name
                    get_meter_all = "Read error near - " + ActiveTemplate(StartDataIndex).Name
                    MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                    Exit Function
                Else
                    'return control to windows
                    System.Windows.Forms.Application.DoEvents()
                End If
            Loop
        End If

        ' ROnlyRegisters entries starting at Sfwr ID are read here; send_meter_all never writes
        ' this block.
        Call MeterView_Pro.SerialSupport.start_req(ROnlyRegisters, "Sfwr ID")
        'make sure commuications is idle
        Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE
            If MeterView_Pro.SerialSupport.CommError Then
                MVConfig.txtConfigStatus.Text = "Read error near - " + ActiveTemplate(StartDataIndex).Name
                get_meter_all = "Read error near - " + ActiveTemplate(StartDataIndex).Name
                MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                Exit Function
            Else
                'return control to windows
                System.Windows.Forms.Application.DoEvents()
            End If
        Loop


        Call MeterView_Pro.SerialSupport.start_req(1, "Tare Set")
        ''' *** Do not error check this read, VD is new to VC and may not exist in the meter
        Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE
            If MeterView_Pro.SerialSupport.CommError Then
                MVConfig.txtConfigStatus.Text = "Read error near - " + ActiveTemplate(StartDataIndex).Name
                get_meter_all = "Read error near - " + ActiveTemplate(StartDataIndex).Name
                MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                Exit Do
            Else
                'return control to windows
                System.Windows.Forms.Application.DoEvents()
            End If
        Loop
        ' Every earlier block was read without error to get here, so a failed Tare Set read
        ' still counts as "Ok".
        get_meter_all = "Ok"
    End Function

    ''' *** GP Manual Comm Services *** '''
    Public Function send_manual_data(ByVal locCount As Integer, ByRef locName As String) As String

        ' A transfer starts only when none is in progress and a meter is connected. In either
        ' refusal case the return value is left as Nothing rather than an error string, and only
        ' the busy or connection message is shown.
        If MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE Then
            If MeterConnected = True Then
                send_manual_data = "Ok"
                MeterView_Pro.SerialSupport.send_data(locCount, locName)
                Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE
                    If MeterView_Pro.SerialSupport.CommError Then
                        MVConfig.txtConfigStatus.Text = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                        send_manual_data = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                        MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                        Exit Do
                    Else
                        'return control to windows
                        System.Windows.Forms.Application.DoEvents()
                    End If
                Loop
            Else
                frmActStat.action_status("Error - Meter connection or port setup", 0)
                MVConfig.txtConfigStatus.Text = "Error - Meter connection or port setup"
            End If
        Else
            frmActStat.action_status("Error - Busy", 0)
            MVConfig.txtConfigStatus.Text = "Busy"
        End If
    End Function

    ''' <summary>
    ''' Starts a read of BlockSize entries from the named entry and waits for it, returning "Ok" or
    ''' a read error string. Unlike send_manual_data, it does not check SendStatus or MeterConnected
    ''' first.
    ''' </summary>
    Public Function get_block_data(ByVal BlockSize As Integer, ByVal locStr As String) As String

        MVConfig.txtConfigStatus.Text = "Loading Meter Data - Please wait"
        get_block_data = "Ok"

        Call MeterView_Pro.SerialSupport.start_req(BlockSize, locStr)
        'make sure commuications is idle
        Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE
            If MeterView_Pro.SerialSupport.CommError Then
                MVConfig.txtConfigStatus.Text = "Read error near - " + ActiveTemplate(StartDataIndex).Name
                get_block_data = "Read error near - " + ActiveTemplate(StartDataIndex).Name
                MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                Exit Do
            Else
                'return control to windows
                System.Windows.Forms.Application.DoEvents()
            End If
        Loop

    End Function

    ''' <summary>
    ''' Counterpart of get_block_data for writing: it sends BlockSize entries from the named entry
    ''' and returns "Ok" or a programming error string naming the entry at StartDataIndex.
    ''' </summary>
    Public Function send_block_data(ByVal BlockSize As Integer, ByVal locStr As String) As String

        MVConfig.txtConfigStatus.Text = "Sending Meter Data - Please wait"
        send_block_data = "Ok"

        Call MeterView_Pro.SerialSupport.send_data(BlockSize, locStr)
        'make sure commuications is idle
        Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE
            If MeterView_Pro.SerialSupport.CommError Then
                MVConfig.txtConfigStatus.Text = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                send_block_data = "Programming error near - " + ActiveTemplate(StartDataIndex).Name
                MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                Exit Do
            Else
                'return control to windows
                System.Windows.Forms.Application.DoEvents()
            End If
        Loop

    End Function

    ''' <summary>
    ''' Same flow as send_block_data, but a failure gives the fixed text "Command Error" instead of
    ''' naming a template entry.
    ''' </summary>
    Public Function send_command(ByVal BlockSize As Integer, ByVal locStr As String) As String

        MVConfig.txtConfigStatus.Text = "Sending Meter Command - Please wait"
        send_command = "Ok"

        Call MeterView_Pro.SerialSupport.send_data(BlockSize, locStr)
        'make sure commuications is idle
        Do While MeterView_Pro.SerialSupport.SendStatus <> SEND_STATUS.SS_IDLE
            If MeterView_Pro.SerialSupport.CommError Then
                MVConfig.txtConfigStatus.Text = "Command Error"
                send_command = "Command Error"
                MeterView_Pro.SerialSupport.SendStatus = SEND_STATUS.SS_IDLE
                Exit Do
            Else
                'return control to windows
                System.Windows.Forms.Application.DoEvents()
            End If
        Loop

    End Function


    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        MeterView_Pro.About.Visible = True
    End Sub

    Private Sub txtStatus_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStatus.TextChanged
        ' Get the length of the text.
        Dim TextLength As Integer = Me.txtStatus.Text.Length
        ' Keep the insertion point at the end of the text.
        txtStatus.Select(TextLength, 0)
    End Sub

    ''' <summary>
    ''' Marking every key press as handled stops typing in the combo, so the meter type can only be
    ''' changed by picking from the list.
    ''' </summary>
    Private Sub cboMeterType_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboMeterType.KeyPress
        e.Handled = True
    End Sub

    Private Sub txtDummyCatch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDummyCatch.TextChanged

    End Sub
    ''' <summary>
    ''' Each font is registered twice: in the returned PrivateFontCollection and, where Gdi32.dll
    ''' exists, with GDI through AddFontMemResourceEx.
    ''' </summary>
    Public Function GetFont(ByVal FontResource() As String) As System.Drawing.Text.PrivateFontCollection
        Dim MyAsssembly As String = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name.ToString
        Dim reader As System.IO.Stream
        Dim i As Integer
        Dim Result As New System.Drawing.Text.PrivateFontCollection
        For i = 0 To FontResource.GetUpperBound(0)
            ' A name with no matching embedded resource gives Nothing here, and the Length reads
            ' below then throw.
            reader = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("MeterView_Pro." & FontResource(i))


            Dim data As Byte() = Nothing
            data = New Byte(reader.Length) {}
            reader.Read(data, 0, Int(CInt(reader.Length)))
            ' The font bytes are copied to unmanaged memory because AddMemoryFont and
            ' AddFontMemResourceEx both take a pointer; SizeOf(Byte) is 1, so the block is
            ' data.Length bytes.
            Dim fontPtr As IntPtr = System.Runtime.InteropServices.Marshal.AllocHGlobal(System.Runtime.InteropServices.Marshal.SizeOf(GetType(Byte)) * data.Length)
            System.Runtime.InteropServices.Marshal.Copy(data, 0, fontPtr, data.Length)
            Result.AddMemoryFont(fontPtr, data.Length)
            Dim n As Integer = 1
            Try
                ' pcFonts is passed ByRef, so n receives the number of fonts GDI installed from
                ' this block.
                AddFontMemResourceEx(fontPtr, data.Length, 0, n)
            Catch ex As DllNotFoundException
                ' No Gdi32.dll off Windows: the font stays in the PrivateFontCollection only.
            End Try
            ' The collection reads the font from fontPtr for as long as it is in use, so that memory
            ' is not freed.
        Next
        ' The collection is returned whether or not the GDI registration succeeded.
        Return Result
    End Function
End Class
