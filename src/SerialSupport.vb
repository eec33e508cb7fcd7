Imports System.IO.Ports

''' <summary>
''' The "Serial Setup" form, and the holder of the serial port and the comm engine.
''' </summary>
Public Class SerialSupport
    Inherits Form

    Public Enum SEND_STATUS
        SS_IDLE
        SS_COMM_ERROR
    End Enum

    Public Enum XR_FLAG
        REC_FLAG
        XMIT_FLAG
    End Enum

    Public MeterPort As New SerialPort
    Public SendStatus As SEND_STATUS
    Public CommError As Short
    Public MonXD As Integer
    Public LastXmitDelay As Integer

    Friend WithEvents cboMeterID As New ComboBox
    Friend WithEvents cboBaudRate As New ComboBox
    Friend WithEvents cboParity As New ComboBox
    Friend WithEvents cboMonitorScanRate As New ComboBox
    Friend WithEvents txtXmitDelay As New TextBox
    Friend WithEvents txtCharTO As New TextBox
    Friend WithEvents butOK As New Button
    Friend WithEvents panConnectDot As New Panel
    Friend WithEvents lblConnectStatus As New Label

    Public Sub init_serial()
    End Sub

    Public Sub open_port()
    End Sub

    Public Sub set_baud_parity()
    End Sub

    Public Function test_port() As Boolean
        Return False
    End Function

    Public Function check_meter_connection() As Boolean
        Return False
    End Function

    Public Sub comm_service()
    End Sub

    Public Sub start_req(ByVal count As Integer, ByVal name As String)
    End Sub

    Public Sub send_data(ByVal count As Integer, ByVal name As String)
    End Sub

    Public Sub second_process(ByVal flag As XR_FLAG, ByVal index As UShort)
    End Sub
End Class
