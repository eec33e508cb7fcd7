''' <summary>
''' The Monitor screen: live readings of the three chosen items.
''' </summary>
Public Class MVMonitor
    Inherits Form

    Public PresetIndex As Integer
    Public PrecloseIndex As Integer
    Public PresetName As String = ""
    Public PrecloseName As String = ""
    Friend WithEvents txtMonPreset As New TextBox
    Friend WithEvents txtMonPreCls As New TextBox
    Friend WithEvents butSetTare As New Button
    Friend WithEvents butSetCHBTare As New Button
    Friend WithEvents tmrLogTimer As New Timer
End Class
