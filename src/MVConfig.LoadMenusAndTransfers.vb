' Puts tool tips on the configuration controls and handles the menu and button actions that move
' meter settings between this form, a binary settings file and a meter on the serial link. Loading
' from a file and loading from the meter both fill ActiveData and then run the same sequence:
' check_meter_type_from_file, fix_dependencies, fix_non_used_values, build_panels, init_cbo,
' place_all and init_batch_options. Sending first reads the password block and goes ahead only
' when none of three password slots is set. Both exit paths write MVStartupState to MVStartup.bin
' before ending the program. Shared state sits in MVUtilities and in flags such as MeterConnected,
' ComPortReady and ErrorAction.
Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent creates the designer controls, so it must run before any handler or
    ''' set_config_tooltip touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : set_config_tooltip
    ' Purpose   : Sets the tool tip for all objects that need them.
    '---------------------------------------------------------------------------------------
    Public Sub set_config_tooltip()
        Dim j As Integer
        Dim i As Integer
        Dim SSt As String

        ' Walks every template entry from 0 to MaxRegisters. An entry gets a tip only when its tip
        ' text is not blank and the bitwise And of RegMap with RegMapRev is nonzero; VB turns that
        ' nonzero Integer into True.
        For j = 0 To MVUtilities.MaxRegisters
            If ((MVUtilities.ActiveTemplate(j).TooTip) <> "") And (MVUtilities.ActiveTemplate(j).RegMap And MVUtilities.RegMapRev) Then
                SSt = MVUtilities.ActiveTemplate(j).Name
                ' Array names carry a one-digit index at character 8 and a field name from
                ' character 10. For example, "Array R3 SetP" gives Mid(SSt, 8, 1) = "3", so i = 2
                ' and Mid(SSt, 10) = "SetP", and txtSetPoint(2) gets "Assign a Relay 3 Set point".
                ' InStr matches the prefix anywhere in the name.
                If InStr(SSt, "Array R") Then
                    i = CByte(Mid(SSt, 8, 1)) - 1
                    ' Relay indexes at or above RelayCount are skipped, so the per-relay control
                    ' arrays are only touched for relays the meter reports.
                    If i < MVUtilities.RelayCount Then
                        SSt = Mid(SSt, 10)
                        ' One "Mode" entry sets tips on all seven mode-related controls of that
                        ' relay. The other field names each map to a single text box.
                        Select Case SSt
                            Case "Mode"
                                ttpConfig.SetToolTip(MVUtilities.cboRelAssign(i), "Set Relay " & CStr(i + 1) & " Assignment")
                                ttpConfig.SetToolTip(MVUtilities.radPCOn(i), "Select Relay " & CStr(i + 1) & " Preclose On")
                                ttpConfig.SetToolTip(MVUtilities.radPCOff(i), "Select Relay " & CStr(i + 1) & " Preclose Off")
                                ttpConfig.SetToolTip(MVUtilities.cboRelAction(i), "Set Relay " & CStr(i + 1) & " Action")
                                ttpConfig.SetToolTip(MVUtilities.cboInBreak(i), "Select Relay " & CStr(i + 1) & " loop-break option")
                                ttpConfig.SetToolTip(MVUtilities.radFSOn(i), "Turn Relay " & CStr(i + 1) & " Fail Safe On")
                                ttpConfig.SetToolTip(MVUtilities.radFSOff(i), "Turn Relay " & CStr(i + 1) & " Fail Safe Off")
                            Case "SetP"
                                ttpConfig.SetToolTip(MVUtilities.txtSetPoint(i), "Assign a Relay " & CStr(i + 1) & " Set point")
                            Case "ResetP"
                                ttpConfig.SetToolTip(MVUtilities.txtResetPoint(i), "Assign a Relay " & CStr(i + 1) & " Reset point")
                            Case "OnDelay"
                                ttpConfig.SetToolTip(MVUtilities.txtOnDelay(i), "Enter Relay " & CStr(i + 1) & " On Delay time")
                            Case "OffDelay"
                                ttpConfig.SetToolTip(MVUtilities.txtOffDelay(i), "Enter Relay " & CStr(i + 1) & " Off Delay time")
                            Case "Sample"
                                ttpConfig.SetToolTip(MVUtilities.txtSample(i), "Enter Relay " & CStr(i + 1) & " Sample time")
                        End Select
                    End If
                ElseIf InStr(SSt, "Array F") Then
                    ' Function keys use the same digit position to find the index into cboFKey.
                    i = CByte(Mid(SSt, 8, 1)) - 1
                    ttpConfig.SetToolTip(MVUtilities.cboFKey(i), "Assign Function Key " & CStr(i + 1))
                ElseIf InStr(SSt, "Array I") Then
                    i = CByte(Mid(SSt, 8, 1)) - 1
                    ' Digital inputs and outputs are limited by DigIOCount in the same way relays
                    ' are limited by RelayCount.
                    If i < MVUtilities.DigIOCount Then
                        ttpConfig.SetToolTip(MVUtilities.cboDigIn(i), "Assign Digital Input " & CStr(i + 1))
                    End If
                ElseIf InStr(SSt, "Array O") Then
                    i = CByte(Mid(SSt, 8, 1)) - 1
                    If i < MVUtilities.DigIOCount Then
                        ttpConfig.SetToolTip(MVUtilities.cboDigOut(i), "Assign Digital Output " & CStr(i + 1))
                    End If
                Else
                    ' Entries that are not arrays carry their own display control and tip text,
                    ' and these are used as stored.
                    ttpConfig.SetToolTip(MVUtilities.ActiveTemplate(j).DispObj, MVUtilities.ActiveTemplate(j).TooTip)
                End If
            End If
        Next
        ' These controls get fixed text whatever the template contains.
        ttpConfig.SetToolTip(radVoltageInput, "Set meter for +/- 10 VDC input")
        ttpConfig.SetToolTip(radTCType, "Set meter for Thermocouple input")
        ttpConfig.SetToolTip(radRTDType, "Set meter for RTD input")
        ttpConfig.SetToolTip(cboTCType, "Select Thermocouple type")
        ttpConfig.SetToolTip(cboRTDType, "Select RTD type")
        ttpConfig.SetToolTip(cboDegC_F, "Select degrees C or degrees F")
        ttpConfig.SetToolTip(radTotalEnable, "Enable the Totalizer features")
        ttpConfig.SetToolTip(radTotalDisable, "Disable the Totalizer features")
        ttpConfig.SetToolTip(radLevelEnb, "Enable the Level features")
        ttpConfig.SetToolTip(radLevelDis, "Disable the Level features")
        ttpConfig.SetToolTip(cboTempDP, "Set decimal point for Temperature")
        ttpConfig.SetToolTip(butForceAuto, "Set meter for automatic operation")
        ttpConfig.SetToolTip(butForceManual, "Set meter for manual operation")
        ttpConfig.SetToolTip(txtManAout, "Enter a value to simulate an analog output")

        ' The manual toggle loop is fixed at eight, not RelayCount or DigIOCount, so radRelayOnOff
        ' and radDOOnOff must each hold at least eight controls.
        For j = 0 To 7
            ttpConfig.SetToolTip(MVUtilities.radRelayOnOff(j), "Toggle Relay " & CStr(j + 1) & " On or Off")
            ttpConfig.SetToolTip(MVUtilities.radDOOnOff(j), "Toggle Digital Out " & CStr(j + 1) & " On or Off")
        Next
        ttpConfig.SetToolTip(butGetMeterData, "Read your current meter settings")
        ttpConfig.SetToolTip(butSendMeterData, "Write new settings to your meter")
        ttpConfig.SetToolTip(butExit, "Exit the program")
        ' Dual meters label the two linearization tables as channels A and B. Other meters label
        ' them as primary and PV2.
        If Not (MeterType_DUAL()) Then
            ttpConfig.SetToolTip(dgvPrimaryScale, "Enter the values for your Linearization points")
            ttpConfig.SetToolTip(dgvPV2Scale, "Enter the values for your PV2 Linearization points")
            ttpConfig.SetToolTip(dgvPriVScale, "Enter the values for your Linearization points")
            ttpConfig.SetToolTip(dgvPV2VScale, "Enter the values for your PV2 Linearization points")
        Else
            ttpConfig.SetToolTip(dgvPrimaryScale, "Enter the values for Ch A Linearization points")
            ttpConfig.SetToolTip(dgvPV2Scale, "Enter the values for your Ch B Linearization points")
            ttpConfig.SetToolTip(dgvPriVScale, "Enter the values for Ch A Linearization points")
            ttpConfig.SetToolTip(dgvPV2VScale, "Enter the values for your Ch B Linearization points")
        End If
        ttpConfig.SetToolTip(butExcelExport, "Export your linearization table to Excel")
        ttpConfig.SetToolTip(butExcelImport, "Import your linearization table from Excel")
    End Sub

    ''' <summary>
    ''' Opens the serial setup screen once. CommCheckisOpen is set before setup_serial_screen runs,
    ''' and this handler never clears it, so later clicks do nothing while it stays True. The OK
    ''' button is enabled and the dot turns green only when the port is ready and
    ''' check_meter_connection succeeds.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        If Not (MVUtilities.CommCheckisOpen) Then
            MVUtilities.CommCheckisOpen = True
            MVUtilities.setup_serial_screen()
            If MVUtilities.ComPortReady Then
                If (SerialSupport.check_meter_connection) Then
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
            SerialSupport.Visible = True
            SerialSupport.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The file starts with an Integer count, followed by records read in sequence. Each record is
    ''' read into the END_ARRAY slot of ActiveData, which serves as a scratch buffer, and is then
    ''' copied into the matching slots. FirstRun becomes False on success or at end of file. It
    ''' stays True on any other error, and in that case the screen is not rebuilt.
    ''' </summary>
    Private Sub ReadConfigFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadConfigFileToolStripMenuItem.Click
        Dim InFilePath As String
        Dim index As Integer
        Dim index2 As Integer
        Dim index3 As Integer
        Dim ArrEndIndex As Integer
        Dim FileRecCount As Integer
        Dim FirstRun As Boolean = True
        Dim dataReg As Integer

        ' The dialog is filled in with the last file used, and it starts in the Meter Data folder
        ' under the program.
        With MVStartup.OpenFileDialog1
            .Title = "Read Meter Config File"
            .InitialDirectory = Application.StartupPath & "\Meter Data"
            .Filter = MVUtilities.MVPAppName & " files (*.MVP)|*.MVP|All files (*.*)|*.*"
            .FilterIndex = 1
            .RestoreDirectory = True
            .FileName = MVStartupState.LastFile
        End With

        ' Show Open dialog and read data.
        If (MVStartup.OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Try
                ' File number 2 must be free. Binary mode lets FileGet with record number -1 read
                ' each record straight after the previous one.
                FileOpen(2, MVStartup.OpenFileDialog1.FileName, OpenMode.Binary)
                FileGet(2, FileRecCount)
                ArrEndIndex = get_dataframe_index("END_ARRAY")

                ' The writers store a count two less than the records they write, so the loop
                ' runs FileRecCount + 2 times. A file that ends early raises a "read beyond" error,
                ' which the Catch below treats as a normal end of data.
                For index3 = 0 To FileRecCount + 1
                    FileGet(2, ActiveData(ArrEndIndex), -1)
                    dataReg = ActiveData(ArrEndIndex).Register
                    ' Each record is copied into every slot whose template register equals its
                    ' register. For example, a record for register 40 fills every index whose
                    ' template has register 40, and a register with no match is dropped.
                    For index2 = 0 To TotalRegisters
                        If ActiveTemplate(index2).Register = dataReg Then
                            ActiveData(index2).Register = ActiveData(ArrEndIndex).Register
                            ActiveData(index2).ByteValue = ActiveData(ArrEndIndex).ByteValue
                            ActiveData(index2).StrValue = ActiveData(ArrEndIndex).StrValue
                        End If
                    Next
                Next
                FileClose(2)
                FirstRun = False
            Catch ex As Exception
                ' The end of the file is recognised by the text of the error message. Any other
                ' failure reports an error and clears the file name.
                If InStr(ex.Message, "read beyond") Then
                    FirstRun = False
                Else
                    frmActStat.action_status("Config File Read Error", 0)
                    txtConfigStatus.Text = "Config File Read Error"
                    txtDataFileName.Text = ""
                End If
                ' The close is tried again in its own Try because the file may never have opened,
                ' and a failure there is ignored.
                Try
                    FileClose(2)
                Catch ex2 As Exception
                End Try
            End Try

            If Not (FirstRun) Then
                ' LastFile is saved before the meter type check, so a file that fails the check
                ' still becomes the next default.
                MVStartupState.LastFile = MVStartup.OpenFileDialog1.FileName
                InFilePath = MVStartup.OpenFileDialog1.FileName
                ' Strips the folder from the path. For "C:\Data\a.MVP", LastIndexOf gives 7, and
                ' the one-based Mid at 9 returns "a.MVP". With no backslash, -1 + 2 = 1 keeps the
                ' whole string.
                index = InFilePath.LastIndexOf("\")
                InFilePath = Mid(InFilePath, index + 2)
                If check_meter_type_from_file() Then
                    fix_dependencies()
                    fix_non_used_values()
                    build_panels()
                    init_cbo()
                    place_all()
                    init_batch_options()
                    frmActStat.action_status("Meter data loaded from file - " & InFilePath, 200)
                    txtConfigStatus.Text = "Meter data loaded from file"
                    txtDataFileName.Text = "Data from file - " & InFilePath
                Else
                    frmActStat.action_status("Error - Meter does not match selected meter type", 200)
                    txtConfigStatus.Text = "Error - Meter does not match selected meter type"
                    txtDataFileName.Text = ""
                End If
            End If
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Saves the startup state to file number 4, then End stops the program at once without
        ' running the forms' closing events.
        FileOpen(4, Application.StartupPath & "\MVStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)
        End
    End Sub

    ''' <summary>
    ''' Stops if the port test fails. When MVPFactDefsCmd is set, it first waits out the meter reset
    ''' before checking the meter type. Only METER_OK leads to a full read and a rebuild of the
    ''' screen. The other results only report status.
    ''' </summary>
    Public Sub butGetMeterData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGetMeterData.Click
        Dim errloc As String
        Dim chk As Integer
        If SerialSupport.test_port() = False Then
            Return
        End If
        If MeterConnected Then
            If MVPFactDefsCmd Then
                frmActStat.action_status("Please wait for meter reset", 60000)
                txtConfigStatus.Text = "Please wait for meter reset"
                ' The wait ends only when GPDelay reaches zero. DoEvents keeps the form and other
                ' handlers running in the meantime.
                Do Until GPDelay = 0
                    System.Windows.Forms.Application.DoEvents()
                Loop
                start_GPDelay(350) '--- Force a start to a full delay
            End If
            chk = MVStartup.verify_meter_type
            If chk = MVStartup.CHK_MTYPE.METER_OK Then
                frmActStat.action_status("Loading meter data - Please wait", 12000)
                txtConfigStatus.Text = "Loading meter data - Please wait"
                ' Retries get_meter_all until it returns "Ok". After close_retry, an ErrorAction
                ' of 1 abandons the load and leaves the current screen untouched, and any other
                ' value repeats the read.
                Do
                    errloc = MVStartup.get_meter_all
                    If errloc = "Ok" Then Exit Do
                    frmActStat.close_retry(errloc)
                    If ErrorAction = 1 Then
                        Return
                    End If
                Loop
                frmActStat.action_status("Loading meter data  -  Complete", 100)
                txtConfigStatus.Text = "Data loaded from meter"
                txtDataFileName.Text = "Data from Meter"
                ' This is the same rebuild order used after a file load.
                If (check_meter_type_from_file()) Then
                    fix_dependencies()
                    fix_non_used_values()
                    build_panels()
                    init_cbo()
                    place_all()
                    init_batch_options()
                Else
                    frmActStat.action_status("Error - Meter does not match selected meter type", 0)
                    txtConfigStatus.Text = "Error - Meter does not match selected meter type"
                    txtDataFileName.Text = ""
                End If
            ElseIf chk = MVStartup.CHK_MTYPE.IO_MISSMATCH Then
                frmActStat.action_status("Meter IO Missmatch - Restart Meter and " & MVUtilities.MVPAppName, 0)
                txtConfigStatus.Text = "Meter IO Missmatch - Restart Meter and " & MVUtilities.MVPAppName
            ElseIf chk = MVStartup.CHK_MTYPE.WRONG_TYPE Then
                txtConfigStatus.Text = "Meter Type Missmatch - Restart Meter and " & MVUtilities.MVPAppName
                frmActStat.action_status("Meter Type Missmatch - Restart Meter and " & MVUtilities.MVPAppName, 0)
            Else
                ' Any other verify result only updates the status box, with no action_status
                ' message.
                txtConfigStatus.Text = "Meter Comm Error on Verify"
            End If
        Else
            ' A meter that is not connected is treated as a closed port, and both flags are
            ' cleared.
            frmActStat.action_status("Error - PC serial port is closed", 0)
            txtConfigStatus.Text = "Error - PC serial port is closed"
            MeterConnected = False
            ComPortReady = False
        End If
    End Sub

    ''' <summary>
    ''' Returns early unless the port test passes and SendStatus is idle, so only one send runs at a
    ''' time.
    ''' </summary>
    Private Sub butSendMeterData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSendMeterData.Click
        Dim errloc As String
        Dim chk As Integer
        Dim jpw As Integer
        Dim i As Integer
        Dim jSt As String
        If SerialSupport.test_port() = False Then
            Return
        End If
        If Not (SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE) Then
            Exit Sub
        End If
        If (MVUtilities.MeterConnected) Then
            ' The flag is set and the debug counters are zeroed before the password block is read
            ' for this send.
            SendDataPWFlag = 1
            dngNumRequests = 0
            dbgBytesSent = 0
            txtConfigStatus.Text = "Checking Passwords"
            frmActStat.action_status("Checking Passwords", 100)
            Do
                ' Reads block 5 starting at PassWord1, using the same retry and abandon rule as
                ' the meter read.
                errloc = MVStartup.get_block_data(5, "PassWord1")
                If errloc = "Ok" Then Exit Do
                frmActStat.close_retry(errloc)
                If ErrorAction = 1 Then
                    Return
                End If
            Loop
            jSt = "PassWord1"
            ' chk is reused here as the ActiveData index of PassWord1, so the slots checked are
            ' chk, chk + 1 and chk + 2.
            chk = get_dataframe_index(jSt)
            jpw = 0
            ' The three slots from PassWord1 on are checked. Any nonzero stored value means a
            ' password is set. The password form is then shown and nothing is sent from here.
            For i = 0 To 2
                If password_set(chk + i) Then
                    jpw = -1
                    MVPassword.Visible = True
                End If
            Next
            ' Data is sent only when all three password values are zero.
            If jpw = 0 Then
                Do
                    errloc = MVStartup.send_meter_all
                    If errloc = "Ok" Then Exit Do
                    frmActStat.close_retry(errloc)
                    If ErrorAction = 1 Then
                        Return
                    End If
                Loop
                frmActStat.action_status("Sending meter data  -  Complete", 100)
                txtConfigStatus.Text = "Send Complete"
            End If
        Else
            frmActStat.action_status("Error - PC serial port is closed", 0)
            txtConfigStatus.Text = "Error - PC serial port is closed"
            MeterConnected = False
            ComPortReady = False
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 when the port test fails or the user abandons the read; the Integer result
    ''' defaults to 0 before any assignment. Returns &amp;H1 once the password block is read with no
    ''' password set, and &amp;H2 if any of the three slots is set, which also shows MVPassword.
    ''' </summary>
    Private Function check_PW_set() As Integer
        Dim errloc As String
        Dim chk As Integer
        Dim i As Integer
        Dim jSt As String
        If SerialSupport.test_port() = False Then
            Exit Function
        End If
        check_PW_set = 0
        txtConfigStatus.Text = "Checking Passwords"
        frmActStat.action_status("Checking Passwords", 100)
        Do
            errloc = MVStartup.get_block_data(5, "PassWord1")
            If errloc = "Ok" Then Exit Do
            frmActStat.close_retry(errloc)
            If ErrorAction = 1 Then
                Exit Function
            End If
        Loop
        check_PW_set = &H1
        jSt = "PassWord1"
        chk = get_dataframe_index(jSt)
        For i = 0 To 2
            If password_set(chk + i) Then
                check_PW_set = &H2
                MVPassword.Visible = True
            End If
        Next
    End Function

    ''' <summary>
    ''' Works the same way as the Exit menu item: it saves MVStartupState to MVStartup.bin, then
    ''' ends the program.
    ''' </summary>
    Private Sub butExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExit.Click
        FileOpen(4, Application.StartupPath & "\MVStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)
        End
    End Sub

    Private Sub MVConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim MeterIcon As Icon
        ' Logo load failures are swallowed, so a missing or unreadable logo leaves the picture box
        ' empty and Load continues.
        Try
            picLogo.ImageLocation = Application.StartupPath & LogoFileName
            picLogo.Load()
        Catch ex As Exception

        End Try
        ' Tool tips are set once at load, using the template and counts in place at that time.
        set_config_tooltip()
        ' The icon comes from the PrivateLabel folder. This step has no Try, so a missing icon
        ' file raises an exception from Load.
        MeterIcon = Icon.ExtractAssociatedIcon(Application.StartupPath & "\PrivateLabel\" & IconFileName)
        Me.Icon = MeterIcon
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click

        Dim chk As Boolean
        chk = True

        ' chk is set to True, so this branch runs whether or not MeterConnected is set. It
        ' initialises the custom monitor, then hides and disables this form and shows MVMonitor.
        If MVUtilities.MeterConnected Or chk Then
            MVCustomMon.init_cust_mon(True)
            Me.Enabled = False
            Me.Visible = False
            MVMonitor.Enabled = True
            MVMonitor.Visible = True
        Else
            txtConfigStatus.Text = "Monitor Error - Meter is NOT connected"
        End If
    End Sub

    Private Sub MenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

End Class
