Public Class PanelsTests

    ''' <summary>
    ''' Called early (no meter yet) and again for a meter with 3 relays and 5 I/O points, build_panels
    ''' keeps the controls it made first and shows only the meter's relays and points.
    ''' </summary>
    <Fact>
    Public Sub build_panels_creates_the_arrays_once_and_shows_only_the_meters_points()
        UiThread.Run(Sub()
                         MVUtilities.AppInit()
                         MVUtilities.RelayCount = 0
                         MVUtilities.DigIOCount = 0
                         MVUtilities.build_panels()
                         Dim first As ComboBox = MVUtilities.cboRelAssign(7)
                         MVUtilities.RelayCount = 3
                         MVUtilities.DigIOCount = 5
                         MVUtilities.build_panels()
                         Dim f = My.MyProject.Forms.MVConfig
                         f.Show()
                         Try
                             Assert.Same(first, MVUtilities.cboRelAssign(7))
                             f.tabConfigure.SelectedTab = MVUtilities.RelaysTab
                             Assert.Equal({True, True, True, False}, MVUtilities.panRelay.Take(4).Select(Function(p) p.Visible).ToArray())
                             f.tabConfigure.SelectedTab = MVUtilities.AdvTab
                             Assert.Equal({True, True, True, True, True, False, False, False}, MVUtilities.cboDigOut.Take(8).Select(Function(c) c.Visible).ToArray())
                             f.tabConfigure.SelectedIndex = 0
                             Assert.Equal({True, True, True, False, False, False, False, False}, MVUtilities.radRelayOnOff.Take(8).Select(Function(c) c.Visible).ToArray())
                         Finally
                             close_configure()
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' On the Configure screen, a set point typed into relay 3, a reset point left, and its
    ''' assignment, action and fail safe change relay 3's frames only.
    ''' </summary>
    <Fact>
    Public Sub Relay_edits_change_the_relays_own_frames()
        UiThread.Run(Sub()
                         Try
                             configure_offline("PD6000")
                             Dim r3 As Integer = MVUtilities.get_dataframe_index("Array R3 Mode")
                             For Each c As Char In "250"
                                 raise(MVUtilities.txtSetPoint(2), "OnKeyPress", New KeyPressEventArgs(c))
                             Next
                             MVUtilities.cboRelAssign(2).SelectedIndex = 1 ' Modbus: assignment code 3
                             MVUtilities.cboRelAction(2).SelectedIndex = 6 ' the last action: code 7
                             raise(MVUtilities.radFSOn(2), "OnClick", EventArgs.Empty)
                             MVUtilities.txtResetPoint(2).Text = "120"
                             raise(MVUtilities.txtResetPoint(2), "OnLeave", EventArgs.Empty)
                             Assert.Equal("250", MVUtilities.txtSetPoint(2).Text)
                             Assert.Equal({250.0F, 120.0F}, {BitConverter.ToSingle(MVUtilities.ActiveData(r3 + 1).ByteValue, 0), BitConverter.ToSingle(MVUtilities.ActiveData(r3 + 2).ByteValue, 0)})
                             Assert.Equal(&H80 Or (7 << 3) Or 3, CInt(MVUtilities.ActiveData(r3).ByteValue(0)))
                             Assert.Equal(0, MVUtilities.ActiveData(r3 - 6).ByteValue(0) Or MVUtilities.ActiveData(r3 + 6).ByteValue(0))
                             Assert.Equal(0.0F, BitConverter.ToSingle(MVUtilities.ActiveData(r3 + 7).ByteValue, 0))
                         Finally
                             close_configure()
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' A function key, digital input and digital output choice stores the meter's code for it in
    ''' that key's or point's frame.
    ''' </summary>
    <Fact>
    Public Sub Function_key_and_digital_IO_choices_store_their_meter_codes()
        UiThread.Run(Sub()
                         Try
                             configure_offline("PD6000")
                             MVUtilities.cboFKey(3).SelectedIndex = MVUtilities.cboFKey(3).Items.IndexOf("Capture Tare")
                             MVUtilities.cboDigIn(7).SelectedIndex = MVUtilities.cboDigIn(7).Items.IndexOf("Menu")
                             MVUtilities.cboDigOut(4).SelectedIndex = MVUtilities.cboDigOut(4).Items.IndexOf("Alarm 1")
                             Dim codes = From n In {"Array F3", "Array F4", "Array I8", "Array O5"} Select CInt(MVUtilities.ActiveData(MVUtilities.get_dataframe_index(n)).ByteValue(0))
                             Assert.Equal({0, 13, 1, 11}, codes.ToArray())
                         Finally
                             close_configure()
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' Each click on a manual relay or digital output button toggles the button and its frame.
    ''' </summary>
    <Fact>
    Public Sub Manual_buttons_toggle_their_relay_and_output_frames()
        UiThread.Run(Sub()
                         Try
                             configure_offline("PD6000")
                             Dim m5 As Integer = MVUtilities.get_dataframe_index("Array M5")
                             Dim d8 As Integer = MVUtilities.get_dataframe_index("Array D8")
                             raise(MVUtilities.radRelayOnOff(4), "OnClick", EventArgs.Empty)
                             raise(MVUtilities.radDOOnOff(7), "OnClick", EventArgs.Empty)
                             Assert.Equal({1, 1}, {MVUtilities.ActiveData(m5).ByteValue(0), MVUtilities.ActiveData(d8).ByteValue(0)})
                             Assert.True(MVUtilities.radRelayOnOff(4).Checked And MVUtilities.radDOOnOff(7).Checked)
                             raise(MVUtilities.radRelayOnOff(4), "OnClick", EventArgs.Empty)
                             Assert.Equal(0, MVUtilities.ActiveData(m5).ByteValue(0))
                             Assert.False(MVUtilities.radRelayOnOff(4).Checked)
                             Assert.Equal(0, MVUtilities.ActiveData(m5 - 1).ByteValue(0))
                         Finally
                             close_configure()
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' On a temperature meter, choosing degrees F stores InputMode bit 7 and converts the adjust
    ''' value (tenths) by 1.8.
    ''' </summary>
    <Fact>
    Public Sub A_temperature_unit_choice_is_stored_and_converts_the_adjust_value()
        UiThread.Run(Sub()
                         Try
                             configure_offline("PD7000")
                             Dim adjust As Integer = MVUtilities.get_dataframe_index("Adjust")
                             Dim mode As Integer = MVUtilities.get_dataframe_index("InputMode")
                             MVUtilities.ActiveData(adjust).ByteValue = BitConverter.GetBytes(90)
                             MVUtilities.ActiveData(mode).ByteValue(0) = MVUtilities.ActiveData(mode).ByteValue(0) And &H7F
                             set_cbo_index(Config.cboDegC_F, 0)
                             Config.cboDegC_F.SelectedIndex = 1
                             Assert.Equal(&H80, MVUtilities.ActiveData(mode).ByteValue(0) And &H80)
                             Assert.Equal(162, BitConverter.ToInt16(MVUtilities.ActiveData(adjust).ByteValue, 0))
                         Finally
                             close_configure()
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' Totals turned on for a dual meter add total entries to the monitor list; the monitor's
    ''' default Max and Min still point at channel A's Max and Min.
    ''' </summary>
    <Fact>
    Public Sub Totals_on_a_dual_meter_keep_the_monitors_Max_and_Min_defaults_on_Max_and_Min()
        UiThread.Run(Sub()
                         Try
                             configure_offline("PD6363")
                             Config.radTotalEnable.Checked = True
                             click(Config, "radTotalEnble_Click")
                             Dim items As ComboBox.ObjectCollection = CustomMon.cboMonItem_1.Items
                             Assert.Equal({"Channel A Total", "Channel A Max", "Channel A Min"}, {items(3), items(MVUtilities.MVStartupState.Items(1)), items(MVUtilities.MVStartupState.Items(2))})
                         Finally
                             close_configure()
                         End Try
                     End Sub)
    End Sub
End Class
