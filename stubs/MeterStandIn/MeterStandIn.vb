Imports System.IO.Ports

''' <summary>
''' Stand-in for the panel meter (a device, not part of the program). It opens one end of a serial
''' port pair and answers Modbus RTU requests for its slave address: read holding registers (03)
''' and write multiple registers (16), from a memory of 65536 registers that starts at 0 and is
''' seeded from a file of "register=value" lines (a value is a number, &amp;H hex, or two
''' characters in quotes for one DT_STRING register). What is written is read back later, except that
''' &amp;HFF00 written on its own to one register, which is how the program sends its Meter Defaults
''' command, puts every register back to the seed, as a factory reset. A request with a bad CRC or for
''' another address gets no answer, as on a real bus.
''' Start: mono MeterStandIn.exe PORT ADDRESS [SEEDFILE]
''' </summary>
Module MeterStandIn
    Private Registers(65535) As UShort
    Private Address As Byte
    Private SeedFile As String = ""

    Sub Main(ByVal args() As String)
        Dim port As New SerialPort(args(0), 9600, Parity.None, 8, StopBits.One)
        Dim request As New List(Of Byte)
        Dim buf(511) As Byte
        Dim n As Integer

        Address = CByte(args(1))
        If args.Length > 2 Then SeedFile = args(2)
        load_seed()
        port.ReadTimeout = 50
        port.Open()
        Console.WriteLine("Meter stand-in: address " & Address & " on " & args(0))
        Do
            Try
                n = port.Read(buf, 0, buf.Length)
            Catch ex As TimeoutException
                ' A silence ends whatever was received.
                If request.Count > 0 Then answer(port, request.ToArray())
                request.Clear()
                Continue Do
            End Try
            For i As Integer = 0 To n - 1
                request.Add(buf(i))
            Next
            If request_complete(request) Then
                answer(port, request.ToArray())
                request.Clear()
            End If
        Loop
    End Sub

    Private Sub load_seed()
        Array.Clear(Registers, 0, Registers.Length)
        If SeedFile = "" Then Return
        For Each line As String In File.ReadAllLines(SeedFile)
            Dim eqPos As Integer = line.IndexOf("="c)
            If line.Trim().StartsWith("#") Or eqPos < 1 Then Continue For
            Dim reg As Integer = CInt(line.Substring(0, eqPos).Trim())
            Dim value As String = line.Substring(eqPos + 1).Trim()
            If value.StartsWith("""") Then
                value = value.Trim(""""c).PadRight(2, Chr(0))
                Registers(reg) = CUShort(Asc(value(0)) * 256 + Asc(value(1)))
            Else
                Registers(reg) = CUShort(Val(value))
            End If
        Next
    End Sub

    Private Function request_complete(ByVal request As List(Of Byte)) As Boolean
        If request.Count < 8 Then Return False
        If request(1) = 16 Then Return request.Count >= 9 AndAlso request.Count >= 9 + request(6)
        Return True
    End Function

    Private Sub answer(ByVal port As SerialPort, ByVal request() As Byte)
        Dim reply As New List(Of Byte)
        Dim start, count As Integer

        If request.Length < 4 OrElse crc16(request, request.Length - 2) <> request(request.Length - 2) + request(request.Length - 1) * 256 Then Return
        If request(0) <> Address Then Return
        reply.Add(Address)
        start = request(2) * 256 + request(3)
        count = request(4) * 256 + request(5)
        If request(1) = 3 Then
            If count < 1 Or count > 125 Or start + count > 65536 Then
                reply.AddRange(New Byte() {&H83, 3})
            Else
                reply.AddRange(New Byte() {3, CByte(count * 2)})
                For reg As Integer = start To start + count - 1
                    reply.Add(CByte(Registers(reg) >> 8))
                    reply.Add(CByte(Registers(reg) And &HFF))
                Next
            End If
        ElseIf request(1) = 16 Then
            If count < 1 Or count > 123 Or start + count > 65536 Or request(6) <> count * 2 Then
                reply.AddRange(New Byte() {&H90, 3})
            Else
                For i As Integer = 0 To count - 1
                    Registers(start + i) = CUShort(request(7 + 2 * i) * 256 + request(8 + 2 * i))
                Next
                reply.AddRange(New Byte() {16, request(2), request(3), request(4), request(5)})
                If count = 1 And Registers(start) = &HFF00 Then load_seed()
            End If
        Else
            reply.AddRange(New Byte() {CByte(request(1) Or &H80), 1})
        End If
        Dim crc As Integer = crc16(reply.ToArray(), reply.Count)
        reply.Add(CByte(crc And &HFF))
        reply.Add(CByte(crc >> 8))
        port.Write(reply.ToArray(), 0, reply.Count)
    End Sub

    Private Function crc16(ByVal data() As Byte, ByVal count As Integer) As Integer
        Dim crc As Integer = &HFFFF
        For i As Integer = 0 To count - 1
            crc = crc Xor data(i)
            For bit As Integer = 1 To 8
                If (crc And 1) <> 0 Then crc = (crc >> 1) Xor &HA001 Else crc = crc >> 1
            Next
        Next
        Return crc
    End Function
End Module
