Imports System.Threading

''' <summary>
''' The Monitor screen from the program's start (cmdMonitor_Click) against the meter stand-in,
''' seeded with the single-channel meter's identity and the values each test sets.
''' </summary>
Public Class MonitorTests
    Implements IClassFixture(Of StandInPair)
    Private ReadOnly Pair As StandInPair
    Private Const SeedFile As String = "monitor.seed"
    Private Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic

    Public Sub New(ByVal p As StandInPair)
        Pair = p
    End Sub

    ''' <summary>
    ''' Monitor shows PV, Max and Min (init_cbo's defaults) from the meter's registers in their
    ''' colours and the seven-segment font, with the relay lights; with the meter gone the scan
    ''' reports a read error and frees the link, and a changed register shows at the next scan.
    ''' </summary>
    <Fact>
    Public Sub Monitor_shows_the_meters_values_and_follows_a_change()
        UiThread.Run(Sub()
                         Dim meter As IDisposable = start_monitor("Rate", 12345, "Max", 20000, "Min", 500, "Relay Status", 5)
                         Try
                             Assert.True(pump_until(Function() panRelayStatus(0).BackColor = Color.Red And Monitor.lblMonValue_1.Text <> "" And Monitor.lblMonValue_3.Text <> ""))
                             Assert.Equal({"PV", "123.45", "Units"}, {Monitor.lblMonTag_1.Text, Monitor.lblMonValue_1.Text, Monitor.lblMonUnits_1.Text})
                             Assert.Equal({"MAX", "200.00", "MIN", "5.00"}, {Monitor.lblMonTag_2.Text, Monitor.lblMonValue_2.Text, Monitor.lblMonTag_3.Text, Monitor.lblMonValue_3.Text})
                             Assert.Equal(MonitorColors(1), Monitor.lblMonValue_2.ForeColor)
                             Assert.Equal(Startup.SSFont.Families(0).Name, Monitor.lblMonValue_1.Font.Name)
                             Assert.Equal({Color.Red, Color.Green, Color.Red, Color.Green}, panRelayStatus.Take(4).Select(Function(p) p.BackColor))
                             meter.Dispose()
                             meter = Nothing
                             Assert.True(pump_until(Function() Monitor.lblMonStatus.Text.StartsWith("Read error")))
                             meter = start_meter("Rate", -250)
                             Assert.True(pump_until(Function() Monitor.lblMonValue_1.Text = "-2.50"))
                         Finally
                             stop_monitor(meter)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' Another item and colour chosen in the custom monitor show on the monitor, and after a
    ''' restart (the settings saved in MVStartup.bin as on closing) the monitor shows them again.
    ''' </summary>
    <Fact>
    Public Sub Custom_monitor_choice_shows_and_is_kept_after_a_restart()
        UiThread.Run(Sub()
                         Dim meter As IDisposable = start_monitor("Array R1 SetP", 7.5F)
                         Try
                             click(Monitor, "CustomMonitorToolStripMenuItem_Click")
                             CustomMon.cboMonItem_3.SelectedIndex = CustomMon.cboMonItem_3.Items.IndexOf("Relay 1 SP")
                             CustomMon.butMonColor_2.BackColor = Color.Lime
                             click(CustomMon, "butOK_Click")
                             Assert.False(CustomMon.Visible)
                             For restart As Integer = 0 To 1
                                 Assert.Equal("Relay 1 SP", Monitor.lblMonTag_3.Text)
                                 Assert.True(pump_until(Function() Monitor.lblMonValue_3.Text = "7.5"))
                                 Assert.Equal(Color.Lime.ToArgb(), Monitor.lblMonValue_2.ForeColor.ToArgb())
                                 If restart = 0 Then
                                     stop_monitor(meter)
                                     ' the start form's closing save (the monitor's own ends the program)
                                     GetType(MVStartup).GetMethod("MVStartup_FormClosing", Hidden).Invoke(Startup, {Startup, New FormClosingEventArgs(CloseReason.UserClosing, False)})
                                     MVStartupState = New MVSTART_UP
                                     meter = start_monitor("Array R1 SetP", 7.5F)
                                 End If
                             Next
                         Finally
                             stop_monitor(meter)
                             File.Delete(Path.Combine(Application.StartupPath, "MVStartup.bin"))
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub Tare_and_total_reset_reach_the_meter()
        UiThread.Run(Sub()
                         Dim meter As IDisposable = start_monitor()
                         Try
                             click(Monitor, "butSetTare_Click")
                             click(Monitor, "butResetTotal_Click")
                             Assert.Equal(1, BitConverter.ToUInt16(meter_bytes("Tare Set"), 0))
                             Assert.Equal(1, BitConverter.ToUInt16(meter_bytes("Reset Total"), 0))
                             Assert.Equal(0, BitConverter.ToUInt16(meter_bytes("Reset GTotal"), 0))
                         Finally
                             stop_monitor(meter)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' Relay 1 is the preset relay (mode bit 0); a value typed in the preset box and ended with
    ''' Enter goes to its set point in the meter and in the Configure screen's relay box.
    ''' </summary>
    <Fact>
    Public Sub A_preset_typed_on_the_monitor_reaches_the_relay_set_point()
        UiThread.Run(Sub()
                         Dim meter As IDisposable = start_monitor("Array R1 Mode", 1)
                         Try
                             Assert.True(Monitor.txtMonPreset.Enabled)
                             Monitor.txtMonPreset.Text = ""
                             For Each key As Char In "42" & Chr(13)
                                 press(Monitor.txtMonPreset, key)
                             Next
                             Assert.Equal(42.0F, BitConverter.ToSingle(meter_bytes("Array R1 SetP"), 0))
                             Assert.Equal(Monitor.txtMonPreset.Text, txtSetPoint(0).Text)
                         Finally
                             stop_monitor(meter)
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub With_logging_on_the_log_file_gets_a_line_per_interval()
        Dim logFile As String = Path.Combine(Path.GetTempPath(), "MonitorTests.log")
        UiThread.Run(Sub()
                         Dim meter As IDisposable = start_monitor("Rate", 12345)
                         Try
                             click(Monitor, "CustomMonitorToolStripMenuItem_Click")
                             CustomMon.chkLogOn.Checked = True
                             CustomMon.nudLogInterval.Value = 1
                             CustomMon.lblLogFile.Text = logFile
                             click(CustomMon, "butOK_Click")
                             Assert.Equal(1000, Monitor.tmrLogTimer.Interval)
                             Assert.True(pump_until(Function() File.Exists(logFile) AndAlso File.ReadAllLines(logFile).Length = 2))
                             Dim lines() As String = File.ReadAllLines(logFile)
                             Assert.All(lines, Sub(l) Assert.EndsWith(Join({"", "PV", "123.45", "Units", "MAX", "0.00", "Units", "MIN", "0.00", "Units"}, vbTab), l))
                         Finally
                             MVStartupState.LogOn = False
                             stop_monitor(meter)
                             File.Delete(logFile)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' With PassWordTot set in the meter, Reset Total first asks for that password alone and sends
    ''' nothing; the reset goes out after Temporary Unlock.
    ''' </summary>
    <Fact>
    Public Sub A_reset_with_a_monitor_password_set_asks_for_it_first()
        UiThread.Run(Sub()
                         Dim meter As IDisposable = start_monitor("PassWordTot", 1234.567F)
                         Try
                             click(Monitor, "butResetTotal_Click")
                             Assert.True(Password.Visible And check_mon_PW)
                             Assert.True(Password.txtPassword_Tot.Visible And Not Password.txtPassword_1.Visible)
                             Assert.Equal(0, BitConverter.ToUInt16(meter_bytes("Reset Total"), 0))
                             Password.txtPassword_Tot.Text = "1234.567"
                             click(Password, "butUnlock_Click")
                             Assert.False(check_mon_PW)
                             Assert.Equal(1, BitConverter.ToUInt16(meter_bytes("Reset Total"), 0))
                         Finally
                             stop_monitor(meter)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' Each command is guarded by its own slots: with only PassWord2 set a grand total reset goes
    ''' out at once, while a tare reset asks for the passwords 1 to 3.
    ''' </summary>
    <Fact>
    Public Sub Each_command_asks_only_for_the_passwords_that_guard_it()
        UiThread.Run(Sub()
                         Dim meter As IDisposable = start_monitor("PassWord2", 1234.567F)
                         Try
                             click(Monitor, "butResetGTotal_Click")
                             Assert.False(check_mon_PW)
                             Assert.Equal(1, BitConverter.ToUInt16(meter_bytes("Reset GTotal"), 0))
                             click(Monitor, "butTareReset_Click")
                             Assert.True(Password.Visible And check_mon_PW)
                             Assert.Equal(0, CInt(WhichMonPW))
                             Assert.True(Password.txtPassword_2.Enabled And Not Password.txtPassword_Tot.Visible)
                             Assert.Equal(0, BitConverter.ToUInt16(meter_bytes("Tare Reset"), 0))
                         Finally
                             click(Password, "butQuit_Click")
                             stop_monitor(meter)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' From the program's start to the Monitor screen: the port is the pair's program end, the
    ''' model PD6200 (the single-channel seed), and Monitor is clicked. The stand-in is seeded
    ''' with the given frame name / value pairs, RateDP 2.
    ''' </summary>
    Private Function start_monitor(ByVal ParamArray values() As Object) As IDisposable
        MVUtilities.AppInit()
        Dim meter As IDisposable = start_meter(values)
        MVStartupState.SerPort = Pair.ProgramEnd
        Serial.init_serial()
        Serial.open_port()
        Startup.tmrCommService.Enabled = True
        Startup.SSFont = Startup.GetFont({"7SEGMENT_V2.TTF"})
        Startup.cboMeterType.SelectedIndex = Startup.cboMeterType.Items.IndexOf("PD6200")
        click(Startup, "cmdMonitor_Click")
        Assert.True(Monitor.Visible)
        Return meter
    End Function

    ''' <summary>
    ''' Starts the stand-in on a seed of the single-channel identity plus the given frames, each at
    ''' its register in the map (32-bit values high word first).
    ''' </summary>
    Private Function start_meter(ByVal ParamArray values() As Object) As IDisposable
        Dim seed As String = File.ReadAllText("single.seed") & vbLf & ActiveTemplate(get_dataframe_index("RateDP")).Register & "=2" & vbLf
        For i As Integer = 0 To values.Length - 1 Step 2
            Dim t As MV_TEMPLATE = ActiveTemplate(get_dataframe_index(values(i)))
            Dim b() As Byte = If(TypeOf values(i + 1) Is Single, BitConverter.GetBytes(CSng(values(i + 1))), BitConverter.GetBytes(CInt(values(i + 1))))
            If t.DataFormat = DATA_TYPES.DT_FLOAT Or t.DataFormat = DATA_TYPES.DT_LONG Then
                seed = seed & t.Register & "=" & BitConverter.ToUInt16(b, 2) & vbLf & (t.Register + 1) & "=" & BitConverter.ToUInt16(b, 0) & vbLf
            Else
                seed = seed & t.Register & "=" & BitConverter.ToUInt16(b, 0) & vbLf
            End If
        Next
        File.WriteAllText(SeedFile, seed)
        Return Pair.StartMeter(SeedFile)
    End Function

    ''' <summary>
    ''' Leaves the monitor by its Configure menu (which lets the scan's request finish), then
    ''' closes the port, enables the start screen and drops the Configure screen with its panels,
    ''' as RegisterMapTests do.
    ''' </summary>
    Private Sub stop_monitor(ByVal meter As IDisposable)
        Monitor.tmrLogTimer.Enabled = False
        click(Monitor, "ConfigureToolStripMenuItem_Click")
        Serial.MeterPort.Close()
        Startup.tmrCommService.Enabled = False
        Startup.Enabled = True
        My.MyProject.Forms.MVConfig.Visible = False
        My.MyProject.Forms.MVConfig = Nothing
        PanelExists = False
        If meter IsNot Nothing Then meter.Dispose()
        File.Delete(SeedFile)
    End Sub

    ''' <summary>
    ''' Reads a frame back from the stand-in through the engine (a write-only command frame too),
    ''' with the monitor's scan held.
    ''' </summary>
    Private Shared Function meter_bytes(ByVal name As String) As Byte()
        Dim i As Integer = get_dataframe_index(name)
        Dim rw As READ_WRITE = ActiveTemplate(i).ReadWrite
        Dim shown As Boolean = Monitor.Visible
        Monitor.Visible = False
        pump_until(Function() Serial.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE)
        ActiveTemplate(i).ReadWrite = READ_WRITE.RW_READWRITE
        ActiveData(i).ByteValue = New Byte(3) {}
        Assert.Equal("Ok", Startup.get_block_data(1, name))
        ActiveTemplate(i).ReadWrite = rw
        Monitor.Visible = shown
        Return ActiveData(i).ByteValue
    End Function

    Private Shared Function pump_until(ByVal done As Func(Of Boolean), Optional ByVal ms As Integer = 5000) As Boolean
        Dim start As Integer = Environment.TickCount
        Do Until done()
            If Environment.TickCount - start > ms Then Return False
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' A key press on a control, through its KeyPress event.
    ''' </summary>
    Private Shared Sub press(ByVal box As Control, ByVal key As Char)
        GetType(Control).GetMethod("OnKeyPress", Hidden).Invoke(box, {New KeyPressEventArgs(key)})
    End Sub
End Class
