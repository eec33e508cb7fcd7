' Lays out the general-settings area of the MVConfig form for one of three function-settings
' modes: filtering, sampling or calibration. Each mode shows and enables its own labels and inputs
' and stacks them in one column. Row positions are whole multiples of a unit derived from the
' height of panAdvProg, so the layout scales with that panel. In dual-meter mode the
' second-channel (CHB) controls are added and the rounding controls move into panGenSettings,
' which is placed just below tabGenSettings. Each branch sets the heights of tabGenSettings and
' panGenSettings to fit the rows it used.
Partial Module MVUtilities

#Region " Global Code Variables "

#End Region ' Global Code Variables


#Region " Local Utility Functions "
    ''' <summary>
    ''' locSelect is matched against FUNC_SETTINGS_TYPES values, and any other value leaves every
    ''' control unchanged. The routine only ever shows and enables controls; the one thing it hides
    ''' is panGenSettings, in the two dual-meter branches where RegMapRev equals 1. Controls shown
    ''' earlier for another mode keep their state.
    ''' </summary>
    Public Sub set_GenSettings_frame(ByVal locSelect As Byte)
        ' x is the shared left edge and y is the row unit; every Location below is (x, y * n).
        ' Both are Single, and they are narrowed to whole pixels when passed to Point.
        Dim x As Single
        Dim y As Single

        ' Set top (y) for every control
        y = MVConfig.panAdvProg.Height * (30 / 870)
        ' Set left (x) for every control, based on MeterType (Single or Dual)
        If MeterType_DUAL() Then
            ' The left margin scales with panAdvProg width, a little narrower for dual meters. At
            ' a width of 1275 it comes to 20 px for dual and 25 px for single.
            x = MVConfig.panAdvProg.Width * (20 / 1275)
        Else
            x = MVConfig.panAdvProg.Width * (25 / 1275)
        End If

        ' Rows follow a label/input rhythm: a label at row n, its input at n + 1, then a skipped
        ' row before the next pair. With y = 30, for example, label rows 1, 4 and 7 land at 30,
        ' 120 and 210, and their inputs at 60, 150 and 240.
        Select Case locSelect
            Case FUNC_SETTINGS_TYPES.FILTERING
                ' Show only the filter related controls
                MVConfig.lblFilterValue.Visible = True
                MVConfig.lblFilterValue.Enabled = True
                ' With panAdvProg at 870 high, y is 30, so this label sits 30 px down and its
                ' input 60 px down.
                MVConfig.lblFilterValue.Location = New Point(x, y * 1)
                MVConfig.txtFilterValue.Visible = True
                MVConfig.txtFilterValue.Enabled = True
                MVConfig.txtFilterValue.Location = New Point(x, y * 2)
                MVConfig.lblBypass.Visible = True
                MVConfig.lblBypass.Enabled = True
                MVConfig.lblBypass.Location = New Point(x, y * 4)
                MVConfig.txtBypass.Visible = True
                MVConfig.txtBypass.Enabled = True
                MVConfig.txtBypass.Location = New Point(x, y * 5)
                MVConfig.lblCutoff.Visible = True
                MVConfig.lblCutoff.Enabled = True
                MVConfig.lblCutoff.Location = New Point(x, y * 7)
                MVConfig.txtCutoff.Visible = True
                MVConfig.txtCutoff.Enabled = True
                MVConfig.txtCutoff.Location = New Point(x, y * 8)

                ' The tab height must be set before any branch below computes panGenSettings.Top
                ' from it. Otherwise the panel would be placed against the old height.
                MVConfig.tabGenSettings.Height = y * 12

                ' On single meters the rounding controls continue the same column after the cutoff
                ' rows. On dual meters they move into panGenSettings.
                If Not MeterType_DUAL() Then
                    ' Rounding controls appear only when RegMapRev is not 1.
                    If RegMapRev <> 1 Then
                        MVConfig.lblRounding.Visible = True
                        MVConfig.lblRounding.Enabled = True
                        MVConfig.lblRounding.Location = New Point(x, y * 10)
                        MVConfig.cboRounding.Visible = True
                        MVConfig.cboRounding.Enabled = True
                        MVConfig.cboRounding.Location = New Point(x, y * 11)

                        ' With y = 30 the rounding rows land at 300 and 330, and the panel is made
                        ' 420 high.
                        MVConfig.panGenSettings.Height = y * 14
                    Else
                        ' Without rounding the panel height still covers the rows through row 8,
                        ' at 11 units.
                        MVConfig.panGenSettings.Height = y * 11
                    End If
                Else
                    ' Show the CHB filter related controls
                    MVConfig.lblCHBFilterValue.Visible = True
                    MVConfig.lblCHBFilterValue.Enabled = True
                    ' The second-channel controls reuse exactly the same x and row multiples as
                    ' the first-channel ones above.
                    MVConfig.lblCHBFilterValue.Location = New Point(x, y * 1)
                    MVConfig.txtCHBFilterValue.Visible = True
                    MVConfig.txtCHBFilterValue.Enabled = True
                    MVConfig.txtCHBFilterValue.Location = New Point(x, y * 2)
                    MVConfig.lblCHBBypass.Visible = True
                    MVConfig.lblCHBBypass.Enabled = True
                    MVConfig.lblCHBBypass.Location = New Point(x, y * 4)
                    MVConfig.txtCHBBypass.Visible = True
                    MVConfig.txtCHBBypass.Enabled = True
                    MVConfig.txtCHBBypass.Location = New Point(x, y * 5)
                    MVConfig.lblCHBCutoff.Visible = True
                    MVConfig.lblCHBCutoff.Enabled = True
                    MVConfig.lblCHBCutoff.Location = New Point(x, y * 7)
                    MVConfig.txtCHBCutoff.Visible = True
                    MVConfig.txtCHBCutoff.Enabled = True
                    MVConfig.txtCHBCutoff.Location = New Point(x, y * 8)

                    ' When rounding is present, the panel is first moved under the tab and then
                    ' its rows restart at 1. With y = 30 and a tab height of 360, the panel top
                    ' becomes tab.Top + 350, which overlaps the tab by 10 px.
                    If RegMapRev <> 1 Then
                        ' Show the rounding controls
                        MVConfig.panGenSettings.Top = MVConfig.tabGenSettings.Top + MVConfig.tabGenSettings.Height - 10

                        MVConfig.lblRounding.Visible = True
                        MVConfig.lblRounding.Enabled = True
                        MVConfig.lblRounding.Location = New Point(x, y * 1)
                        MVConfig.cboRounding.Visible = True
                        MVConfig.cboRounding.Enabled = True
                        MVConfig.cboRounding.Location = New Point(x, y * 2)

                        ' Four units hold the single rounding pair: the label at row 1, the combo
                        ' at row 2, plus margin.
                        MVConfig.panGenSettings.Height = y * 4
                    Else
                        ' With no rounding rows to show in dual mode, the whole panel is hidden
                        ' and disabled rather than resized.
                        MVConfig.panGenSettings.Visible = False
                        MVConfig.panGenSettings.Enabled = False
                    End If
                End If

            Case FUNC_SETTINGS_TYPES.SAMPLING
                ' Show only the sample scheduling related controls
                MVConfig.lblFilterValue.Visible = True
                MVConfig.lblFilterValue.Enabled = True
                ' In this mode the filter label uses y directly, which is the same as row 1.
                MVConfig.lblFilterValue.Location = New Point(x, y)
                MVConfig.txtFilterValue.Visible = True
                MVConfig.txtFilterValue.Enabled = True
                MVConfig.txtFilterValue.Location = New Point(x, y * 2)
                MVConfig.radHighSpeed.Visible = True
                MVConfig.radHighSpeed.Enabled = True
                MVConfig.radHighSpeed.Location = New Point(x, y * 4 + 5)  ' Add 5 for checkbox
                MVConfig.lblCutoff.Visible = True
                MVConfig.lblCutoff.Enabled = True
                MVConfig.lblCutoff.Location = New Point(x, y * 6)
                MVConfig.txtCutoff.Visible = True
                MVConfig.txtCutoff.Enabled = True
                MVConfig.txtCutoff.Location = New Point(x, y * 7)

                ' Dual sampling sets the tab height and places the gate and rounding rows from row
                ' 1 again, with panGenSettings moved below the tab. Single sampling leaves the tab
                ' height as it is and continues the gate rows at 9 onward.
                If MeterType_DUAL() Then
                    ' Show the sample scheduling related controls
                    MVConfig.lblCHBFilterValue.Visible = True
                    MVConfig.lblCHBFilterValue.Enabled = True
                    MVConfig.lblCHBFilterValue.Location = New Point(x, y)
                    MVConfig.txtCHBFilterValue.Visible = True
                    MVConfig.txtCHBFilterValue.Enabled = True
                    MVConfig.txtCHBFilterValue.Location = New Point(x, y * 2)
                    MVConfig.radCHBHighSpeed.Visible = True
                    MVConfig.radCHBHighSpeed.Enabled = True
                    MVConfig.radCHBHighSpeed.Location = New Point(x, y * 4 + 5)  ' Add 5 for checkbox
                    MVConfig.lblCHBCutoff.Visible = True
                    MVConfig.lblCHBCutoff.Enabled = True
                    MVConfig.lblCHBCutoff.Location = New Point(x, y * 6)
                    MVConfig.txtCHBCutoff.Visible = True
                    MVConfig.txtCHBCutoff.Enabled = True
                    MVConfig.txtCHBCutoff.Location = New Point(x, y * 7)

                    ' With y = 30 the tab height comes to 330, which covers the input at row 7
                    ' (210) plus margin.
                    MVConfig.tabGenSettings.Height = y * 11

                    MVConfig.lblLowGate.Visible = True
                    MVConfig.lblLowGate.Enabled = True
                    ' The gate rows restart at y, the same offsets as the filter rows above, so
                    ' they rely on a different parent or region than those rows.
                    MVConfig.lblLowGate.Location = New Point(x, y)
                    MVConfig.txtLowGate.Visible = True
                    MVConfig.txtLowGate.Enabled = True
                    MVConfig.txtLowGate.Location = New Point(x, y * 2)
                    MVConfig.lblHighGate.Visible = True
                    MVConfig.lblHighGate.Enabled = True
                    MVConfig.lblHighGate.Location = New Point(x, y * 4)
                    MVConfig.txtHighGate.Visible = True
                    MVConfig.txtHighGate.Enabled = True
                    MVConfig.txtHighGate.Location = New Point(x, y * 5)

                    ' Here rounding follows the gate pairs at rows 7 and 8, and the panel grows
                    ' from 8 to 11 units to hold them.
                    If RegMapRev <> 1 Then
                        ' Show the Rounding related controls
                        MVConfig.lblRounding.Visible = True
                        MVConfig.lblRounding.Enabled = True
                        MVConfig.lblRounding.Location = New Point(x, y * 7)
                        MVConfig.cboRounding.Visible = True
                        MVConfig.cboRounding.Enabled = True
                        MVConfig.cboRounding.Location = New Point(x, y * 8)

                        MVConfig.panGenSettings.Height = y * 11
                    Else
                        MVConfig.panGenSettings.Height = y * 8
                    End If

                    MVConfig.panGenSettings.Top = MVConfig.tabGenSettings.Top + MVConfig.tabGenSettings.Height - 10
                Else
                    ' Show the Gating related controls
                    MVConfig.lblLowGate.Visible = True
                    MVConfig.lblLowGate.Enabled = True
                    ' In single sampling the gate pairs take rows 9–10 and 12–13, continuing below
                    ' the cutoff pair at 6–7.
                    MVConfig.lblLowGate.Location = New Point(x, y * 9)
                    MVConfig.txtLowGate.Visible = True
                    MVConfig.txtLowGate.Enabled = True
                    MVConfig.txtLowGate.Location = New Point(x, y * 10)
                    MVConfig.lblHighGate.Visible = True
                    MVConfig.lblHighGate.Enabled = True
                    MVConfig.lblHighGate.Location = New Point(x, y * 12)
                    MVConfig.txtHighGate.Visible = True
                    MVConfig.txtHighGate.Enabled = True
                    MVConfig.txtHighGate.Location = New Point(x, y * 13)

                    If RegMapRev <> 1 Then
                        ' Show the Rounding related controls
                        MVConfig.lblRounding.Visible = True
                        MVConfig.lblRounding.Enabled = True
                        MVConfig.lblRounding.Location = New Point(x, y * 15)
                        MVConfig.cboRounding.Visible = True
                        MVConfig.cboRounding.Enabled = True
                        MVConfig.cboRounding.Location = New Point(x, y * 16)

                        ' With rounding at rows 15 and 16, the height is 19 units; with y = 30
                        ' that is 570 px.
                        MVConfig.panGenSettings.Height = y * 19
                    Else
                        MVConfig.panGenSettings.Height = y * 16
                    End If

                End If

            ' Calibration repeats the filtering layout but swaps the cutoff pair for an adjust
            ' pair. It also adds an RTD total pair at rows 10 and 11.
            Case FUNC_SETTINGS_TYPES.CALIBRATION
                ' Show only the Calibration related controls
                MVConfig.lblFilterValue.Visible = True
                MVConfig.lblFilterValue.Enabled = True
                MVConfig.lblFilterValue.Location = New Point(x, y * 1)
                MVConfig.txtFilterValue.Visible = True
                MVConfig.txtFilterValue.Enabled = True
                MVConfig.txtFilterValue.Location = New Point(x, y * 2)
                MVConfig.lblBypass.Visible = True
                MVConfig.lblBypass.Enabled = True
                MVConfig.lblBypass.Location = New Point(x, y * 4)
                MVConfig.txtBypass.Visible = True
                MVConfig.txtBypass.Enabled = True
                MVConfig.txtBypass.Location = New Point(x, y * 5)
                MVConfig.lblAdjust.Visible = True
                MVConfig.lblAdjust.Enabled = True
                MVConfig.lblAdjust.Location = New Point(x, y * 7)
                MVConfig.txtAdjust.Visible = True
                MVConfig.txtAdjust.Enabled = True
                MVConfig.txtAdjust.Location = New Point(x, y * 8)

                MVConfig.lblRTDTotal.Visible = True
                MVConfig.lblRTDTotal.Enabled = True
                MVConfig.lblRTDTotal.Location = New Point(x, y * 10)
                MVConfig.txtRTDTotal.Visible = True
                MVConfig.txtRTDTotal.Enabled = True
                MVConfig.txtRTDTotal.Location = New Point(x, y * 11)

                ' Fifteen units leaves room below the RTD input at row 11, for example 450 px when
                ' y is 30.
                MVConfig.tabGenSettings.Height = y * 15

                ' The split mirrors filtering: on single meters rounding continues the column at
                ' rows 13 and 14, and on dual meters it moves into panGenSettings.
                If Not MeterType_DUAL() Then
                    If RegMapRev <> 1 Then
                        ' Show the Rounding related controls
                        MVConfig.lblRounding.Visible = True
                        MVConfig.lblRounding.Enabled = True
                        MVConfig.lblRounding.Location = New Point(x, y * 13)
                        MVConfig.cboRounding.Visible = True
                        MVConfig.cboRounding.Enabled = True
                        MVConfig.cboRounding.Location = New Point(x, y * 14)

                        MVConfig.panGenSettings.Height = y * 17
                    Else
                        ' Without rounding on a single meter the panel stays at 15 units, matching
                        ' the tab height.
                        MVConfig.panGenSettings.Height = y * 15
                    End If
                Else
                    ' Show the CHB filter related controls
                    MVConfig.lblCHBFilterValue.Visible = True
                    MVConfig.lblCHBFilterValue.Enabled = True
                    ' Dual calibration adds only CHB filter and bypass pairs. There is no CHB
                    ' adjust or RTD pair here.
                    MVConfig.lblCHBFilterValue.Location = New Point(x, y * 1)
                    MVConfig.txtCHBFilterValue.Visible = True
                    MVConfig.txtCHBFilterValue.Enabled = True
                    MVConfig.txtCHBFilterValue.Location = New Point(x, y * 2)
                    MVConfig.lblCHBBypass.Visible = True
                    MVConfig.lblCHBBypass.Enabled = True
                    MVConfig.lblCHBBypass.Location = New Point(x, y * 4)
                    MVConfig.txtCHBBypass.Visible = True
                    MVConfig.txtCHBBypass.Enabled = True
                    MVConfig.txtCHBBypass.Location = New Point(x, y * 5)

                    If RegMapRev <> 1 Then
                        MVConfig.panGenSettings.Top = MVConfig.tabGenSettings.Top + MVConfig.tabGenSettings.Height - 10

                        ' Show the Rounding related controls
                        MVConfig.lblRounding.Visible = True
                        MVConfig.lblRounding.Enabled = True
                        MVConfig.lblRounding.Location = New Point(x, y * 1)
                        MVConfig.cboRounding.Visible = True
                        MVConfig.cboRounding.Enabled = True
                        MVConfig.cboRounding.Location = New Point(x, y * 2)

                        ' Rows restart inside the panel, so 4 units fit the rounding label and
                        ' combo. With y = 30 that is 120 px.
                        MVConfig.panGenSettings.Height = y * 4
                    Else
                        ' With RegMapRev 1 the panel would be empty in dual calibration, so it is
                        ' hidden and disabled.
                        MVConfig.panGenSettings.Visible = False
                        MVConfig.panGenSettings.Enabled = False
                    End If
                End If

        End Select

    End Sub
#End Region

End Module
