' Handles the configuration form's file menu and its decimal-point, display and analog-output
' controls. Every handler reads and writes the shared ActiveData array, and get_dataframe_index
' finds each record by its field name. The save handlers write a binary file that starts with an
' Integer header. After the header come the ActiveData records from 0 to MaxRegisters +
' ScaleRegisters, then the records from StartROnly to EndROnly, each stamped with the register
' number from ActiveTemplate. The combo box handlers store the selection in byte 0 of a record,
' clear byte 1 and keep the shown text, then pass the previous value to fix_DP_changed or
' adjust_DP. Several DP handlers keep their last value in module state, so a change flagged by
' ChangeFromMonitor can still report the old value.
Option Strict Off
Option Explicit On
Partial Public Class MVConfig
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for a target .MVP file and writes the whole active configuration to it in binary form;
    ''' cancelling the dialog leaves the data and LastFile untouched.
    ''' </summary>
    Private Sub SaveConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveConfigurationToolStripMenuItem.Click

        'init file save dialogue
        MVStartup.SaveFileDialog1.Title = "Save Meter Config File"
        ' The dialog opens in the Meter Data folder under the application folder, and
        ' RestoreDirectory puts the process's current directory back after the dialog closes.
        MVStartup.SaveFileDialog1.InitialDirectory = Application.StartupPath & "\Meter Data"
        MVStartup.SaveFileDialog1.Filter = MVPAppName & " files (*.MVP)|*.MVP|All files (*.*)|*.*"
        MVStartup.SaveFileDialog1.FilterIndex = 1
        MVStartup.SaveFileDialog1.RestoreDirectory = True
        ' Clearing FileName stops a previously chosen path from being offered as the default name.
        MVStartup.SaveFileDialog1.FileName = ""

        If MVStartup.SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'save defaults to file

            Dim FileHandle As Short
            Dim FileLen As Integer
            Dim i As Integer


            Dim strFileName As String = MVStartup.SaveFileDialog1.FileName

            ' This handler uses file number 2, while the defaults save uses file number 1.
            FileHandle = 2
            ' FileOpen sits before the Try, so only errors raised while writing reach the Catch
            ' and the Finally that closes the file.
            FileOpen(FileHandle, MVStartup.SaveFileDialog1.FileName, OpenMode.Binary)
            Try
            ' The header is a count computed from the register bounds; for example, with
            ' MaxRegisters 10, ScaleRegisters 5, StartROnly 100 and EndROnly 103 it holds 18, and
            ' the two loops below then write 16 and 4 records.
            FileLen = MaxRegisters + ScaleRegisters + (EndROnly - StartROnly)
            ' FilePut of an Integer writes four bytes, so the first record starts at byte offset
            ' 4.
            FilePut(FileHandle, FileLen)

            ' correct outputs of unused add-on
            If chkBreak.Checked = False Then
                ' An unticked break box has its record replaced with the four bytes BitConverter
                ' gives for the Integer 32000 before anything is written; this changes ActiveData
                ' itself, so the value stays in memory after the save.
                i = get_dataframe_index("AoutBreak")
                ActiveData(i).ByteValue = BitConverter.GetBytes(32000)
            End If

            If (chkCH2Break.Checked = False) Then
                ' The CH2 and CH3 break records get the same treatment, each driven by its own
                ' check box.
                i = get_dataframe_index("CH2 AoutBreak")
                ActiveData(i).ByteValue = BitConverter.GetBytes(32000)
            End If
            If (chkCh3Break.Checked = False) Then
                i = get_dataframe_index("CH3 AoutBreak")
                ActiveData(i).ByteValue = BitConverter.GetBytes(32000)
            End If

            ' The loop bound is inclusive, so records 0 through MaxRegisters + ScaleRegisters are
            ' all written, in index order.
            For i = 0 To MaxRegisters + ScaleRegisters
                ' The register number is copied from the template before each write, so the file
                ' always carries the template's register numbers whatever ActiveData held.
                ActiveData(i).Register = ActiveTemplate(i).Register
                FilePut(FileHandle, ActiveData(i))
            Next i
            ' The second block appends the records from StartROnly to EndROnly, again inclusive at
            ' both ends and stamped from the template.
            For i = StartROnly To EndROnly
                ActiveData(i).Register = ActiveTemplate(i).Register
                FilePut(FileHandle, ActiveData(i))
            Next i
            Catch ex As Exception
                ' A write error is reported both in the status window and in the form's status
                ' box.
                frmActStat.action_status("Config File Save Error", 0)
                Me.txtConfigStatus.Text = "Config File Save Error"
            Finally
                ' The file is closed whether writing succeeded or failed, so file number 2 is free
                ' for the next save.
                FileClose(FileHandle)
            End Try

            ' This runs only when the dialog was confirmed.
            MVStartupState.LastFile = MVStartup.SaveFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Reloads the default file for the selected meter type and rebuilds the form from it, but only
    ''' when the file's meter type matches the selection.
    ''' </summary>
    Private Sub LoadDefaultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadDefaultsToolStripMenuItem.Click

        ' Moving focus to the logo makes any text box being edited lose focus first, so its Leave
        ' handler runs before the data is replaced.
        picLogo.Focus()


        'open default file
        If read_deafult_file() = True Then
            'File exists
            If check_meter_type_from_file() = True Then
                ' These calls run in this fixed order only on a match; on a mismatch nothing is
                ' rebuilt and the file name box is cleared.
                fix_dependencies()
                fix_non_used_values()
                build_panels()
                init_cbo()
                place_all()
                init_batch_options()
                frmActStat.action_status("Meter default configuration is loaded", 200)
                Me.txtConfigStatus.Text = "Meter default data loaded"
                Me.txtDataFileName.Text = "Default data"
            Else
                frmActStat.action_status("Error - Meter does not match selected meter type", 0)
                Me.txtConfigStatus.Text = "Error - Meter does not match selected meter type"
                Me.txtDataFileName.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the active data straight to the meter type's default file without a dialog, replacing
    ''' whatever that file held.
    ''' </summary>
    Private Sub SaveDefaultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDefaultsToolStripMenuItem.Click

        'save defaults to file
        Dim FileHandle As Short
        Dim FileLen As Integer
        Dim i As Integer
        Dim j As Integer


        ' The name comes from the selected meter type's MeterSelIndex; for example, an index of 3
        ' gives Meter3__Default_file__.dft inside the Meter Data folder.
        Dim strFileName As String = Application.StartupPath & "\Meter Data\Meter" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).MeterSelIndex & "__Default_file__.dft"

        ' The outer Try also catches failures from FileOpen, such as a missing Meter Data folder,
        ' and reports them as a save error.
        Try

            FileHandle = 1
            FileOpen(FileHandle, strFileName, OpenMode.Binary)
            ' The inner Try closes the file before the outer block reports success or failure.
            Try
            ' The header and record layout match the config save, so both kinds of file share one
            ' format.
            FileLen = MaxRegisters + ScaleRegisters + (EndROnly - StartROnly)
            FilePut(FileHandle, FileLen)

            ' Unlike the config save, this handler writes the break records as they currently
            ' stand, without the 32000 substitution for unticked boxes.
            For i = 0 To MaxRegisters + ScaleRegisters
                j = get_dataframe_index("AoutManual")
                If j = i Then
                    j = 4
                End If

                ActiveData(i).Register = ActiveTemplate(i).Register
                FilePut(FileHandle, ActiveData(i))
            Next i
            For i = StartROnly To EndROnly
                ActiveData(i).Register = ActiveTemplate(i).Register
                FilePut(FileHandle, ActiveData(i))
            Next i
            Finally
                FileClose(FileHandle)
            End Try


            ' The success message is reached only after every record is written and the file is
            ' closed.
            frmActStat.action_status("Default File Saved", 0)
            Me.txtConfigStatus.Text = "Default File Saved"
            Me.txtDataFileName.Text = ""
        Catch ex As Exception
            frmActStat.action_status("Default File Save Error", 0)
            Me.txtConfigStatus.Text = "Default File Save Error"
            Me.txtDataFileName.Text = ""
        End Try
    End Sub
    ''' <summary>
    ''' Stores the chosen rate DP in the RateDP record and hands the previous DP to fix_DP_changed.
    ''' </summary>
    Private Sub cboRateDP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRateDP.SelectedIndexChanged
        ' While NoControlFix is True, selection changes are ignored and ActiveData is not touched.
        If NoControlFix = True Then Exit Sub

        Dim Index As Integer
        Dim b As Byte

        Index = get_dataframe_index("RateDP")
        ' For a user change, the old DP is read from the record before it is overwritten; for a
        ' monitor change, the record is left alone and the old DP comes from LastCHARateDP.
        If ChangeFromMonitor = False Then
            b = ActiveData(Index).ByteValue(0)
            ActiveData(Index).ByteValue(0) = cboRateDP.SelectedIndex
            ActiveData(Index).ByteValue(1) = 0
            ActiveData(Index).StrValue = cboRateDP.Text
        Else
            b = LastCHARateDP
        End If
        ' LastCHARateDP is refreshed from the record after either branch, so the next
        ' monitor-driven change can report it as the old value.
        LastCHARateDP = ActiveData(Index).ByteValue(0)
        ' fix_DP_changed receives a fixed code for this field and the DP that was in effect before
        ' this change.
        fix_DP_changed(6, b)
    End Sub
    ''' <summary>
    ''' Unlike the other DP handlers, this one has no monitor branch and keeps no last value, so the
    ''' old DP always comes from the record.
    ''' </summary>
    Private Sub cboCHBRateDP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCHBRateDP.SelectedIndexChanged
        If NoControlFix = True Then Exit Sub

        Dim Index As Integer
        Dim b As Byte

        Index = get_dataframe_index("CHB RateDP")
        b = ActiveData(Index).ByteValue(0)
        ActiveData(Index).ByteValue(0) = cboCHBRateDP.SelectedIndex
        ActiveData(Index).ByteValue(1) = 0
        ActiveData(Index).StrValue = cboCHBRateDP.Text

        fix_DP_changed(15, b)
    End Sub
    ''' <summary>
    ''' Works like the CHB rate handler, but on the CHC RateDP record and with code 16.
    ''' </summary>
    Private Sub cboCHCDP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCHCDP.SelectedIndexChanged
        If NoControlFix = True Then Exit Sub

        Dim Index As Integer
        Dim b As Byte

        Index = get_dataframe_index("CHC RateDP")
        b = ActiveData(Index).ByteValue(0)
        ActiveData(Index).ByteValue(0) = cboCHCDP.SelectedIndex
        ActiveData(Index).ByteValue(1) = 0
        ActiveData(Index).StrValue = cboCHCDP.Text

        fix_DP_changed(16, b)
    End Sub
    ''' <summary>
    ''' Follows the same pattern as the rate DP handler, using LastPV2DP for monitor-driven changes.
    ''' </summary>
    Private Sub cboPV2DP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPV2DP.SelectedIndexChanged
        If NoControlFix = True Then Exit Sub

        Dim Index As Integer
        Dim b As Byte

        Index = get_dataframe_index("PV2DP")
        If ChangeFromMonitor = False Then
            b = ActiveData(Index).ByteValue(0)
            ActiveData(Index).ByteValue(0) = cboPV2DP.SelectedIndex
            ActiveData(Index).ByteValue(1) = 0
            ActiveData(Index).StrValue = cboPV2DP.Text
        Else
            b = LastPV2DP
        End If
        LastPV2DP = ActiveData(Index).ByteValue(0)
        fix_DP_changed(10, b)
    End Sub
    ''' <summary>
    ''' Follows the same pattern as the rate DP handler, with LastCHATotalDP holding the previous
    ''' value.
    ''' </summary>
    Private Sub cboTotalDP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTotalDP.SelectedIndexChanged
        If NoControlFix = True Then Exit Sub

        Dim Index As Integer
        Dim b As Byte

        Index = get_dataframe_index("TotalDP")
        If ChangeFromMonitor = False Then
            b = ActiveData(Index).ByteValue(0)
            ActiveData(Index).ByteValue(0) = cboTotalDP.SelectedIndex
            ActiveData(Index).ByteValue(1) = 0
            ActiveData(Index).StrValue = cboTotalDP.Text
        Else
            b = LastCHATotalDP
        End If
        LastCHATotalDP = ActiveData(Index).ByteValue(0)
        fix_DP_changed(7, b)
    End Sub
    ''' <summary>
    ''' Follows the same pattern for the CHB total, with LastCHBTotalDP holding the previous value.
    ''' </summary>
    Private Sub cboCHBTotalDP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCHBTotalDP.SelectedIndexChanged
        If NoControlFix = True Then Exit Sub

        Dim Index As Integer
        Dim b As Byte

        Index = get_dataframe_index("CHB TotalDP")
        If ChangeFromMonitor = False Then
            b = ActiveData(Index).ByteValue(0)
            ActiveData(Index).ByteValue(0) = cboCHBTotalDP.SelectedIndex
            ActiveData(Index).ByteValue(1) = 0
            ActiveData(Index).StrValue = cboCHBTotalDP.Text
        Else
            b = LastCHBTotalDP
        End If
        LastCHBTotalDP = ActiveData(Index).ByteValue(0)
        fix_DP_changed(17, b)
    End Sub
    ''' <summary>
    ''' Follows the same pattern for the grand total, with LastCHAGTotalDP holding the previous
    ''' value.
    ''' </summary>
    Private Sub cboGrandTotalDP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboGrandTotalDP.SelectedIndexChanged
        If NoControlFix = True Then Exit Sub
        Dim Index As Integer
        Dim b As Byte

        Index = get_dataframe_index("GTotalDP")
        If ChangeFromMonitor = False Then
            b = ActiveData(Index).ByteValue(0)
            ActiveData(Index).ByteValue(0) = cboGrandTotalDP.SelectedIndex
            ActiveData(Index).ByteValue(1) = 0
            ActiveData(Index).StrValue = cboGrandTotalDP.Text
        Else
            b = LastCHAGTotalDP
        End If
        LastCHAGTotalDP = ActiveData(Index).ByteValue(0)
        fix_DP_changed(8, b)
    End Sub
    ''' <summary>
    ''' Follows the same pattern for the CHB grand total, with LastCHBGTotalDP holding the previous
    ''' value.
    ''' </summary>
    Private Sub cboCHBGrandTotalDP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCHBGrandTotalDP.SelectedIndexChanged
        If NoControlFix = True Then Exit Sub
        Dim Index As Integer
        Dim b As Byte

        Index = get_dataframe_index("CHB GTotalDP")
        If ChangeFromMonitor = False Then
            b = ActiveData(Index).ByteValue(0)
            ActiveData(Index).ByteValue(0) = cboCHBGrandTotalDP.SelectedIndex
            ActiveData(Index).ByteValue(1) = 0
            ActiveData(Index).StrValue = cboCHBGrandTotalDP.Text
        Else
            b = LastCHBGTotalDP
        End If
        LastCHBGTotalDP = ActiveData(Index).ByteValue(0)
        fix_DP_changed(18, b)
    End Sub

    ''' <summary>
    ''' Writes into the same RateDP record as cboRateDP and passes the same code 6, but first maps
    ''' between combo positions and stored values.
    ''' </summary>
    Private Sub cboTempDP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTempDP.SelectedIndexChanged

        If NoControlFix = True Then Exit Sub

        Dim Index As Integer
        Dim b As Byte
        Dim Value As Byte

        'The temp DP options are in a different order on the form
        '   to make life easier for the user. So we need to map them
        '   properly.
        Index = get_dataframe_index("RateDP")
        b = ActiveData(Index).ByteValue(0)
        ' map the selected value
        Value = cboTempDP.SelectedIndex
        ' Positions 0 and 1 are stored unchanged, while higher positions are shifted by 4; for
        ' example, position 2 is stored as 6 and position 3 as 7.
        If Value > 1 Then
            Value = Value + 4
        End If
        ActiveData(Index).ByteValue(0) = Value
        ActiveData(Index).ByteValue(1) = 0
        ActiveData(Index).StrValue = cboTempDP.Text
        ' A previous stored value above 1 has 6 subtracted before it is passed on; for example, a
        ' stored 7 is passed as 1.
        If b > 1 Then
            b = b - 6
        End If

        fix_DP_changed(6, b)
    End Sub

    ''' <summary>
    ''' Stores the translated output source for channel 1, then rescales both display values to the
    ''' new source's DP.
    ''' </summary>
    Public Sub cboAoutSource_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAoutSource.SelectedIndexChanged
        If NoControlFix = True Then Exit Sub

        Dim Index As Integer

        Index = get_dataframe_index("AoutSource")
        ' AOutSrcXlate converts the combo position into the source code that is stored in the
        ' record.
        ActiveData(Index).ByteValue(0) = AOutSrcXlate(cboAoutSource.SelectedIndex)
        ActiveData(Index).ByteValue(1) = 0
        ActiveData(Index).StrValue = cboAoutSource.Text

        'Each time the source changes, the DP for the display and output values change
        '   so we should update them appropriately to the user doesn't have to re-enter
        '   their values.
        adjust_DP(txtAoutDisp_1, "AoutDisplay_1", LastCH1AoutSrc)
        ' Both display values are adjusted against the previous source DP, and only afterwards is
        ' LastCH1AoutSrc refreshed from the new record; updating it first would pass the new DP as
        ' the old one.
        adjust_DP(txtAoutDisp_2, "AoutDisplay_2", LastCH1AoutSrc)
        LastCH1AoutSrc = get_AOut_DP(Index)
    End Sub
    ''' <summary>
    ''' Does the same for channel 2, using the CH2 records, text boxes and LastCH2AoutSrc.
    ''' </summary>
    Public Sub cboCH2AoutSource_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCH2AoutSource.SelectedIndexChanged
        If NoControlFix = True Then Exit Sub

        Dim Index As Integer

        Index = get_dataframe_index("CH2 AoutSource")
        ActiveData(Index).ByteValue(0) = AOutSrcXlate(cboCH2AoutSource.SelectedIndex)
        ActiveData(Index).ByteValue(1) = 0
        ActiveData(Index).StrValue = cboCH2AoutSource.Text

        'Each time the source changes, the DP for the display and output values change
        '   so we should update them appropriately to the user doesn't have to re-enter
        '   their values.
        adjust_DP(txtCH2AoutDisp_1, "CH2 AoutDisplay_1", LastCH2AoutSrc)
        adjust_DP(txtCH2AoutDisp_2, "CH2 AoutDisplay_2", LastCH2AoutSrc)
        LastCH2AoutSrc = get_AOut_DP(Index)
    End Sub
    ''' <summary>
    ''' Does the same for channel 3, using the CH3 records, text boxes and LastCH3AoutSrc.
    ''' </summary>
    Public Sub cboCH3AoutSource_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCH3AoutSource.SelectedIndexChanged
        If NoControlFix = True Then Exit Sub

        Dim Index As Integer

        Index = get_dataframe_index("CH3 AoutSource")
        ActiveData(Index).ByteValue(0) = AOutSrcXlate(cboCH3AoutSource.SelectedIndex)
        ActiveData(Index).ByteValue(1) = 0
        ActiveData(Index).StrValue = cboCH3AoutSource.Text

        'Each time the source changes, the DP for the display and output values change
        '   so we should update them appropriately to the user doesn't have to re-enter
        '   their values.
        adjust_DP(txtCH3AoutDisp_1, "CH3 AoutDisplay_1", LastCH3AoutSrc)
        adjust_DP(txtCH3AoutDisp_2, "CH3 AoutDisplay_2", LastCH3AoutSrc)
        LastCH3AoutSrc = get_AOut_DP(Index)
    End Sub
    ''' <summary>
    ''' Ticking the box shows and enables the stored break value; unticking it shows "Ignore" and
    ''' disables the box.
    ''' </summary>
    Private Sub chkBreak_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBreak.CheckedChanged
        If NoControlFix = True Then Exit Sub

        Dim Index As Integer

        If chkBreak.Checked = True Then
            Index = get_dataframe_index("AoutBreak")
            ' fix_DP_from_data builds the shown text from the stored record, so ticking the box
            ' again restores the saved value with its DP.
            txtAoutBreak.Text = fix_DP_from_data(Index)
            txtAoutBreak.Enabled = True
        Else
            ' Unticking the box changes only the display, not ActiveData; the config save later
            ' writes 32000 into this record.
            txtAoutBreak.Text = "Ignore"
            txtAoutBreak.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Does the same for the CH2 break box.
    ''' </summary>
    Private Sub chkCH2Break_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCH2Break.CheckedChanged
        If NoControlFix = True Then Exit Sub

        Dim Index As Integer

        If chkCH2Break.Checked = True Then
            Index = get_dataframe_index("CH2 AoutBreak")
            txtCH2AoutBreak.Text = fix_DP_from_data(Index)
            txtCH2AoutBreak.Enabled = True
        Else
            txtCH2AoutBreak.Text = "Ignore"
            txtCH2AoutBreak.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Does the same for the CH3 break box.
    ''' </summary>
    Private Sub chkCh3Break_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCh3Break.CheckedChanged
        If NoControlFix = True Then Exit Sub

        Dim Index As Integer

        If chkCh3Break.Checked = True Then
            Index = get_dataframe_index("CH3 AoutBreak")
            txtCH3AoutBreak.Text = fix_DP_from_data(Index)
            txtCH3AoutBreak.Enabled = True
        Else
            txtCH3AoutBreak.Text = "Ignore"
            txtCH3AoutBreak.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' This handler has no NoControlFix guard, so it also writes to ActiveData while the form is
    ''' being filled; the display and intensity handlers below behave the same way.
    ''' </summary>
    Private Sub cboQuadMode_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboQuadMode.SelectedIndexChanged
        Dim Index As Integer

        Index = get_dataframe_index("QuadMode")
        ActiveData(Index).ByteValue(0) = cboQuadMode.SelectedIndex
        ActiveData(Index).ByteValue(1) = 0
        ActiveData(Index).StrValue = cboQuadMode.Text
    End Sub
    Private Sub cboMainDisplay_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboMainDisplay.SelectedIndexChanged
        Dim Index As Integer

        Index = get_dataframe_index("MainDisplay")
        ' DisplayXlate converts the combo position into the stored display code, in the same way
        ' as for the small display below.
        ActiveData(Index).ByteValue(0) = DisplayXlate(cboMainDisplay.SelectedIndex)
        ActiveData(Index).ByteValue(1) = 0
        ActiveData(Index).StrValue = cboMainDisplay.Text
    End Sub
    Private Sub cboSmallDisplay_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSmallDisplay.SelectedIndexChanged
        Dim Index As Integer

        Index = get_dataframe_index("SmallDisplay")
        ActiveData(Index).ByteValue(0) = DisplayXlate(cboSmallDisplay.SelectedIndex)
        ActiveData(Index).ByteValue(1) = 0
        ActiveData(Index).StrValue = cboSmallDisplay.Text
    End Sub
    Private Sub cboDisplayIntensity_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDisplayIntensity.SelectedIndexChanged
        Dim Index As Integer

        Index = get_dataframe_index("DisplayIntensity")
        ' The stored intensity is one more than the combo position; for example, the first entry
        ' is stored as 1.
        ActiveData(Index).ByteValue(0) = cboDisplayIntensity.SelectedIndex + 1
        ActiveData(Index).ByteValue(1) = 0
        ActiveData(Index).StrValue = cboDisplayIntensity.Text
    End Sub

    ''' <summary>
    ''' proc_txt receives the key code, caret position and selection length, edits the text itself
    ''' and returns the new caret position.
    ''' </summary>
    Private Sub txtAoutDisp_1_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtAoutDisp_1.KeyPress
        Dim KeyAscii As Byte = Asc(eventArgs.KeyChar)
        txtAoutDisp_1.SelectionStart = proc_txt(txtAoutDisp_1, "AoutDisplay_1", Asc(eventArgs.KeyChar), txtAoutDisp_1.SelectionStart, txtAoutDisp_1.SelectionLength)
        ' Setting Handled stops the TextBox from inserting the character as well, so proc_txt
        ' alone controls the text.
        eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' On leaving the box, fix_DP reformats the text for this field and returns a caret position;
    ''' Select collapses the selection to that point.
    ''' </summary>
    Private Sub txtAoutDisp_1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAoutDisp_1.Leave
        Dim fm As Integer
        fm = fix_DP(txtAoutDisp_1, "AoutDisplay_1")
        txtAoutDisp_1.Select(fm, 0)
    End Sub

    ''' <summary>
    ''' Key handling for the second display value follows the same pattern as for the first.
    ''' </summary>
    Private Sub txtAoutDisp_2_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtAoutDisp_2.KeyPress
        Dim KeyAscii As Byte = Asc(eventArgs.KeyChar)

        txtAoutDisp_2.SelectionStart = proc_txt(txtAoutDisp_2, "AoutDisplay_2", Asc(eventArgs.KeyChar), txtAoutDisp_2.SelectionStart, txtAoutDisp_2.SelectionLength)
        eventArgs.Handled = True
    End Sub
    Private Sub txtAoutDisp_2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAoutDisp_2.Leave
        Dim fm As Integer
        fm = fix_DP(txtAoutDisp_2, "AoutDisplay_2")
        txtAoutDisp_2.Select(fm, 0)
    End Sub

    ''' <summary>
    ''' Key handling for the first output value follows the same pattern, keyed to AoutOutput_1.
    ''' </summary>
    Private Sub txtAoutOutput_1_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtAoutOutput_1.KeyPress
        Dim KeyAscii As Byte = Asc(eventArgs.KeyChar)
        txtAoutOutput_1.SelectionStart = proc_txt(txtAoutOutput_1, "AoutOutput_1", Asc(eventArgs.KeyChar), txtAoutOutput_1.SelectionStart, txtAoutOutput_1.SelectionLength)
        eventArgs.Handled = True
    End Sub
    Private Sub txtAoutOutput_1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAoutOutput_1.Leave
        Dim fm As Integer
        fm = fix_DP(txtAoutOutput_1, "AoutOutput_1")
        txtAoutOutput_1.Select(fm, 0)
        ' LastCH1AoutO1 keeps the text as it stands after fix_DP has reformatted it.
        LastCH1AoutO1 = txtAoutOutput_1.Text
    End Sub

    Private Sub txtAoutOutput_2_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtAoutOutput_2.KeyPress
        Dim KeyAscii As Byte = Asc(eventArgs.KeyChar)
        txtAoutOutput_2.SelectionStart = proc_txt(txtAoutOutput_2, "AoutOutput_2", Asc(eventArgs.KeyChar), txtAoutOutput_2.SelectionStart, txtAoutOutput_2.SelectionLength)
        eventArgs.Handled = True
    End Sub
    Private Sub txtAoutOutput_2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAoutOutput_2.Leave
        Dim fm As Integer
        fm = fix_DP(txtAoutOutput_2, "AoutOutput_2")
        txtAoutOutput_2.Select(fm, 0)
        ' LastCH1AoutO2 likewise keeps the reformatted text of the second output value.
        LastCH1AoutO2 = txtAoutOutput_2.Text
    End Sub

    ''' <summary>
    ''' The channel 2 text box handlers mirror channel 1, using the CH2 field names.
    ''' </summary>
    Private Sub txtCH2AoutDisp_1_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtCH2AoutDisp_1.KeyPress
        Dim KeyAscii As Byte = Asc(eventArgs.KeyChar)
        txtCH2AoutDisp_1.SelectionStart = proc_txt(txtCH2AoutDisp_1, "CH2 AoutDisplay_1", Asc(eventArgs.KeyChar), txtCH2AoutDisp_1.SelectionStart, txtCH2AoutDisp_1.SelectionLength)
        eventArgs.Handled = True
    End Sub
    Private Sub txtCH2AoutDisp_1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCH2AoutDisp_1.Leave
        Dim fm As Integer
        fm = fix_DP(txtCH2AoutDisp_1, "CH2 AoutDisplay_1")
        txtCH2AoutDisp_1.Select(fm, 0)
    End Sub

    Private Sub txtCH2AoutDisp_2_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtCH2AoutDisp_2.KeyPress
        Dim KeyAscii As Byte = Asc(eventArgs.KeyChar)

        txtCH2AoutDisp_2.SelectionStart = proc_txt(txtCH2AoutDisp_2, "CH2 AoutDisplay_2", Asc(eventArgs.KeyChar), txtCH2AoutDisp_2.SelectionStart, txtCH2AoutDisp_2.SelectionLength)
        eventArgs.Handled = True
    End Sub
    Private Sub txtCH2AoutDisp_2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCH2AoutDisp_2.Leave
        Dim fm As Integer
        fm = fix_DP(txtCH2AoutDisp_2, "CH2 AoutDisplay_2")
        txtCH2AoutDisp_2.Select(fm, 0)
    End Sub

    Private Sub txtCH2AoutOutput_1_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtCH2AoutOutput_1.KeyPress
        Dim KeyAscii As Byte = Asc(eventArgs.KeyChar)
        txtCH2AoutOutput_1.SelectionStart = proc_txt(txtCH2AoutOutput_1, "CH2 AoutOutput_1", Asc(eventArgs.KeyChar), txtCH2AoutOutput_1.SelectionStart, txtCH2AoutOutput_1.SelectionLength)
        eventArgs.Handled = True
    End Sub
    Private Sub txtCH2AoutOutput_1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCH2AoutOutput_1.Leave
        Dim fm As Integer
        fm = fix_DP(txtCH2AoutOutput_1, "CH2 AoutOutput_1")
        txtCH2AoutOutput_1.Select(fm, 0)
        ' LastCH2AoutO1 keeps the reformatted channel 2 output text, like its channel 1
        ' counterpart.
        LastCH2AoutO1 = txtCH2AoutOutput_1.Text
    End Sub

End Class
