''' <summary>
''' The Monitor screen. tmrMonScan reads the three items chosen on MVCustomMon, and the relay states,
''' from the meter one frame a request, a scan every scan period of the Serial Setup, and shows each
''' item with its tag, units and colour in the seven-segment font. Its buttons send the tare and
''' total reset commands, through MVPassword when the meter holds a password; the preset and preclose
''' boxes change the batch relay values; tmrLogTimer writes the items to the log file.
''' </summary>
Public Class MVMonitor

    ''' <summary>
    ''' ActiveData index of the preset relay's set point and of its preclose frame, 0 for none, and
    ''' their template names, by which they are sent (calc_preset_close_index).
    ''' </summary>
    Public PresetIndex As Integer
    Public PrecloseIndex As Integer
    Public PresetName As String = ""
    Public PrecloseName As String = ""

    ''' <summary>
    ''' The frame of each shown item, -1 for "None". ScanStep is the item the scan reads next: 0 to 2
    ''' the items, 3 the relay states, 4 when the scan is done; ScanFrame is the frame of the request
    ''' that is out while ScanWaiting. NextScan is the Environment.TickCount of the next scan.
    ''' </summary>
    Private MonIndex() As Integer = {-1, -1, -1}
    Private ScanStep As Integer = 4
    Private ScanFrame As Integer
    Private ScanWaiting As Boolean
    Private NextScan As Integer
    Private ScanPeriod As Integer
    Private MonPause As Boolean

    Public Sub New()
        Dim i As Integer
        InitializeComponent()
        ' The relay lights of set_alarm_status, one for each relay.
        For i = 0 To MAX_RELAYS - 1
            lblRelayStatus(i) = New Label
            lblRelayStatus(i).SetBounds(i * 30, 0, 28, 15)
            lblRelayStatus(i).Text = "R" & CStr(i + 1)
            panRelayStatus(i) = New Panel
            panRelayStatus(i).SetBounds(i * 30 + 4, 18, 16, 16)
            panRelayStatus(i).BackColor = Color.Green
            panMonRelays.Controls.Add(lblRelayStatus(i))
            panMonRelays.Controls.Add(panRelayStatus(i))
        Next
    End Sub

    ''' <summary>
    ''' SSFont is loaded by MVStartup_Load, after this form was created in AppInit. The font is made
    ''' by its family's name, as GetFont also registers it for GDI; a font made from the private
    ''' collection's family draws no digits under Mono's libgdiplus.
    ''' </summary>
    Private Sub MVMonitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim valueFont As New Font(MVStartup.SSFont.Families(0).Name, 40)
        lblMonValue_1.Font = valueFont
        lblMonValue_2.Font = valueFont
        lblMonValue_3.Font = valueFont
        tmrMonScan.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the items chosen in the MVCustomMon boxes with their tags, units and colours, and the
    ''' buttons and relay lights this meter has; takes the scan period and the log interval.
    ''' </summary>
    Public Sub set_mon_items()
        Dim boxes() As ComboBox = {MVCustomMon.cboMonItem_1, MVCustomMon.cboMonItem_2, MVCustomMon.cboMonItem_3}
        Dim tags() As Label = {lblMonTag_1, lblMonTag_2, lblMonTag_3}
        Dim values() As Label = {lblMonValue_1, lblMonValue_2, lblMonValue_3}
        Dim units() As Label = {lblMonUnits_1, lblMonUnits_2, lblMonUnits_3}
        Dim i As Integer

        For i = 0 To 2
            ' The item's name is its frame's name ("PV" is found as "Rate"); "None" has no frame.
            MonIndex(i) = get_dataframe_index(boxes(i).Text)
            tags(i).Text = MVStartupState.Tags(i)
            units(i).Text = MVStartupState.Units(i)
            values(i).ForeColor = MonitorColors(i)
            values(i).Text = ""
        Next
        For i = 0 To MAX_RELAYS - 1
            lblRelayStatus(i).Visible = i < RelayCount
            panRelayStatus(i).Visible = i < RelayCount
        Next
        butSetCHBTare.Visible = MeterType_DUAL()
        butCHBResetTotal.Visible = MeterType_DUAL()
        butCHBResetGTotal.Visible = MeterType_DUAL()
        txtMonPreset.Enabled = PresetIndex <> 0
        txtMonPreCls.Enabled = PrecloseIndex <> 0

        ' MonitorUpdateRate is the position in the Serial Setup's scan-rate list, whose items give
        ' the period in seconds. The next scan starts at once.
        ScanPeriod = Val(SerialSupport.cboMonitorScanRate.Items(MVStartupState.MonitorUpdateRate)) * 1000
        NextScan = Environment.TickCount

        ' LogUnits 0 counts the interval in seconds, 1 in minutes, 2 in hours.
        tmrLogTimer.Interval = MVStartupState.LogInterval * 1000 * (60 ^ MVStartupState.LogUnits)
        tmrLogTimer.Enabled = MVStartupState.LogOn
    End Sub

    ''' <summary>
    ''' Runs every 10 ms. A finished request of the scan is shown; then, unless the scan is held,
    ''' the next frame is asked for when the link is idle. The scan is held while the monitor sends
    ''' a command, while MVPassword asks for a monitor password, while the Serial Setup is open and
    ''' while the monitor is hidden.
    ''' </summary>
    Private Sub tmrMonScan_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMonScan.Tick
        Dim values() As Label = {lblMonValue_1, lblMonValue_2, lblMonValue_3}

        If ScanWaiting Then
            If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                If ScanStep = 3 Then
                    set_alarm_status(ActiveData(ScanFrame).ByteValue(0))
                Else
                    values(ScanStep).Text = fix_DP_from_data(ScanFrame)
                End If
                lblMonStatus.Text = ""
            ElseIf SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR Then
                lblMonStatus.Text = "Read error near - " & ActiveTemplate(StartDataIndex).Name
                SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
            Else
                Exit Sub
            End If
            ScanWaiting = False
            ScanStep = ScanStep + 1
        End If

        If MonPause Or check_mon_PW Or CommCheckisOpen Or Not Me.Visible Then Exit Sub
        If ScanStep > 3 Then
            If Environment.TickCount - NextScan < 0 Then Exit Sub
            ScanStep = 0
            NextScan = Environment.TickCount + ScanPeriod
        End If
        If SerialSupport.SendStatus <> SerialSupport.SEND_STATUS.SS_IDLE Then Exit Sub

        If ScanStep = 3 Then
            ScanFrame = get_dataframe_index("Relay Status")
        Else
            ScanFrame = MonIndex(ScanStep)
        End If
        If ScanFrame < 0 Then
            ScanStep = ScanStep + 1
        Else
            SerialSupport.start_req(1, ActiveTemplate(ScanFrame).Name)
            ScanWaiting = True
        End If
    End Sub

    ''' <summary>
    ''' Lets the scan's request finish, so that a command finds the link idle. The caller holds the
    ''' scan first.
    ''' </summary>
    Private Sub wait_mon_scan()
        Do While ScanWaiting
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Sends one tare or reset command frame (byte 0 = 1, byte 1 = 0). The password block is read
    ''' first: a tare is guarded by passwords 1 to 3, a total reset by PassWordTot and a grand total
    ''' reset by PassWordGTot. When the slot holds a password, MVPassword asks for it and sends the
    ''' command itself (send_after_PW, by SendDataPWFlag).
    ''' </summary>
    Private Sub send_mon_command(ByVal sendMode As SEND_MODE, ByVal cmdName As String, ByVal monPW As MON_PW)
        Dim result As String
        Dim pw_index, i, data_index As Integer
        Dim pw_set As Boolean

        If Not SerialSupport.test_port() Then Return
        MonPause = True
        wait_mon_scan()
        SendDataPWFlag = sendMode
        Do
            result = MVStartup.get_block_data(5, "PassWord1")
            If result = "Ok" Then Exit Do
            frmActStat.close_retry(result)
            If ErrorAction = 1 Then
                MonPause = False
                Return
            End If
        Loop
        pw_index = get_dataframe_index("PassWord1")
        Select Case monPW
            Case MON_PW.MPW_TARE
                For i = 0 To 2
                    If password_set(pw_index + i) Then pw_set = True
                Next
            Case MON_PW.MPW_RTOTAL
                pw_set = password_set(pw_index + 3)
            Case MON_PW.MPW_RGTOTAL
                pw_set = password_set(pw_index + 4)
        End Select
        If pw_set Then
            WhichMonPW = monPW
            check_mon_PW = True
            MVPassword.Visible = True
        Else
            data_index = get_dataframe_index(cmdName)
            ActiveData(data_index).ByteValue(0) = 1
            ActiveData(data_index).ByteValue(1) = 0
            send_mon_value(cmdName)
        End If
        MonPause = False
    End Sub

    ''' <summary>
    ''' Sends one frame whose value ActiveData already holds.
    ''' </summary>
    Private Sub send_mon_value(ByVal locName As String)
        Dim result As String
        MonPause = True
        wait_mon_scan()
        Do
            result = MVStartup.send_manual_data(1, locName)
            If result = "Ok" Then Exit Do
            frmActStat.close_retry(result)
            If ErrorAction = 1 Then Exit Do
        Loop
        MonPause = False
    End Sub

    Private Sub butSetTare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSetTare.Click
        send_mon_command(SEND_MODE.SM_TARE, "Tare Set", MON_PW.MPW_TARE)
    End Sub

    Private Sub butSetCHBTare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSetCHBTare.Click
        send_mon_command(SEND_MODE.SM_TARE_B, "CHB Tare Set", MON_PW.MPW_TARE)
    End Sub

    Private Sub butTareReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTareReset.Click
        send_mon_command(SEND_MODE.SM_TARE_RESET, "Tare Reset", MON_PW.MPW_TARE)
    End Sub

    Private Sub butResetTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butResetTotal.Click
        send_mon_command(SEND_MODE.SM_TOTAL_RESET, "Reset Total", MON_PW.MPW_RTOTAL)
    End Sub

    Private Sub butResetGTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butResetGTotal.Click
        send_mon_command(SEND_MODE.SM_GTOTAL_RESET, "Reset GTotal", MON_PW.MPW_RGTOTAL)
    End Sub

    Private Sub butCHBResetTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCHBResetTotal.Click
        send_mon_command(SEND_MODE.SM_CHB_TOTAL_RESET, "CHB Reset Total", MON_PW.MPW_RTOTAL)
    End Sub

    Private Sub butCHBResetGTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCHBResetGTotal.Click
        send_mon_command(SEND_MODE.SM_CHB_GTOTAL_RESET, "CHB Reset GTotal", MON_PW.MPW_RGTOTAL)
    End Sub

    ''' <summary>
    ''' Keys go through proc_txt as in the relay boxes of the Configure screen; Enter stores the
    ''' value (fix_DP), shows it in the relay's set point box there and sends it to the meter.
    ''' </summary>
    Private Sub txtMonPreset_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMonPreset.KeyPress
        txtMonPreset.SelectionStart = MVConfig.proc_txt(txtMonPreset, PresetName, Asc(e.KeyChar), txtMonPreset.SelectionStart, txtMonPreset.SelectionLength)
        If Asc(e.KeyChar) = 13 Then
            txtSetPoint((PresetIndex - get_dataframe_index("Array R1 SetP")) / 6).Text = txtMonPreset.Text
            send_mon_value(PresetName)
        End If
        e.Handled = True
    End Sub

    Private Sub txtMonPreCls_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMonPreCls.KeyPress
        txtMonPreCls.SelectionStart = MVConfig.proc_txt(txtMonPreCls, PrecloseName, Asc(e.KeyChar), txtMonPreCls.SelectionStart, txtMonPreCls.SelectionLength)
        If Asc(e.KeyChar) = 13 Then
            txtRelPrec(PrecloseIndex - get_dataframe_index("Preclose R2") + 1).Text = txtMonPreCls.Text
            send_mon_value(PrecloseName)
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Appends the time and each shown item (tag, value, units), tab separated. "USE_DEFAULT" is
    ''' MonitorLog.txt in the Meter Data folder.
    ''' </summary>
    Private Sub tmrLogTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLogTimer.Tick
        Dim values() As Label = {lblMonValue_1, lblMonValue_2, lblMonValue_3}
        Dim logFile, logLine As String
        Dim logStream As IO.StreamWriter
        Dim i As Integer

        If Not Me.Visible Then Exit Sub
        logFile = MVStartupState.LastLogFile
        If logFile = "USE_DEFAULT" Then logFile = Application.StartupPath & "\Meter Data\MonitorLog.txt"
        logLine = CStr(System.DateTime.Now)
        For i = 0 To 2
            If MonIndex(i) >= 0 Then
                logLine = logLine & vbTab & MVStartupState.Tags(i) & vbTab & values(i).Text & vbTab & MVStartupState.Units(i)
            End If
        Next
        Try
            logStream = New IO.StreamWriter(logFile, True)
            logStream.WriteLine(logLine)
            logStream.Close()
        Catch ex As Exception
            lblMonStatus.Text = "Error - log file " & logFile
        End Try
    End Sub

    Private Sub CustomMonitorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomMonitorToolStripMenuItem.Click
        MVCustomMon.init_cust_mon(False)
        MVCustomMon.Visible = True
    End Sub

    ''' <summary>
    ''' The reverse of the Configure screen's Monitor menu: this form is hidden and disabled.
    ''' </summary>
    Private Sub ConfigureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigureToolStripMenuItem.Click
        Me.Enabled = False
        Me.Visible = False
        wait_mon_scan()
        MVConfig.Enabled = True
        MVConfig.Visible = True
    End Sub

    ''' <summary>
    ''' The Configure screen's Connection menu, marked as opened from the monitor.
    ''' </summary>
    Private Sub ConnectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectionToolStripMenuItem.Click
        If Not (CommCheckisOpen) Then
            CommCheckfromMonitor = True
            wait_mon_scan()
            MVConfig.ToolStripMenuItem1.PerformClick()
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        About.Visible = True
    End Sub

    ''' <summary>
    ''' The start form is only hidden, so closing the monitor saves the settings and ends the
    ''' program, as the Configure screen does.
    ''' </summary>
    Private Sub MVMonitor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FileOpen(4, Application.StartupPath & "\MVStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)
        End
    End Sub
End Class
