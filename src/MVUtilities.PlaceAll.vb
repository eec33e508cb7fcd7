' Copies the active template's register values onto the configuration and monitor forms. First
' every register whose print group matches the current meter type mask is placed on screen, with
' NoControlFix raised only for those two loops. Then the decimal-point combo boxes are set for the
' meter type, the tare buttons are coloured from their stored flags, and enable_disable_totals
' runs last.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports Microsoft.Office.Interop

Partial Module MVUtilities

#Region "Place the data in template into Form"

    Public Sub place_all()
        Dim Ix As Integer
        Dim ClickOption As Byte
        NoControlFix = True

        For Ix = 1 To MaxRegisters + ScaleRegisters - 1
            ' PrintGroup And MeterTypeMask is a bitwise test, so a register is placed when it
            ' shares any bit with the mask.
            If ActiveTemplate(Ix).PrintGroup And MeterTypeMask Then
                place_data_on_screen(Ix)
            End If
        Next Ix

        ' The read-only registers are a separate index range and get the same mask test.
        For Ix = StartROnly To EndROnly
            If ActiveTemplate(Ix).PrintGroup And MeterTypeMask Then
                place_data_on_screen(Ix)
            End If
        Next Ix

        NoControlFix = False
        Ix = get_dataframe_index("RateDP")
        If MeterType_TEMP() Then
            ClickOption = ActiveData(Ix).ByteValue(0)
            ' A stored value of 5 becomes combo index 1, while 0 and 1 pass through unchanged.
            If ClickOption > 1 Then ClickOption = ClickOption - 4
            set_cbo_index(MVConfig.cboTempDP, ClickOption)
        Else
            set_cbo_index(MVConfig.cboRateDP, ActiveData(Ix).ByteValue(0))
        End If

        ' Dual meters set their channel B and C rate combos in place of the PV2 combo.
        If MeterType_DUAL() Then
            Ix = get_dataframe_index("CHB RateDP")
            set_cbo_index(MVConfig.cboCHBRateDP, ActiveData(Ix).ByteValue(0))
            Ix = get_dataframe_index("CHC RateDP")
            set_cbo_index(MVConfig.cboCHCDP, ActiveData(Ix).ByteValue(0))
        Else
            Ix = get_dataframe_index("PV2DP")
            set_cbo_index(MVConfig.cboPV2DP, ActiveData(Ix).ByteValue(0))
        End If

        If MeterType_TOTAL() Then
            Ix = get_dataframe_index("TotalDP")
            set_cbo_index(MVConfig.cboTotalDP, ActiveData(Ix).ByteValue(0))
            Ix = get_dataframe_index("GTotalDP")
            set_cbo_index(MVConfig.cboGrandTotalDP, ActiveData(Ix).ByteValue(0))

            If MeterType_DUAL() Then
                Ix = get_dataframe_index("CHB TotalDP")
                set_cbo_index(MVConfig.cboCHBTotalDP, ActiveData(Ix).ByteValue(0))
                Ix = get_dataframe_index("CHB GTotalDP")
                set_cbo_index(MVConfig.cboCHBGrandTotalDP, ActiveData(Ix).ByteValue(0))
            End If
        End If

        Ix = get_dataframe_index("Tare Set")
        If ActiveData(Ix).ByteValue(0) Then
            MVMonitor.butSetTare.BackColor = System.Drawing.Color.LightGreen
        Else
            MVMonitor.butSetTare.BackColor = System.Drawing.Color.Transparent
        End If

        Ix = get_dataframe_index("CHB Tare Set")
        ' Any nonzero first byte counts as tare set and turns the button light green.
        If ActiveData(Ix).ByteValue(0) Then
            MVMonitor.butSetCHBTare.BackColor = System.Drawing.Color.LightGreen
        Else
            MVMonitor.butSetCHBTare.BackColor = System.Drawing.Color.Transparent
        End If

        enable_disable_totals()

    End Sub

#End Region

End Module
