Public Class RegisterMapTests

    ''' <summary>
    ''' From the program's start, with no port and so no meter, Configure for PD6000 takes the
    ''' default-file path and opens the Configure screen on the template's default values.
    ''' </summary>
    <Fact>
    Public Sub Configure_without_a_meter_opens_the_screen_on_the_template_defaults()
        UiThread.Run(Sub()
                         Try
                             Dim f As MVConfig = configure_offline("PD6000")
                             Assert.True(f.Visible)
                             Assert.Equal("Meter data loaded from Default file", f.txtConfigStatus.Text)
                             Assert.Equal("2", f.cboNumPriPoints.Text)
                             Assert.Equal("8", f.cboDisplayIntensity.Text)
                             Assert.Equal("0", f.txtFilterValue.Text)
                             Assert.Equal("100", f.txtAoutDisp_2.Text)
                             Assert.Equal("SFT000", f.txtSfwrID.Text)
                             Assert.Equal("Rate", MVUtilities.cboRelAssign(7).Text)
                         Finally
                             close_configure()
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' A dual model opens from the default file shipped for it, with the Ch B
    ''' controls placed and the model's totalizer lists in the relays.
    ''' </summary>
    <Fact>
    Public Sub Configure_without_a_meter_opens_a_dual_model_from_its_default_file()
        UiThread.Run(Sub()
                         Try
                             Dim f As MVConfig = configure_offline("PD6262")
                             Assert.True(f.Visible)
                             Assert.Equal("Default data", f.txtDataFileName.Text)
                             Assert.Equal("2", f.cboNumCHBPoints.Text)
                             Assert.Equal("1.0", f.txtCHBTotalConvFact.Text)
                             Assert.Equal("Ch A Rate", MVUtilities.cboRelAssign(0).Text)
                         Finally
                             close_configure()
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' Every block the code moves in one request starts at a name and covers the frames after it,
    ''' so their registers must follow each other by width (2 for DT_FLOAT and DT_LONG).
    ''' </summary>
    <Fact>
    Public Sub Every_block_transfer_covers_contiguous_registers()
        UiThread.Run(Sub()
                         MVUtilities.AppInit()
                         Dim blocks() As String = {"MeterModelRes|" & MVUtilities.MaxRegisters, "Sfwr ID|" & MVUtilities.ROnlyRegisters, _
                                                   "Rate|" & MVUtilities.MonRegisters, "PassWord1|5", "Array M1|17", "Pri MA Disp1|130", _
                                                   "Pri V Disp1|65", "Pri P Disp1|65", "PV2 MA Disp1|34", "PV2 V Disp1|17", "CHB MA Disp1|130", "CHB P Disp1|65"}
                         For Each b As String In blocks
                             Dim first As Integer = MVUtilities.get_dataframe_index(b.Split("|"c)(0))
                             For i As Integer = first + 1 To first + CInt(b.Split("|"c)(1)) - 1
                                 Dim prev = MVUtilities.ActiveTemplate(i - 1)
                                 Dim width As Integer = IIf(prev.DataFormat = MVUtilities.DATA_TYPES.DT_FLOAT Or prev.DataFormat = MVUtilities.DATA_TYPES.DT_LONG, 2, 1)
                                 Assert.True(MVUtilities.ActiveTemplate(i).Register = prev.Register + width, b & " block breaks at " & MVUtilities.ActiveTemplate(i).Name)
                             Next
                         Next
                         ' the scale transfers end on their tables' USE frames
                         Assert.Equal("USE PRI V", MVUtilities.ActiveTemplate(MVUtilities.get_dataframe_index("Pri MA Disp1") + 129).Name)
                         Assert.Equal("USE CHB P", MVUtilities.ActiveTemplate(MVUtilities.get_dataframe_index("CHB P Disp1") + 64).Name)
                     End Sub)
    End Sub
End Class
