''' <summary>
''' The text Print Configuration (PrintConfig) builds from the Configure screen opened from the
''' default file, in PrintList order and filtered by PrintGroup. The print dialog is cancelled, so
''' nothing reaches the printer.
''' </summary>
Public Class PrintTests

    Private Shared ReadOnly Property Config As MVConfig
        Get
            Return My.MyProject.Forms.MVConfig
        End Get
    End Property

    ''' <summary>
    ''' A single-channel meter of 3 relays with current input: type and ID, the input with the
    ''' model's dual-scale (PV2) setting, the scale as the grid shows it, the display, and relays 1
    ''' to 3 only; no channel sections.
    ''' </summary>
    <Fact>
    Public Sub Print_lists_a_single_channel_meters_settings()
        UiThread.Run(Sub()
                         Try
                             configure_offline("PD6000")
                             Config.radCurrentInput.Checked = True
                             RelayCount = 3
                             Dim text As String = print_text()
                             Assert.StartsWith("Meter Configuration" & vbTab & "Date: ", text)
                             Assert.Contains(vbLf & "PD6000" & vbTab & "Software ID: " & Config.txtSfwrID.Text, text)
                             Assert.Contains(vbLf & "Meter ID: " & My.MyProject.Forms.SerialSupport.cboMeterID.Text & vbCrLf, text)
                             Assert.Contains(vbLf & "Input:" & vbTab & "Current " & vbCrLf & "Dual-Scale:" & vbTab & "Disabled" & vbCrLf, text)
                             Assert.Contains(vbLf & "PV/Rate Scale:" & vbTab & "Input= 4.000, Display= 0" & vbCrLf & vbTab & "Input= 20.000, Display= 100" & vbCrLf, text)
                             Assert.Contains(vbLf & "Main Display:" & vbTab & Config.cboMainDisplay.Text & vbCrLf, text)
                             Assert.Contains(vbLf & "Relay 3:" & vbTab & "Assign= " & cboRelAssign(2).Text & ", Action= " & cboRelAction(2).Text & vbCrLf, text)
                             Assert.DoesNotContain("Relay 4:", text)
                             Assert.DoesNotContain("Channel", text)
                         Finally
                             close_configure()
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' A dual meter: Channel A and Channel B sections, each with its own input and scale, and
    ''' no dual-scale (PV2) line, which is another model's feature.
    ''' </summary>
    <Fact>
    Public Sub Print_lists_a_dual_meters_channels()
        UiThread.Run(Sub()
                         Try
                             configure_offline("PD6262")
                             Config.radCHBCurrentInput.Checked = True
                             Dim text As String = print_text()
                             Assert.Contains(vbLf & "PD6262" & vbTab, text)
                             Assert.Contains(vbLf & "Channel A" & vbCrLf & "     Input:" & vbTab & "Voltage " & vbCrLf, text)
                             Assert.Contains(vbLf & "Ch. A Rate V Scale:" & vbTab & "Input= 0.000, Display= 0" & vbCrLf, text)
                             Assert.Contains(vbLf & "Channel B" & vbCrLf & "     Input:" & vbTab & "Current " & vbCrLf, text)
                             Assert.Contains(vbLf & "     Scale:" & vbTab & "Input= 4.000, Display= 0" & vbCrLf, text)
                             Assert.DoesNotContain("Dual-Scale", text)
                         Finally
                             close_configure()
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' Runs Print Configuration from the menu, cancels the print dialog and returns the text built.
    ''' </summary>
    Private Shared Function print_text() As String
        Using answer_dialog("Print", Sub(dialog) dialog.CancelButton.PerformClick())
            GetType(MVConfig).GetMethod("PrintConfigurationToolStripMenuItem_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Config, New Object() {Config, EventArgs.Empty})
        End Using
        Assert.Equal("Print complete", Config.txtConfigStatus.Text)
        Return PrintStr
    End Function
End Class
