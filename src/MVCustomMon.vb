''' <summary>
''' Chooses the three items the Monitor screen shows.
''' </summary>
Public Class MVCustomMon
    Inherits Form

    Friend WithEvents cboMonItem_1 As New ComboBox
    Friend WithEvents cboMonItem_2 As New ComboBox
    Friend WithEvents cboMonItem_3 As New ComboBox

    Public Sub init_cust_mon(ByVal showItems As Boolean)
    End Sub
End Class
