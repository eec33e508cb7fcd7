Imports System.Diagnostics
Imports System.IO.Ports
Imports System.Threading

''' <summary>
''' A socat pty pair of this test run's own, on whose meter end the meter stand-in
''' (stubs/MeterStandIn) is started by the tests that need a meter. Mono opens a pty only with the
''' ioctl shim in LD_PRELOAD (see tests/run-tests.sh).
''' </summary>
Public Class StandInPair
    Implements IDisposable
    ''' <summary>
    ''' The process ID in both link names keeps concurrent test runs on one machine from sharing or
    ''' replacing each other's pty links.
    ''' </summary>
    Public ReadOnly ProgramEnd As String = "/dev/ttyMVT" & Process.GetCurrentProcess().Id & "a"
    Public ReadOnly MeterEnd As String = "/dev/ttyMVT" & Process.GetCurrentProcess().Id & "b"
    ''' <summary>
    ''' The shell process that keeps socat running; disposing the pair closes its input, which ends
    ''' socat.
    ''' </summary>
    Private ReadOnly Socat As Process

    Public Sub New()
        Socat = start_tied("socat pty,raw,echo=0,link=" & ProgramEnd & " pty,raw,echo=0,link=" & MeterEnd)
        ' Polls for both links for up to 50 × 100 ms = 5 s. If they never appear, the constructor
        ' still returns, and the first open of the port fails instead.
        For i As Integer = 1 To 50
            If File.Exists(ProgramEnd) And File.Exists(MeterEnd) Then Exit For
            Thread.Sleep(100)
        Next
    End Sub

    ''' <summary>
    ''' Starts a command that is sent TERM once its input closes: on Dispose, or when the test run
    ''' dies, so nothing is left behind.
    ''' </summary>
    Private Shared Function start_tied(ByVal command As String) As Process
        ' Inside sh, the command runs in the background while `read x` blocks on the redirected
        ' input. Closing that input, either on purpose or because this process exits, ends the
        ' read, so `kill $!` sends TERM to the command and `wait` reaps it. The command sits
        ' inside single quotes, so it must not contain one. Relative names such as
        ' MeterStandIn.exe and the seed file resolve against the test output directory.
        Dim info As New ProcessStartInfo("sh", "-c '" & command & " & read x; kill $!; wait'") With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        ' Set on the shell, so both socat and mono inherit the shim.
        info.EnvironmentVariables("LD_PRELOAD") = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "libptyshim.so")
        Return Process.Start(info)
    End Function

    ''' <summary>
    ''' Stops a tied process by closing its input and waiting for the shell to exit. When Dispose
    ''' returns, the command has received TERM and the shell has exited.
    ''' </summary>
    Private Class Stopper
        Implements IDisposable
        Private ReadOnly Tied As Process
        Public Sub New(ByVal p As Process)
            Tied = p
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Tied.StandardInput.Close()
            Tied.WaitForExit()
        End Sub
    End Class

    ''' <summary>
    ''' Starts the stand-in at address 247 with the single-channel seed, or the given one;
    ''' disposing stops it.
    ''' </summary>
    Public Function StartMeter(Optional ByVal seed As String = "single.seed") As IDisposable
        ' The 247 is the address the meter answers to. open_engine is given that address, or 246
        ' when a test expects silence.
        Dim meter As Process = start_tied("mono MeterStandIn.exe " & MeterEnd & " 247 " & seed)
        ' It tells once its port is open.
        meter.StandardOutput.ReadLine()
        ' The caller's Using block decides how long this meter lives, so each test gets a fresh
        ' meter on the pair's shared link.
        Return New Stopper(meter)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs after the last test of SerialTests, because xUnit disposes a class fixture once per
        ' class.
        Call New Stopper(Socat).Dispose()
    End Sub
End Class

''' <summary>
''' xUnit builds one StandInPair for the whole class and passes it to every instance. Tests share
''' the pty links, but each one starts its own meter process, or drives the meter end by hand.
''' </summary>
Public Class SerialTests
    Implements IClassFixture(Of StandInPair)
    Private ReadOnly Pair As StandInPair

    Public Sub New(ByVal p As StandInPair)
        Pair = p
    End Sub

    ''' <summary>
    ''' Sets the engine up as the program's start does, with the port set to the pair's program end.
    ''' </summary>
    Private Sub open_engine(ByVal address As Byte)
        ' AppInit comes first, then the port and address are set; init_serial and open_port run
        ' only after both are stored.
        MVUtilities.AppInit()
        MVStartupState.SerPort = Pair.ProgramEnd
        MVStartupState.MeterAddr = address
        Serial.init_serial()
        Serial.open_port()
        ' Checked here, so a port that failed to open stops the test at once instead of later as a
        ' vague comm failure.
        Assert.True(ComPortReady, "the port did not open (is the pty shim in LD_PRELOAD?)")
        ' The timer keeps requests moving while the tests wait. The CRC test turns it off again so
        ' it can step comm_service itself.
        Startup.tmrCommService.Enabled = True
    End Sub

    <Fact>
    Public Sub Verify_meter_type_reads_the_identity_of_the_meter()
        Using meter = Pair.StartMeter()
            UiThread.Run(Sub()
                             open_engine(247)
                             ' Index 3 is checked against MeterTypeArray, so a reordered type list
                             ' fails here rather than in the identity asserts.
                             Startup.cboMeterType.SelectedIndex = 3
                             Assert.Equal("PD6200", MeterTypeArray(3).PDCModel)
                             ' Reset so the count below covers only verify_meter_type.
                             dngNumRequests = 0
                             Dim status As MVStartup.CHK_MTYPE = Startup.verify_meter_type()
                             ' Either result shows that the identity was read; only the request
                             ' count and the stored frames are tested exactly.
                             Assert.True(status = MVStartup.CHK_MTYPE.METER_OK Or status = MVStartup.CHK_MTYPE.IO_MISSMATCH)
                             ' The header (registers 1-8) and the read-only block (1001-1012).
                             Assert.Equal(2, dngNumRequests)
                             Assert.Equal(&H44, ActiveData(get_dataframe_index("RelayCount")).ByteValue(0))
                             Assert.Equal("6200", ActiveData(get_dataframe_index("IntMeterType")).StrValue)
                             Assert.Equal("62", ActiveData(get_dataframe_index("Sfwr ID")).StrValue)
                             Assert.Equal(1234, IntSfwrRev)
                             ' Closing frees the program end, so the next test's open_port can
                             ' open it again.
                             Serial.MeterPort.Close()
                         End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub A_scale_table_write_is_read_back_in_transactions_of_at_most_123_and_125_registers()
        Using meter = Pair.StartMeter()
            UiThread.Run(Sub()
                             open_engine(247)
                             ' Pri MA and Pri V: 128 floats and 2 one-register frames, 258 registers.
                             Dim first As Integer = get_dataframe_index("Pri MA Disp1")
                             ' Fills all 130 frames with distinct values: n = 0 gives -7, and n =
                             ' 128 gives 185.
                             For n As Integer = 0 To 129
                                 ActiveData(first + n).ByteValue = BitConverter.GetBytes(CSng(n * 1.5 - 7))
                             Next
                             dngNumRequests = 0
                             Assert.Equal("Ok", Startup.send_block_data(130, "Pri MA Disp1"))
                             ' 258 registers in writes of at most 123 registers need at least 3
                             ' requests, since 2 × 123 = 246.
                             Assert.Equal(3, dngNumRequests)
                             For n As Integer = 0 To 129
                                 ' Clears each frame to 21 zero bytes, so any value seen
                                 ' afterwards must have come back from the meter.
                                 ActiveData(first + n).ByteValue = New Byte(20) {}
                             Next
                             dngNumRequests = 0
                             Assert.Equal("Ok", Startup.get_block_data(130, "Pri MA Disp1"))
                             ' With reads of at most 125 registers, 258 registers also need 3
                             ' requests, since 2 × 125 = 250.
                             Assert.Equal(3, dngNumRequests)
                             For n As Integer = 0 To 129
                                 ' Frames 64 and 129 are the one-register frames, so only their
                                 ' first two bytes can survive the round trip.
                                 If n = 64 Or n = 129 Then
                                     ' USE PRI MA / USE PRI V: one register, the low two bytes.
                                     Assert.Equal(BitConverter.ToUInt16(BitConverter.GetBytes(CSng(n * 1.5 - 7)), 0), BitConverter.ToUInt16(ActiveData(first + n).ByteValue, 0))
                                 Else
                                     Assert.Equal(CSng(n * 1.5 - 7), BitConverter.ToSingle(ActiveData(first + n).ByteValue, 0))
                                 End If
                             Next
                             ' Besides the bytes, the read also sets the text: frame 128 must read
                             ' CStr(185.0F).
                             Assert.Equal(CStr(CSng(128 * 1.5 - 7)), ActiveData(first + 128).StrValue)
                             Serial.MeterPort.Close()
                         End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Connection_menu_shows_Connected_and_OK_stores_the_choices()
        Using meter = Pair.StartMeter()
            UiThread.Run(Sub()
                             open_engine(247)
                             ' Opens the connection check from the start screen's menu while the
                             ' meter is answering.
                             Startup.ToolStripMenuItem1.PerformClick()
                             Assert.Equal("Connected", Serial.lblConnectStatus.Text)
                             Assert.Equal(Color.Green, Serial.panConnectDot.BackColor)
                             Assert.True(Serial.butOK.Enabled)
                             ' The stored BaudRate below equals the list index chosen here, not a
                             ' rate.
                             Serial.cboBaudRate.SelectedIndex = 6
                             Serial.butOK.PerformClick()
                             Assert.Equal(6, MVStartupState.BaudRate)
                             Assert.Equal(Pair.ProgramEnd, MVStartupState.SerPort)
                             Assert.False(Serial.Visible)
                             ' After OK, the dialog counts as closed and is hidden.
                             Assert.False(CommCheckisOpen)
                             Assert.True(Serial.check_meter_connection())
                             Serial.MeterPort.Close()
                         End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub No_answer_shows_No_Connection_with_CommError_8()
        Using meter = Pair.StartMeter()
            UiThread.Run(Sub()
                             ' The meter answers only to 247, so a request sent to 246 gets no
                             ' reply.
                             open_engine(246)
                             Startup.ToolStripMenuItem1.PerformClick()
                             Assert.Equal("No Connection", Serial.lblConnectStatus.Text)
                             Assert.False(Serial.butOK.Enabled)
                             Assert.Equal(8, Serial.CommError)
                             Assert.Equal(SerialSupport.SEND_STATUS.SS_IDLE, Serial.SendStatus)
                             ' Closing only hides the form, so the menu can open it again.
                             Serial.Close()
                             ' The three flags are combined with Or, so each one must be False.
                             Assert.False(Serial.IsDisposed Or Serial.Visible Or CommCheckisOpen)
                             Serial.MeterPort.Close()
                         End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Bad_CRC_and_exception_replies_end_in_a_comm_error()
        UiThread.Run(Sub()
                         open_engine(247)
                         ' With the timer off, comm_service runs only when this test calls it, so
                         ' each step of the exchange happens in a known order.
                         Startup.tmrCommService.Enabled = False
                         ' No MeterStandIn runs here; the test opens the meter end itself and
                         ' writes its replies byte by byte.
                         Using fakeMeter As New SerialPort(Pair.MeterEnd)
                             ' If the program sends no request within 2 s, ReadByte throws a
                             ' TimeoutException and the test fails.
                             fakeMeter.ReadTimeout = 2000
                             fakeMeter.Open()
                             ' A whole reply whose CRC's high byte is off by one (&H91 is right), then an exception reply.
                             For Each reply In {New Byte() {247, 3, 2, 0, 1, &HB1, &H92}, New Byte() {247, &H83, 2, &H20, &HC3}}
                                 ' A Modbus RTU read request has 8 bytes: address, function, a
                                 ' 2-byte start, a 2-byte quantity and a 2-byte CRC.
                                 Dim request(7) As Byte
                                 ' Queues a read of the MeterModelRes frame; the comm_service call
                                 ' after it sends the request.
                                 Serial.start_req(1, "MeterModelRes")
                                 Serial.comm_service()
                                 For n As Integer = 0 To 7
                                     request(n) = fakeMeter.ReadByte()
                                 Next
                                 ' Checks address 247, function 3, start 1 and quantity 1. The CRC
                                 ' bytes are left unchecked.
                                 Assert.Equal(New Byte() {247, 3, 0, 1, 0, 1}, request.Take(6).ToArray())
                                 fakeMeter.Write(reply, 0, reply.Length)
                                 ' Keeps servicing every 10 ms until the reply has been judged and
                                 ' SendStatus has left SS_WAIT_REPLY.
                                 Do While Serial.SendStatus = SerialSupport.SEND_STATUS.SS_WAIT_REPLY
                                     Serial.comm_service()
                                     Thread.Sleep(10)
                                 Loop
                                 Assert.Equal(SerialSupport.SEND_STATUS.SS_COMM_ERROR, Serial.SendStatus)
                                 ' Function 3 marks the bad-CRC reply; &H83, the Modbus exception
                                 ' form of function 3, marks the other.
                                 Assert.Equal(If(reply(1) = 3, SerialSupport.CE_CRC, SerialSupport.CE_EXCEPTION), CInt(Serial.CommError))
                                 ' Returns the engine to idle by hand before the second request is
                                 ' queued.
                                 Serial.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                             Next
                         End Using
                         Serial.MeterPort.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub A_received_input_mode_places_the_input_type()
        UiThread.Run(Sub()
                         MVUtilities.AppInit()
                         Dim i As Integer = get_dataframe_index("InputMode")
                         Dim j As Integer = get_dataframe_index("CHB InputMode")
                         ' Set before the received frames are processed and cleared at the end,
                         ' once the placements have been checked.
                         NoControlFix = True
                         ' Byte 1 is set before byte 0. The second step below changes only byte 1,
                         ' so byte 0 stays &H80.
                         ActiveData(i).ByteValue(1) = &H23 : ActiveData(i).ByteValue(0) = &H80
                         Serial.second_process(SerialSupport.XR_FLAG.REC_FLAG, i)
                         Assert.True(Config.radTCType.Checked)
                         Assert.Equal(1, Config.cboDegC_F.SelectedIndex)
                         Assert.Equal("TC Type", Config.lblSensorType.Text)
                         ActiveData(i).ByteValue(1) = &H45
                         Serial.second_process(SerialSupport.XR_FLAG.REC_FLAG, i)
                         Assert.Equal(2, Config.cboStarinRange.SelectedIndex)
                         Assert.True(Config.radRatioOff.Checked)
                         ActiveData(j).ByteValue(1) = &H11
                         ' The Ch B frame has its own index, and processing it sets the Ch B input
                         ' controls.
                         Serial.second_process(SerialSupport.XR_FLAG.REC_FLAG, j)
                         Assert.True(Config.radCHBCurrentInput.Checked)
                         NoControlFix = False
                     End Sub)
    End Sub
End Class
