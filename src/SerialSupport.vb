Imports System.IO.Ports

''' <summary>
''' The "Serial Setup" form, and the holder of the serial port and of the comm engine, a Modbus RTU
''' master. start_req and send_data only set a request up; comm_service, called every 10 ms by
''' MVStartup's timer, sends it as transactions of frames whose registers follow each other, collects
''' and checks each reply and stores what was read. A request ends with SendStatus SS_IDLE, or with
''' SS_COMM_ERROR and CommError set, which stays until the caller writes SS_IDLE back.
''' </summary>
Public Class SerialSupport

    Public Enum SEND_STATUS
        SS_IDLE
        SS_XMIT         ' the next transaction of the request is due to go out
        SS_WAIT_REPLY   ' a transaction is out and its reply is being collected
        SS_COMM_ERROR
    End Enum

    Public Enum XR_FLAG
        REC_FLAG
    End Enum

    ' CommError codes; 0 is no error.
    Public Const CE_PORT = 1            ' the port would not open, or a write or read on it failed
    Public Const CE_NO_FRAME = 2        ' the named frame is not in the register map
    Public Const CE_CRC = 3             ' the reply's CRC is wrong (or the reply stopped short)
    Public Const CE_BAD_REPLY = 4       ' the reply is from another address or function, or of the wrong size
    Public Const CE_EXCEPTION = 5       ' the meter answered with a Modbus exception
    Public Const CE_NO_ANSWER = 8       ' the meter did not answer

    Public SendStatus As SEND_STATUS
    Public CommError As Short
    ' How long (ms) the meter may take to start its reply, on top of its transmit delay.
    Public MonXD As Integer
    ' The meter's transmit delay (ms) in effect.
    Public LastXmitDelay As Integer

    Private ReqFunction As Byte         ' 3 = read holding registers, 16 = write multiple registers
    Private ReqIndex As Integer         ' the next frame of the request
    Private ReqEnd As Integer           ' one past the last frame of the request
    Private TxnFrames As New List(Of Integer)
    Private TxnRegCount As Integer
    Private RxFrame As New List(Of Byte)
    Private Clock As Stopwatch = Stopwatch.StartNew()
    Private SentTime As Long
    Private LastRxTime As Long

    ''' <summary>
    ''' Sets the port up from the saved state. AppInit has filled cboMeterID already; the form has
    ''' not been shown.
    ''' </summary>
    Public Sub init_serial()
        cboSerPort.Text = MVStartupState.SerPort
        cboBaudRate.SelectedIndex = MVStartupState.BaudRate
        cboParity.SelectedIndex = MVStartupState.Parity
        cboMonitorScanRate.SelectedIndex = MVStartupState.MonitorUpdateRate
        txtXmitDelay.Text = MVStartupState.XmitDelay
        txtCharTO.Text = MVStartupState.CharTO
        CurrentMeterAddr = MVStartupState.MeterAddr
        MonXD = 1000
        set_baud_parity()
    End Sub

    ''' <summary>
    ''' Opens MeterPort and sets ComPortReady; a failure leaves CE_PORT in CommError.
    ''' </summary>
    Public Sub open_port()
        CommError = 0
        Try
            If MeterPort.IsOpen Then MeterPort.Close()
            MeterPort.Open()
            ComPortReady = True
        Catch ex As Exception
            ComPortReady = False
            CommError = CE_PORT
        End Try
    End Sub

    ''' <summary>
    ''' Closes the port, puts the form's choices on it and opens it again.
    ''' </summary>
    Private Sub reopen_port()
        If MeterPort.IsOpen Then MeterPort.Close()
        set_baud_parity()
        open_port()
    End Sub

    ''' <summary>
    ''' Puts the port name (only while the port is closed), baud rate and parity chosen on the form
    ''' onto MeterPort.
    ''' </summary>
    Public Sub set_baud_parity()
        If Not MeterPort.IsOpen And cboSerPort.Text <> "" Then MeterPort.PortName = cboSerPort.Text
        MeterPort.BaudRate = CInt(cboBaudRate.SelectedItem)
        MeterPort.DataBits = 8
        Select Case cboParity.SelectedIndex
            Case 1
                MeterPort.Parity = Parity.Odd
                MeterPort.StopBits = StopBits.One
            Case 2
                MeterPort.Parity = Parity.Even
                MeterPort.StopBits = StopBits.One
            Case 3
                MeterPort.Parity = Parity.None
                MeterPort.StopBits = StopBits.Two
            Case Else
                MeterPort.Parity = Parity.None
                MeterPort.StopBits = StopBits.One
        End Select
    End Sub

    ''' <summary>
    ''' True when the port is open; otherwise tells the user, as the callers just return.
    ''' </summary>
    Public Function test_port() As Boolean
        If ComPortReady And MeterPort.IsOpen Then Return True
        frmActStat.action_status("Error - PC serial port is closed", 0)
        Return False
    End Function

    ''' <summary>
    ''' Reads the model register and waits for the outcome; True when the meter answered.
    ''' </summary>
    Public Function check_meter_connection() As Boolean
        start_req(1, "MeterModelRes")
        Do While SendStatus <> SEND_STATUS.SS_IDLE And SendStatus <> SEND_STATUS.SS_COMM_ERROR
            System.Windows.Forms.Application.DoEvents()
        Loop
        SendStatus = SEND_STATUS.SS_IDLE
        Return CommError = 0
    End Function

    ''' <summary>
    ''' Reads count frames of the register map from the named frame on.
    ''' </summary>
    Public Sub start_req(ByVal count As Integer, ByVal name As String)
        start_request(3, count, name)
    End Sub

    ''' <summary>
    ''' Writes count frames of the register map from the named frame on, from their ByteValue.
    ''' </summary>
    Public Sub send_data(ByVal count As Integer, ByVal name As String)
        start_request(16, count, name)
    End Sub

    Private Sub start_request(ByVal func As Byte, ByVal count As Integer, ByVal name As String)
        ReqFunction = func
        ReqIndex = get_dataframe_index(name)
        ReqEnd = ReqIndex + count
        CommError = 0
        If ReqIndex < 0 Then
            CommError = CE_NO_FRAME
            SendStatus = SEND_STATUS.SS_COMM_ERROR
        Else
            StartDataIndex = ReqIndex
            SendStatus = SEND_STATUS.SS_XMIT
        End If
    End Sub

    ''' <summary>
    ''' One step of the engine; it never waits.
    ''' </summary>
    Public Sub comm_service()
        Select Case SendStatus
            Case SEND_STATUS.SS_XMIT
                send_next()
            Case SEND_STATUS.SS_WAIT_REPLY
                collect_reply()
        End Select
    End Sub

    ''' <summary>
    ''' Sends the next transaction: the frames from ReqIndex on whose registers follow each other, up
    ''' to 125 registers read or 123 written. Reads pass over write-only frames, writes over
    ''' read-only ones, and both over frames with no register. With none left the request is done.
    ''' </summary>
    Private Sub send_next()
        Dim request As New List(Of Byte)
        Dim startReg, width, maxRegs As Integer
        Dim passOver As READ_WRITE

        If ReqFunction = 3 Then
            maxRegs = 125
            passOver = READ_WRITE.RW_WRITEONLY
        Else
            maxRegs = 123
            passOver = READ_WRITE.RW_READONLY
        End If
        TxnFrames.Clear()
        TxnRegCount = 0
        Do While ReqIndex < ReqEnd
            If ActiveTemplate(ReqIndex).Register > 0 And ActiveTemplate(ReqIndex).ReadWrite <> passOver Then
                width = frame_width(ReqIndex)
                If TxnFrames.Count = 0 Then
                    startReg = ActiveTemplate(ReqIndex).Register
                ElseIf ActiveTemplate(ReqIndex).Register <> startReg + TxnRegCount Or TxnRegCount + width > maxRegs Then
                    Exit Do
                End If
                TxnFrames.Add(ReqIndex)
                TxnRegCount = TxnRegCount + width
            End If
            ReqIndex = ReqIndex + 1
        Loop
        If TxnFrames.Count = 0 Then
            SendStatus = SEND_STATUS.SS_IDLE
            Exit Sub
        End If
        StartDataIndex = TxnFrames(0)

        request.Add(CurrentMeterAddr)
        request.Add(ReqFunction)
        request.Add(CByte(startReg >> 8))
        request.Add(CByte(startReg And &HFF))
        request.Add(CByte(TxnRegCount >> 8))
        request.Add(CByte(TxnRegCount And &HFF))
        If ReqFunction = 16 Then
            request.Add(CByte(TxnRegCount * 2))
            For Each frame As Integer In TxnFrames
                request.AddRange(frame_to_wire(frame))
            Next
        End If
        width = crc16(request.ToArray(), request.Count)
        request.Add(CByte(width And &HFF))
        request.Add(CByte(width >> 8))

        Try
            ' A late reply to an abandoned request must not be taken for this one.
            MeterPort.DiscardInBuffer()
            MeterPort.Write(request.ToArray(), 0, request.Count)
        Catch ex As Exception
            CommError = CE_PORT
            SendStatus = SEND_STATUS.SS_COMM_ERROR
            Exit Sub
        End Try
        write_com_log(request.ToArray(), "Xmit", request.Count)
        dngNumRequests = dngNumRequests + 1
        dbgBytesSent = dbgBytesSent + request.Count
        RxFrame.Clear()
        ' The wait for the answer starts once the request is out (11 bits a byte).
        SentTime = Clock.ElapsedMilliseconds + request.Count * 11000 \ MeterPort.BaudRate
        SendStatus = SEND_STATUS.SS_WAIT_REPLY
    End Sub

    ''' <summary>
    ''' Takes in what has arrived. The reply is checked once it is as long as expected, or when the
    ''' bytes stop for longer than the byte time out; no byte within the transmit delay plus MonXD
    ''' is no answer.
    ''' </summary>
    Private Sub collect_reply()
        Dim expected As Integer
        Dim buf() As Byte
        Dim reply() As Byte
        Dim n As Integer

        Try
            n = MeterPort.BytesToRead
            If n > 0 Then
                ReDim buf(n - 1)
                n = MeterPort.Read(buf, 0, n)
                RxFrame.AddRange(buf.Take(n))
                LastRxTime = Clock.ElapsedMilliseconds
            End If
        Catch ex As Exception
            CommError = CE_PORT
            SendStatus = SEND_STATUS.SS_COMM_ERROR
            Exit Sub
        End Try

        If RxFrame.Count = 0 Then
            If Clock.ElapsedMilliseconds - SentTime > LastXmitDelay + MonXD Then
                CommError = CE_NO_ANSWER
                SendStatus = SEND_STATUS.SS_COMM_ERROR
            End If
            Exit Sub
        End If

        expected = IIf(ReqFunction = 3, 5 + 2 * TxnRegCount, 8)
        If RxFrame.Count >= 2 AndAlso (RxFrame(1) And &H80) <> 0 Then expected = 5
        If RxFrame.Count < expected Then
            ' A gap is measured from one arrival to the next, so a byte's time and the timer's
            ' 10 ms step are added to the byte time out.
            If Clock.ElapsedMilliseconds - LastRxTime <= MVStartupState.CharTO + 10 + 11000 \ MeterPort.BaudRate Then Exit Sub
            expected = RxFrame.Count
        End If
        reply = RxFrame.GetRange(0, expected).ToArray()
        write_com_log(reply, "Rec", reply.Length)
        dbgRecCount = dbgRecCount + 1

        If reply.Length < 4 OrElse crc16(reply, reply.Length - 2) <> reply(reply.Length - 2) + 256 * reply(reply.Length - 1) Then
            CommError = CE_CRC
        ElseIf reply(0) <> CurrentMeterAddr Or (reply(1) And &H7F) <> ReqFunction Then
            CommError = CE_BAD_REPLY
        ElseIf (reply(1) And &H80) <> 0 Then
            CommError = CE_EXCEPTION
        ElseIf ReqFunction = 3 AndAlso reply(2) <> 2 * TxnRegCount Then
            CommError = CE_BAD_REPLY
        End If
        If CommError <> 0 Then
            SendStatus = SEND_STATUS.SS_COMM_ERROR
            Exit Sub
        End If
        If ReqFunction = 3 Then store_reply(reply)
        SendStatus = SEND_STATUS.SS_XMIT
    End Sub

    Private Function frame_width(ByVal frame As Integer) As Integer
        Return register_width(ActiveTemplate(frame).DataFormat)
    End Function

    ''' <summary>
    ''' A frame's registers as they go on the wire: each register high byte first, and the high word
    ''' of a 32-bit value first. ByteValue holds the value low byte first; missing bytes count as 0.
    ''' </summary>
    Private Function frame_to_wire(ByVal frame As Integer) As Byte()
        Dim b(3) As Byte
        Array.Copy(ActiveData(frame).ByteValue, b, Math.Min(4, ActiveData(frame).ByteValue.Length))
        If frame_width(frame) = 2 Then Return New Byte() {b(3), b(2), b(1), b(0)}
        Return New Byte() {b(1), b(0)}
    End Function

    ''' <summary>
    ''' Puts the registers of a read reply into the transaction's frames: ByteValue low byte first,
    ''' and StrValue as the number's text, or for DT_STRING the register's two characters.
    ''' </summary>
    Private Sub store_reply(ByVal reply() As Byte)
        Dim pos As Integer = 3
        Dim b() As Byte

        For Each frame As Integer In TxnFrames
            ' A copy, as frames may share one array (read_deafult_file assigns arrays).
            If ActiveData(frame).ByteValue Is Nothing Then ReDim b(3) Else b = ActiveData(frame).ByteValue.Clone()
            If b.Length < 4 Then ReDim Preserve b(3)
            If frame_width(frame) = 2 Then
                b(3) = reply(pos) : b(2) = reply(pos + 1) : b(1) = reply(pos + 2) : b(0) = reply(pos + 3)
            Else
                b(1) = reply(pos) : b(0) = reply(pos + 1)
            End If
            pos = pos + 2 * frame_width(frame)
            ActiveData(frame).ByteValue = b
            ' As read_deafult_file does for a file, the revision the Configure screen shows.
            If ActiveTemplate(frame).Name = "IntFmwrRev_1" Then IntSfwrRev = BitConverter.ToInt16(b, 0)
            Select Case ActiveTemplate(frame).DataFormat
                Case DATA_TYPES.DT_FLOAT
                    ActiveData(frame).StrValue = CStr(BitConverter.ToSingle(b, 0))
                Case DATA_TYPES.DT_LONG
                    ActiveData(frame).StrValue = CStr(BitConverter.ToInt32(b, 0))
                Case DATA_TYPES.DT_ULONG
                    ActiveData(frame).StrValue = CStr(BitConverter.ToUInt32(b, 0))
                Case DATA_TYPES.DT_INT
                    ActiveData(frame).StrValue = CStr(BitConverter.ToInt16(b, 0))
                Case DATA_TYPES.DT_STRING
                    ActiveData(frame).StrValue = (Chr(b(1)) & Chr(b(0))).Replace(Chr(0), "")
                Case Else
                    ActiveData(frame).StrValue = CStr(BitConverter.ToUInt16(b, 0))
            End Select
        Next
    End Sub

    ''' <summary>
    ''' CRC-16 of Modbus (start &amp;HFFFF, reflected polynomial &amp;HA001); sent low byte first.
    ''' </summary>
    Private Function crc16(ByVal data() As Byte, ByVal count As Integer) As Integer
        Dim crc As Integer = &HFFFF
        Dim i, bit As Integer

        For i = 0 To count - 1
            crc = crc Xor data(i)
            For bit = 1 To 8
                If (crc And 1) <> 0 Then
                    crc = (crc >> 1) Xor &HA001
                Else
                    crc = crc >> 1
                End If
            Next
        Next
        Return crc
    End Function

    ''' <summary>
    ''' Places a received InputMode or CHB InputMode on the Configure screen's input-type controls.
    ''' The high byte is the input type: &amp;H11 current, 0 voltage, &amp;H80 pulse, &amp;H22 RTD,
    ''' &amp;H23 thermocouple, &amp;H40 to &amp;H4F strain (bits 1-2 range, bit 0 ratio off). For RTD and
    ''' thermocouple the low byte holds the sensor type in its low nibble and °F in bit 7.
    ''' </summary>
    Public Sub second_process(ByVal flag As XR_FLAG, ByVal index As UShort)
        Dim mode As Byte = ActiveData(index).ByteValue(1)
        Dim sensor As Byte = ActiveData(index).ByteValue(0)

        With MVConfig
            If ActiveTemplate(index).Name = "CHB InputMode" Then
                Select Case mode
                    Case &H11
                        .radCHBCurrentInput.Checked = True
                    Case &H0
                        .radCHBVoltageInput.Checked = True
                    Case &H80
                        .radCHBPulseIn.Checked = True
                End Select
                Exit Sub
            End If
            Select Case mode
                Case &H11
                    .radCurrentInput.Checked = True
                Case &H0
                    .radVoltageInput.Checked = True
                Case &H80
                    .radPulseIn.Checked = True
                Case &H22
                    .radRTDType.Checked = True
                    set_cbo_index(.cboRTDType, (sensor And &HF) - 9)
                    .cboRTDType.Enabled = True : .cboRTDType.Visible = True
                    .cboTCType.Enabled = False : .cboTCType.Visible = False
                    .lblSensorType.Text = "RTD Type"
                    set_cbo_index(.cboDegC_F, IIf((sensor And &H80) <> 0, 1, 0))
                Case &H23
                    .radTCType.Checked = True
                    set_cbo_index(.cboTCType, sensor And &HF)
                    .cboTCType.Enabled = True : .cboTCType.Visible = True
                    .cboRTDType.Enabled = False : .cboRTDType.Visible = False
                    .lblSensorType.Text = "TC Type"
                    set_cbo_index(.cboDegC_F, IIf((sensor And &H80) <> 0, 1, 0))
                Case &H40 To &H4F
                    set_cbo_index(.cboStarinRange, (mode And &H6) \ 2)
                    If (mode And &H1) <> 0 Then
                        .radRatioOff.Checked = True
                    Else
                        .radRatioOn.Checked = True
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Tries the port, address, baud rate and parity picked on the form, and shows whether a meter
    ''' answers; OK is enabled only then.
    ''' </summary>
    Private Sub butConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConnect.Click
        butConnect.Enabled = False
        CurrentMeterAddr = cboMeterID.SelectedIndex + 1
        reopen_port()
        If ComPortReady AndAlso check_meter_connection() Then
            butOK.Enabled = True
            panConnectDot.BackColor = Color.Green
            lblConnectStatus.Text = "Connected"
        Else
            butOK.Enabled = False
            panConnectDot.BackColor = Color.Red
            lblConnectStatus.Text = "No Connection"
        End If
        butConnect.Enabled = True
    End Sub

    ''' <summary>
    ''' Stores the choices into the saved state (the lists as positions), reopens the port with them
    ''' and hides the form.
    ''' </summary>
    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        MVStartupState.SerPort = cboSerPort.Text
        MVStartupState.MeterAddr = cboMeterID.SelectedIndex + 1
        MVStartupState.BaudRate = cboBaudRate.SelectedIndex
        MVStartupState.Parity = cboParity.SelectedIndex
        MVStartupState.XmitDelay = Val(txtXmitDelay.Text)
        MVStartupState.CharTO = Val(txtCharTO.Text)
        MVStartupState.MonitorUpdateRate = cboMonitorScanRate.SelectedIndex
        CurrentMeterAddr = MVStartupState.MeterAddr
        LastXmitDelay = MVStartupState.XmitDelay
        reopen_port()
        MeterConnected = ComPortReady
        Me.Visible = False
        CommCheckisOpen = False
    End Sub

    ''' <summary>
    ''' Closing only hides the form, so the engine's state lives on and the Connection menu can open
    ''' it again; the saved choices are put back on the form and the port.
    ''' </summary>
    Private Sub SerialSupport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason <> CloseReason.UserClosing Then Exit Sub
        e.Cancel = True
        Me.Visible = False
        setup_serial_screen()
        cboSerPort.Text = MVStartupState.SerPort
        reopen_port()
        CommCheckisOpen = False
    End Sub

    ''' <summary>
    ''' The port list is read each time it drops down, so a port added since shows.
    ''' </summary>
    Private Sub cboSerPort_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSerPort.DropDown
        Dim portName As String = cboSerPort.Text
        cboSerPort.Items.Clear()
        cboSerPort.Items.AddRange(SerialPort.GetPortNames())
        cboSerPort.Text = portName
    End Sub
End Class
