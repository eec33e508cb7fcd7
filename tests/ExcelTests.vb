''' <summary>
''' Export and import of the scale tables (excel_out / excel_in, the Programming tab's Excel
''' buttons) on the Configure screen opened from the default file, through the program's save and
''' open dialogs. Excel is the stand-in in stubs/Excel.vb.
''' </summary>
Public Class ExcelTests

    Private Shared ReadOnly Property Config As MVConfig
        Get
            Return My.MyProject.Forms.MVConfig
        End Get
    End Property

    ''' <summary>
    ''' A current-input table of 4 points with one decimal, typed in, exported, then changed on
    ''' screen: the import brings back the points, the count and the decimal point in the grid, the
    ''' combos and ActiveData (what Send Meter Data sends).
    ''' </summary>
    <Fact>
    Public Sub Export_then_import_restores_the_typed_table()
        UiThread.Run(Sub()
                         Dim file As String = data_file("t {PD6000 Current Mode}.xlsx")
                         Try
                             configure_offline("PD6000")
                             Config.radCurrentInput.Checked = True
                             Config.cboRateDP.SelectedIndex = 1
                             Config.cboNumPriPoints.SelectedIndex = 2
                             type_table(Config.dgvPrimaryScale, "4", "0", "8", "25.5", "12", "50", "20", "100")
                             Dim typed As String = primary_table()
                             Using accept_file_dialog("Save Excel Data File", file)
                                 excel_out()
                             End Using
                             Config.cboRateDP.SelectedIndex = 3
                             Config.cboNumPriPoints.SelectedIndex = 0
                             type_table(Config.dgvPrimaryScale, "5", "7")
                             Assert.NotEqual(typed, primary_table())
                             Using accept_file_dialog("Read Excel Data File", file)
                                 excel_in()
                             End Using
                             Assert.Equal("PV/Rate Excel scale load complete", Config.txtConfigStatus.Text)
                             Assert.Equal(typed, primary_table())
                         Finally
                             IO.File.Delete(file)
                             close_configure()
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' On a dual model the workbook carries both channels: Channel A's current table and Channel
    ''' B's voltage table, with their own counts and decimal points, come back together.
    ''' </summary>
    <Fact>
    Public Sub Export_then_import_restores_both_channels_of_a_dual_model()
        UiThread.Run(Sub()
                         Dim file As String = data_file("t {PD6262 Dual A_I B_V Mode}.xlsx")
                         Try
                             configure_offline("PD6262")
                             Config.radCurrentInput.Checked = True
                             Config.cboRateDP.SelectedIndex = 1
                             Config.cboNumPriPoints.SelectedIndex = 1
                             type_table(Config.dgvPrimaryScale, "4", "0", "12", "25.5", "20", "100")
                             Config.cboCHBRateDP.SelectedIndex = 2
                             Config.cboNumCHBPoints.SelectedIndex = 2
                             type_table(Config.dgvPV2VScale, "1", "0", "2", "3.5", "5", "7", "9", "10")
                             Dim typed As String = primary_table() & channel_b_table()
                             Using accept_file_dialog("Save Excel Data File", file)
                                 excel_out()
                             End Using
                             Config.cboNumPriPoints.SelectedIndex = 0
                             Config.cboCHBRateDP.SelectedIndex = 0
                             Config.cboNumCHBPoints.SelectedIndex = 0
                             type_table(Config.dgvPV2VScale, "6", "3")
                             Assert.NotEqual(typed, primary_table() & channel_b_table())
                             Using accept_file_dialog("Read Excel Data File", file)
                                 excel_in()
                             End Using
                             Assert.Equal("Channel A and Channel B Excel scale load complete", Config.txtConfigStatus.Text)
                             Assert.Equal(typed, primary_table() & channel_b_table())
                         Finally
                             IO.File.Delete(file)
                             close_configure()
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' A workbook saved under the other input mode is refused and nothing changes: on a single
    ''' model by its mode in the name ("Excel file type error"), on a dual model by its A/B tag
    ''' ("Excel file name error").
    ''' </summary>
    <Fact>
    Public Sub Import_of_a_file_of_the_other_input_mode_is_refused_and_changes_nothing()
        UiThread.Run(Sub()
                         For Each model As String In {"PD6000", "PD6262"}
                             Dim file As String = data_file(IIf(model = "PD6000", "t {PD6000 Voltage Mode}.xlsx", "t {PD6262 Dual A_V B_V Mode}.xlsx"))
                             Try
                                 configure_offline(model)
                                 Using accept_file_dialog("Save Excel Data File", file)
                                     excel_out()
                                 End Using
                                 Config.radCurrentInput.Checked = True
                                 Dim before As String = primary_table()
                                 Using accept_file_dialog("Read Excel Data File", file)
                                     excel_in()
                                 End Using
                                 Assert.Equal(IIf(model = "PD6000", "Excel file type error", "Excel file name error"), Config.txtConfigStatus.Text)
                                 Assert.Equal(before, primary_table())
                             Finally
                                 IO.File.Delete(file)
                                 close_configure()
                             End Try
                         Next
                     End Sub)
    End Sub

    ''' <summary>
    ''' Channel A's (or the single channel's) mA table as the screen and ActiveData hold it: point
    ''' count and decimal point combos and frames, and each row's input and display, shown and stored.
    ''' </summary>
    Private Shared Function primary_table() As String
        Return table(Config.dgvPrimaryScale, Config.cboNumPriPoints, Config.cboRateDP, "Pri MA Disp1", "PriScaleMACount", "RateDP")
    End Function

    Private Shared Function channel_b_table() As String
        Return table(Config.dgvPV2VScale, Config.cboNumCHBPoints, Config.cboCHBRateDP, "CHB V Disp1", "CHB ScaleVCount", "CHB RateDP")
    End Function

    Private Shared Function table(ByVal grid As DataGridView, ByVal points As ComboBox, ByVal dp As ComboBox, ByVal disp1 As String, ByVal count As String, ByVal dpFrame As String) As String
        Dim j As Integer = get_dataframe_index(disp1)
        Dim text As String = points.Text & " points (" & ActiveData(get_dataframe_index(count)).ByteValue(0) & "), DP " & dp.SelectedIndex & " (" & ActiveData(get_dataframe_index(dpFrame)).ByteValue(0) & ")"
        For r As Integer = 0 To grid.RowCount - 1
            text = text & "; " & grid.Rows(r).HeaderCell.Value & ": " & grid.Rows(r).Cells(0).Value & " " & grid.Rows(r).Cells(1).Value & _
                " (" & BitConverter.ToSingle(ActiveData(j + 32 + r).ByteValue, 0) & " " & BitConverter.ToSingle(ActiveData(j + r).ByteValue, 0) & ")"
        Next
        Return text
    End Function

    ''' <summary>
    ''' Types input, display pairs into the grid's rows from the top, each cell ended by Enter,
    ''' through the grid's key handler.
    ''' </summary>
    Private Shared Sub type_table(ByVal grid As DataGridView, ByVal ParamArray cells() As String)
        Dim keyPress As Reflection.MethodInfo = GetType(MVConfig).GetMethod(grid.Name & "_KeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        For i As Integer = 0 To cells.Length - 1
            grid.CurrentCell = grid.Rows(i \ 2).Cells(i Mod 2)
            For Each c As Char In cells(i) & vbCr
                keyPress.Invoke(Config, New Object() {grid, New KeyPressEventArgs(c)})
            Next
        Next
    End Sub

    Private Shared Function data_file(ByVal name As String) As String
        Return Path.Combine(Application.StartupPath, "Meter Data", name)
    End Function
End Class
