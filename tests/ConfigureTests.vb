''' <summary>
''' A pty pair with the meter stand-in (single-channel seed, address 247) on its meter end, for the
''' whole of ConfigureTests. The desktop shortcut the program's start makes is removed at the end.
''' </summary>
Public Class ConfigureMeter
    Implements IDisposable
    Public ReadOnly Pair As New StandInPair()
    Private ReadOnly Meter As IDisposable
    Private Shortcut As String
    Private ReadOnly HadShortcut As Boolean

    Public Sub New()
        Meter = Pair.StartMeter()
        UiThread.Run(Sub()
                         AppInit()
                         Shortcut = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), MVPAppName & ".lnk")
                     End Sub)
        HadShortcut = File.Exists(Shortcut)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            UiThread.Run(Sub() My.MyProject.Forms.SerialSupport.MeterPort.Close())
        Finally
            Meter.Dispose()
            Pair.Dispose()
            If Not HadShortcut Then File.Delete(Shortcut)
        End Try
    End Sub
End Class

Public Class ConfigureTests
    Implements IClassFixture(Of ConfigureMeter)
    Private ReadOnly Pair As StandInPair

    Public Sub New(ByVal m As ConfigureMeter)
        Pair = m.Pair
    End Sub

    ''' <summary>
    ''' The program's start: the start screen, whose Load runs AppInit and starts the serial engine
    ''' and its timer (the first time; later AppInit is run again), with the port then set to the
    ''' pair's program end, or left closed; then the model is picked and Configure clicked. The
    ''' Configure screen is a fresh one each time.
    ''' </summary>
    Private Sub configure(ByVal model As String, Optional ByVal withMeter As Boolean = True)
        drop_configure()
        If Startup.Created Then AppInit() Else Startup.Show()
        Startup.Visible = True
        Startup.Enabled = True
        MVStartupState.SerPort = Pair.ProgramEnd
        MVStartupState.MeterAddr = 247
        My.MyProject.Forms.SerialSupport.MeterPort.Close()
        My.MyProject.Forms.SerialSupport.init_serial()
        If withMeter Then My.MyProject.Forms.SerialSupport.open_port() Else ComPortReady = False
        Startup.cboMeterType.SelectedIndex = Startup.cboMeterType.Items.IndexOf(model)
        Startup.cmdConfig.PerformClick()
    End Sub

    ''' <summary>
    ''' Hides the Configure screen (closing it would end the program) and drops it with its panels,
    ''' as AppInit takes its tab pages by position.
    ''' </summary>
    Private Shared Sub drop_configure()
        Config.Visible = False
        My.MyProject.Forms.MVConfig = Nothing
        PanelExists = False
    End Sub

    ''' <summary>
    ''' Leaves a fresh Configure screen, hides the status popup and the start screen, enabled again
    ''' for other tests that use its menu, and closes the port.
    ''' </summary>
    Private Sub finish()
        drop_configure()
        My.MyProject.Forms.frmActStat.Visible = False
        Startup.Visible = False
        Startup.Enabled = True
        My.MyProject.Forms.SerialSupport.MeterPort.Close()
    End Sub

    ''' <summary>
    ''' Runs a test on a Configure screen opened with the meter, and leaves a fresh one after it.
    ''' </summary>
    Private Sub with_meter(ByVal body As Action)
        UiThread.Run(Sub()
                         Try
                             configure("PD6200")
                             body()
                         Finally
                             finish()
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' Raises a control's event as the user's action would (the control may sit on a tab page that
    ''' is not shown).
    ''' </summary>
    Private Shared Sub raise(ByVal ctl As Object, ByVal onEvent As String, ByVal e As EventArgs)
        ctl.GetType().GetMethod(onEvent, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ctl, New Object() {e})
    End Sub

    Private Shared Sub type_in(ByVal ctl As Control, ByVal keys As String)
        For Each c As Char In keys
            raise(ctl, "OnKeyPress", New KeyPressEventArgs(c))
        Next
    End Sub

    ''' <summary>
    ''' Edits one setting of each kind as the user does: a combo, the rate decimal point and a relay
    ''' set point that shows it, a relay assignment, a scale table cell, a function key and a digital
    ''' input.
    ''' </summary>
    Private Sub edit(ByVal intensity As Integer, ByVal rateDP As Integer, ByVal assign As Integer, ByVal setPoint As String, _
                     ByVal scale As String, ByVal fKey As Integer, ByVal digIn As Integer)
        Config.cboDisplayIntensity.SelectedIndex = intensity
        Config.cboRateDP.SelectedIndex = rateDP
        cboRelAssign(0).SelectedIndex = assign
        txtSetPoint(0).Text = ""
        type_in(txtSetPoint(0), setPoint)
        raise(txtSetPoint(0), "OnLeave", EventArgs.Empty)
        Config.dgvPriVScale.CurrentCell = Config.dgvPriVScale.Rows(0).Cells(1)
        Config.dgvPriVScale.CurrentCell = Config.dgvPriVScale.Rows(1).Cells(1)
        type_in(Config.dgvPriVScale, scale & vbCr)
        cboFKey(0).SelectedIndex = fKey
        cboDigIn(0).SelectedIndex = digIn
    End Sub

    ''' <summary>
    ''' What the edited controls show.
    ''' </summary>
    Private Shared Function screen() As String
        Return String.Join("|", Config.cboDisplayIntensity.Text, Config.cboRateDP.Text, cboRelAssign(0).Text, txtSetPoint(0).Text, _
                           Config.dgvPriVScale.Rows(1).Cells(1).Value, cboFKey(0).Text, cboDigIn(0).Text)
    End Function

    <Fact>
    Public Sub Send_Meter_Data_writes_each_kind_of_setting_and_Get_Meter_Data_reads_it_back()
        with_meter(Sub()
                       edit(4, 2, 1, "12.5", "500", 2, 4)
                       Assert.Equal("5|dddd.dd|Modbus|12.50|500.00|Reset Max|Acknowledge", screen())
                       raise(Config.butSendMeterData, "OnClick", EventArgs.Empty)
                       Assert.Equal("Send Complete", Config.txtConfigStatus.Text)
                       ' Edits that are not sent are replaced by what the meter holds.
                       edit(0, 0, 0, "3", "7", 0, 0)
                       raise(Config.butGetMeterData, "OnClick", EventArgs.Empty)
                       Assert.Equal("Data loaded from meter", Config.txtConfigStatus.Text)
                       Assert.Equal("5|dddd.dd|Modbus|12.50|500.00|Reset Max|Acknowledge", screen())
                   End Sub)
    End Sub

    ''' <summary>
    ''' With a password in the meter, Send only shows the password screen; Temporary Unlock sends the
    ''' password, the data, and the password again. A whole-number password, which the meter keeps as
    ''' a Single whose low byte is 0, counts as a password too.
    ''' </summary>
    <Fact>
    Public Sub Send_with_a_password_in_the_meter_goes_on_only_after_Temporary_Unlock()
        UiThread.Run(Sub()
                         Dim pw As Integer
                         Try
                             configure("PD6200")
                             pw = get_dataframe_index("PassWord1")
                             For Each stored As Byte() In {BitConverter.GetBytes(1234), BitConverter.GetBytes(1234.0F)}
                                 ActiveData(pw).ByteValue = stored
                                 Startup.send_block_data(1, "PassWord1")
                                 raise(Config.butSendMeterData, "OnClick", EventArgs.Empty)
                                 Assert.True(My.MyProject.Forms.MVPassword.Visible)
                                 ' Only the password block was read.
                                 Assert.Equal(1, dngNumRequests)
                                 My.MyProject.Forms.MVPassword.txtPassword_1.Text = "1234"
                                 My.MyProject.Forms.MVPassword.butUnlock.PerformClick()
                                 Assert.Equal("Password restored", Config.txtConfigStatus.Text)
                                 Assert.True(dngNumRequests > 4)
                                 Assert.False(My.MyProject.Forms.MVPassword.Visible)
                             Next
                         Finally
                             ActiveData(pw).ByteValue = New Byte(3) {}
                             Startup.send_block_data(1, "PassWord1")
                             finish()
                         End Try
                     End Sub)
    End Sub
    ''' <summary>
    ''' Save Defaults, then Configure without a meter: the screen comes back from the default file,
    ''' with the firmware revision of its last record; Load Defaults and Load Configuration give the
    ''' saved screen back after other edits. The model's default file is put back as it was.
    ''' </summary>
    <Fact>
    Public Sub Saved_defaults_and_configuration_load_back_the_same_screen()
        UiThread.Run(Sub()
                         Dim mvp As String = Path.Combine(Path.GetTempPath(), "cfg" & Guid.NewGuid().ToString("N") & ".MVP")
                         Dim dft As String = Path.Combine(Application.StartupPath, "Meter Data", "Meter4__Default_file__.dft")
                         Dim shipped() As Byte = If(File.Exists(dft), File.ReadAllBytes(dft), Nothing)
                         Dim saved As String
                         Try
                             configure("PD6200")
                             edit(3, 1, 1, "42", "250", 5, 9)
                             saved = screen()
                             Config.SaveDefaultsToolStripMenuItem.PerformClick()
                             Assert.Equal("Default File Saved", Config.txtConfigStatus.Text)
                             Using accept_file_dialog("Save Meter Config File", mvp)
                                 Config.SaveConfigurationToolStripMenuItem.PerformClick()
                             End Using
                             Assert.True(File.Exists(mvp))

                             configure("PD6200", False)
                             Assert.Equal("Meter data loaded from Default file", Config.txtConfigStatus.Text)
                             Assert.Equal(saved, screen())
                             Assert.Equal("1.234", Config.txtSfwrRev.Text)

                             edit(0, 0, 0, "3", "7", 0, 0)
                             Config.LoadDefaultsToolStripMenuItem.PerformClick()
                             Assert.Equal("Meter default data loaded", Config.txtConfigStatus.Text)
                             Assert.Equal(saved, screen())

                             edit(0, 0, 0, "3", "7", 0, 0)
                             ActiveData(get_dataframe_index("IntFmwrRev_1")).StrValue = ""
                             Using accept_file_dialog("Read Meter Config File", mvp)
                                 Config.ReadConfigFileToolStripMenuItem.PerformClick()
                             End Using
                             Assert.Equal("Meter data loaded from file", Config.txtConfigStatus.Text)
                             Assert.Equal(saved, screen())
                             Assert.Equal("1234", ActiveData(get_dataframe_index("IntFmwrRev_1")).StrValue)
                         Finally
                             finish()
                             File.Delete(mvp)
                             If shipped Is Nothing Then File.Delete(dft) Else File.WriteAllBytes(dft, shipped)
                         End Try
                     End Sub)
    End Sub
    ''' <summary>
    ''' A configuration file without a model number (IntMeterType and MeterModelRes 0) is a PD7000
    ''' file when its input type is RTD.
    ''' </summary>
    <Fact>
    Public Sub A_file_without_model_number_and_an_RTD_input_loads_as_a_PD7000_file()
        UiThread.Run(Sub()
                         Dim mvp As String = Path.Combine(Path.GetTempPath(), "cfg" & Guid.NewGuid().ToString("N") & ".MVP")
                         Try
                             configure("PD7000", False)
                             Array.Clear(ActiveData(get_dataframe_index("IntMeterType")).ByteValue, 0, 2)
                             ActiveData(get_dataframe_index("MeterModelRes")).ByteValue(0) = 0
                             ActiveData(get_dataframe_index("InputMode")).ByteValue(1) = 34
                             Using accept_file_dialog("Save Meter Config File", mvp)
                                 Config.SaveConfigurationToolStripMenuItem.PerformClick()
                             End Using
                             Using accept_file_dialog("Read Meter Config File", mvp)
                                 Config.ReadConfigFileToolStripMenuItem.PerformClick()
                             End Using
                             Assert.Equal("Meter data loaded from file", Config.txtConfigStatus.Text)
                         Finally
                             finish()
                             File.Delete(mvp)
                         End Try
                     End Sub)
    End Sub
    <Fact>
    Public Sub Menus_Connection_Monitor_About_and_Change_Meter_Type_show_their_screens()
        with_meter(Sub()
                       Config.ToolStripMenuItem1.PerformClick()
                       Assert.True(My.MyProject.Forms.SerialSupport.Visible)
                       Assert.Equal("Connected", My.MyProject.Forms.SerialSupport.lblConnectStatus.Text)
                       My.MyProject.Forms.SerialSupport.butOK.PerformClick()
                       Config.AboutToolStripMenuItem.PerformClick()
                       Assert.True(My.MyProject.Forms.About.Visible)
                       My.MyProject.Forms.About.Visible = False
                       Config.ToolStripMenuItem2.PerformClick()
                       Assert.True(My.MyProject.Forms.MVMonitor.Visible)
                       Assert.False(Config.Visible)
                       My.MyProject.Forms.MVMonitor.Visible = False
                       Config.Visible = True
                       Config.Enabled = True
                       Config.ChangeMeterTypeToolStripMenuItem.PerformClick()
                       Assert.True(Startup.Visible And Startup.Enabled)
                       Assert.False(Config.Visible)
                   End Sub)
    End Sub

    ''' <summary>
    ''' Toggled relay and digital output states go to the meter with Force, which puts it in manual
    ''' mode; Auto takes it out again. Get Meter Data shows what the meter holds. A toggle is given
    ''' to the handler build_panels attached, as .NET delivers a click (Mono's RadioButton flips
    ''' itself first even with AutoCheck off, and the handler then flips it back).
    ''' </summary>
    <Fact>
    Public Sub Force_sends_manual_mode_with_the_toggled_outputs_and_Auto_ends_it()
        with_meter(Sub()
                       Config.srv_man_Relay_event(radRelayOnOff(1), EventArgs.Empty)
                       Config.srv_man_DigOut_event(radDOOnOff(2), EventArgs.Empty)
                       raise(Config.butForceManual, "OnClick", EventArgs.Empty)
                       Assert.Equal(Color.Yellow, Config.butForceManual.BackColor)
                       Config.srv_man_Relay_event(radRelayOnOff(1), EventArgs.Empty)
                       Config.srv_man_DigOut_event(radDOOnOff(2), EventArgs.Empty)
                       raise(Config.butGetMeterData, "OnClick", EventArgs.Empty)
                       Assert.Equal({False, True, False, False}, radRelayOnOff.Take(4).Select(Function(r) r.Checked).ToArray())
                       Assert.Equal({False, False, True, False}, radDOOnOff.Take(4).Select(Function(r) r.Checked).ToArray())
                       Assert.Equal(Color.Yellow, Config.butForceManual.BackColor)
                       Assert.True(lblRelayCntrl(1).Enabled)

                       raise(Config.butForceAuto, "OnClick", EventArgs.Empty)
                       Assert.Equal(Color.LawnGreen, Config.butForceAuto.BackColor)
                       raise(Config.butGetMeterData, "OnClick", EventArgs.Empty)
                       Assert.Equal(Color.LawnGreen, Config.butForceAuto.BackColor)
                       Assert.False(lblRelayCntrl(1).Enabled)
                   End Sub)
    End Sub

    ''' <summary>
    ''' After the confirm popup's OK the meter is given the Meter Defaults command (the stand-in then
    ''' goes back to its seed) and read again. The popup saves MVStartup.bin, removed here.
    ''' </summary>
    <Fact>
    Public Sub Set_factory_defaults_resets_the_meter_and_reads_it_again()
        Try
            with_meter(Sub()
                           Config.cboDisplayIntensity.SelectedIndex = 2
                           raise(Config.butSendMeterData, "OnClick", EventArgs.Empty)
                           raise(Config.butSetFactDefs, "OnClick", EventArgs.Empty)
                           Assert.Equal("Confirm", My.MyProject.Forms.frmActStat.Text)
                           My.MyProject.Forms.frmActStat.butOK.PerformClick()
                           Assert.Equal("Data loaded from meter", Config.txtConfigStatus.Text)
                           Assert.Equal("8", Config.cboDisplayIntensity.Text)
                       End Sub)
        Finally
            File.Delete(Path.Combine(Application.StartupPath, "MVStartup.bin"))
        End Try
    End Sub

    ''' <summary>
    ''' Relay 1's on delay (one decimal place, 0 to 999.9): the key that would pass 999.9 is refused
    ''' and the field shows the maximum; a negative entry is raised to 0 when the field is left; a key
    ''' typed over a selection inside the text replaces that selection.
    ''' </summary>
    <Fact>
    Public Sub A_number_field_refuses_a_key_over_its_maximum_and_raises_a_value_under_its_minimum()
        with_meter(Sub()
                       txtOnDelay(0).Text = ""
                       type_in(txtOnDelay(0), "999")
                       Assert.Equal("999", txtOnDelay(0).Text)
                       type_in(txtOnDelay(0), "9")
                       Assert.Equal("999.9", txtOnDelay(0).Text)
                       txtOnDelay(0).Text = ""
                       type_in(txtOnDelay(0), "-5")
                       Assert.Equal("-5", txtOnDelay(0).Text)
                       raise(txtOnDelay(0), "OnLeave", EventArgs.Empty)
                       Assert.Equal("0.0", txtOnDelay(0).Text)
                       Assert.Equal(0, BitConverter.ToInt16(ActiveData(get_dataframe_index("Array R1 OnDelay")).ByteValue, 0))
                       ' A key typed over a selection inside the text takes the selection's place.
                       txtOnDelay(0).Text = "123.4"
                       txtOnDelay(0).Select(1, 2)
                       type_in(txtOnDelay(0), "7")
                       Assert.Equal("17.4", txtOnDelay(0).Text)
                   End Sub)
    End Sub
    ''' <summary>
    ''' The two points of an analog output may not have the same output: a third-output entry equal
    ''' to the other point goes back to that field's own last value (the meter has all three outputs).
    ''' </summary>
    <Fact>
    Public Sub An_equal_output_point_of_the_third_analog_output_goes_back_to_its_own_last_value()
        with_meter(Sub()
                       MeterOption = MeterOption Or 1 Or 8 Or 16
                       For Each entry In {New With {.Box = Config.txtCH3AoutOutput_1, .Keys = "5"}, New With {.Box = Config.txtCH3AoutOutput_2, .Keys = "20"}, _
                                          New With {.Box = Config.txtCH3AoutOutput_1, .Keys = "20"}}
                           entry.Box.Text = ""
                           type_in(entry.Box, entry.Keys)
                           raise(entry.Box, "OnLeave", EventArgs.Empty)
                       Next
                       Assert.Equal("Aout Scale error", Config.txtConfigStatus.Text)
                       Assert.Equal("5.000", Config.txtCH3AoutOutput_1.Text)
                   End Sub)
    End Sub

    ''' <summary>
    ''' End would end the test run, so the program runs as its own process here, from a copy of its
    ''' files (and with its own home for the desktop shortcut), driven with xdotool: Configure on the
    ''' start screen (no port, so from the default file), then Exit from the File menu or the Exit
    ''' button. The places to click are taken from the same screens in this process.
    ''' </summary>
    <Fact>
    Public Sub Exit_menu_and_button_save_MVStartup_bin_and_end_the_program()
        Dim configPlace As Point, exitPlace As Point
        with_meter(Sub()
                       configPlace = Startup.cmdConfig.Location + New Size(Startup.cmdConfig.Size.Width \ 2, Startup.cmdConfig.Size.Height \ 2)
                       exitPlace = Config.butExit.Location + New Size(Config.butExit.Size.Width \ 2, Config.butExit.Size.Height \ 2)
                   End Sub)
        For Each byMenu As Boolean In {True, False}
            Dim dir As String = Path.Combine(Path.GetTempPath(), "mvexit" & Guid.NewGuid().ToString("N"))
            Dim program As Process = Nothing
            Try
                For Each f As String In Directory.GetFiles(Application.StartupPath, "*", SearchOption.AllDirectories)
                    If f.Contains("MeterViewPro.") Or f.Contains("Stubs.") Or f.Contains("System.") Or f.Contains("PrivateLabel") Or f.Contains("Meter Data") Then
                        Directory.CreateDirectory(Path.GetDirectoryName(f.Replace(Application.StartupPath, dir)))
                        File.Copy(f, f.Replace(Application.StartupPath, dir))
                    End If
                Next
                Directory.CreateDirectory(Path.Combine(dir, "Meter Data"))
                Dim info As New ProcessStartInfo("mono", "MeterViewPro.exe") With {.UseShellExecute = False, .WorkingDirectory = dir}
                info.EnvironmentVariables("HOME") = dir
                info.EnvironmentVariables.Remove("LD_PRELOAD")
                program = Process.Start(info)
                Dim start As String = main_window("")
                xdotool("mousemove --window " & start & " " & configPlace.X & " " & configPlace.Y & " click 1")
                Dim screen As String = main_window(start)
                If byMenu Then
                    xdotool("mousemove --window " & screen & " 20 12 click 1")
                    Threading.Thread.Sleep(500)
                    xdotool("key Up Return")
                Else
                    xdotool("mousemove --window " & screen & " " & exitPlace.X & " " & exitPlace.Y & " click 1")
                End If
                Assert.True(program.WaitForExit(20000), "the program did not end")
                Assert.Equal(0, program.ExitCode)
                Dim saved As MVSTART_UP
                ReDim saved.Tags(3), saved.Units(3), saved.Items(3), saved.ItemColor(4)
                FileOpen(9, Path.Combine(dir, "MVStartup.bin"), OpenMode.Binary)
                FileGet(9, saved)
                FileClose(9)
                Assert.Equal(MeterTypeArray(0).MeterTypeMask, saved.MeterTypeMask)
                Assert.Equal(IconFileName, saved.LastIconName)
            Finally
                If program IsNot Nothing AndAlso Not program.HasExited Then program.Kill()
                Directory.Delete(dir, True)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Waits for the program's main window other than the given one: the largest shown top-level
    ''' window with its title (the start screen's label with the same text is a child window).
    ''' </summary>
    Private Shared Function main_window(ByVal notThis As String) As String
        Dim best As String = ""
        Dim area, bestArea As Integer
        For n As Integer = 1 To 200
            bestArea = 0
            For Each w As String In xdotool("search --maxdepth 1 --onlyvisible --name ""^" & MVPAppName & "$""").Split(CChar(vbLf))
                If w = "" Then Continue For
                Dim g() As String = xdotool("getwindowgeometry --shell " & w).Split(CChar(vbLf))
                area = CInt(g(3).Substring(6)) * CInt(g(4).Substring(7))
                If area > bestArea Then best = w : bestArea = area
            Next
            If bestArea > 0 And best <> notThis Then Return best
            Threading.Thread.Sleep(100)
        Next
        Throw New TimeoutException("no program window")
    End Function

    Private Shared Function xdotool(ByVal args As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim output As String = p.StandardOutput.ReadToEnd().Trim()
        p.WaitForExit()
        Return output
    End Function
End Class
