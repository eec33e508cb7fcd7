' Form handlers for the meter configuration window: forcing manual mode, saving startup state on
' close, printing, export and import, and validated typing into four scale grids. The grid
' handlers share GridCellBackup, the scratch text box txtGridDummy and one first-key flag per
' grid. CellEnter sets the flag, KeyPress edits through txtGridDummy and clears the flag,
' PreviewKeyDown blanks a cell on Delete, and CellLeave restores and formats it. proc_txt does the
' same kind of keystroke editing for ordinary text controls and returns the new caret position.
' Several handlers edit single bits of the "InputMode" data frame's second byte, which radUnipolar
' reads back to pick the strain range.
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the password frames from the meter, and only if none is set does it send ManualState =
    ''' 1 and then "Array M1" before switching the form to manual control. Every exchange retries
    ''' until "Ok" or until close_retry leaves ErrorAction at 1, which abandons the click.
    ''' </summary>
    Private Sub butForceManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butForceManual.Click
        Dim Retstr As String
        Dim locIndex, k As Integer
        Dim PassWrdFnd As Boolean
        ' With no usable serial port nothing is sent and no status text changes.
        If Not SerialSupport.test_port Then Exit Sub
        SendDataPWFlag = 2
        txtConfigStatus.Text = "Checking Passwords"
        frmActStat.action_status("Checking Passwords", 100)
        ' get_block_data returns "Ok" on success or a message that close_retry shows, and the loop
        ' repeats until success or abort.
        Do
            Retstr = MVStartup.get_block_data(5, "PassWord1")
            If Retstr = "Ok" Then Exit Do
            frmActStat.close_retry(Retstr)
            If ErrorAction = 1 Then Exit Sub
        Loop
        ' The password check looks at the four bytes of the three frames starting at PassWord1. If
        ' any of them is nonzero, the password form is shown and manual mode is not sent.
        locIndex = get_dataframe_index("PassWord1")
        PassWrdFnd = False
        For k = 0 To 2
            If password_set(locIndex + k) Then
                PassWrdFnd = True
                ' The loop doesn't stop at the first set frame, but showing the password form once
                ' is enough, since PassWrdFnd alone decides whether manual mode is sent.
                MVPassword.Visible = True
            End If
        Next
        If PassWrdFnd = False Then
            frmActStat.action_status("Sending Manual Mode - Please wait", 12000)
            locIndex = get_dataframe_index("ManualState")
            ' The local ManualState byte is set before sending. If the user aborts the retry loop
            ' below, the previous local value is put back.
            Dim old_state As Integer = ActiveData(locIndex).ByteValue(0)
            ActiveData(locIndex).ByteValue(0) = 1
            Do
                ' The byte set above is what goes to the meter, so it has to be written into
                ' ActiveData before this call.
                Retstr = MVStartup.send_manual_data(1, "ManualState")
                If Retstr = "Ok" Then Exit Do
                frmActStat.close_retry(Retstr)
                If ErrorAction = 1 Then
                    ActiveData(locIndex).ByteValue(0) = old_state
                    Exit Sub
                End If
            Loop
            Do
                ' Sent only after ManualState succeeds, so the meter never gets "Array M1" without
                ' the mode change before it.
                Retstr = MVStartup.send_manual_data(17, "Array M1")
                If Retstr = "Ok" Then Exit Do
                frmActStat.close_retry(Retstr)
                If ErrorAction = 1 Then Exit Sub
            Loop
            ' locIndex still points at the ManualState frame here, and the form changes only after
            ' both sends returned "Ok".
            set_manual_control(locIndex)
            frmActStat.action_status("Meter changed to Manual mode", 200)
        End If
    End Sub

    ''' <summary>
    ''' Saves MVStartupState into MVStartup.bin in the program folder, then ends the whole
    ''' application. The End statement stops execution at once, so no other open form goes through
    ''' its own closing code.
    ''' </summary>
    Private Sub MVConfig_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Binary mode writes from the start of the file, so the previous state is overwritten, and
        ' file number 4 has to be free at this point.
        FileOpen(4, Application.StartupPath & "\MVStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)
        End
    End Sub

    Private Sub butExcelExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExcelExport.Click

        excel_out()
    End Sub

    Private Sub butExcelImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExcelImport.Click

        excel_in()
    End Sub

    ''' <summary>
    ''' Hides and disables this form rather than closing it, so FormClosing, with its save and End,
    ''' does not run when the user goes back to the startup window.
    ''' </summary>
    Private Sub ChangeMeterTypeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeMeterTypeToolStripMenuItem.Click
        MVStartup.txtStatus.Text = ""
        MVStartup.Visible = True
        MVStartup.Enabled = True
        Me.Visible = False
        Me.Enabled = False
    End Sub

    Private Sub PrintConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintConfigurationToolStripMenuItem.Click
        PrintConfig()
    End Sub

    'This code is called multiple times as the content is sent to the printer. The value of the Private field mStart keeps track of where it
    'left off each time it prints.
    Dim mStart As Integer
    ''' <summary>
    ''' Draws the part of PrintStr that begins after mStart and that fits on one page, then advances
    ''' mStart by the number of characters drawn. The print job calls this handler again while
    ''' HasMorePages is True.
    ''' </summary>
    Private Sub PrintMVConfig_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintMVConfig.PrintPage

        Dim PrintFont As New Font("Times New Roman", 12)
        ' Margins and PaperSize are in hundredths of an inch.
        Dim page As PageSettings = PrintMVConfig.DefaultPageSettings
        ' Work out the size of the area to print into..
        Dim rect As Rectangle = New Rectangle( _
            page.Margins.Left, page.Margins.Top, _
            page.PaperSize.Width - page.Margins.Left - page.Margins.Right, _
            page.PaperSize.Height - page.Margins.Top - page.Margins.Bottom)

        ' If in landscape, swap them over
        If PrintMVConfig.DefaultPageSettings.Landscape Then
            ' Only width and height swap, and the margin offsets stay as they are.
            Dim temp As Integer = rect.Height
            rect.Height = rect.Width
            rect.Width = temp
        End If
        ' Mono places printed text in points (1/72 inch) whatever the page unit, so the page is laid
        ' out in points; the area, and the tab stops below, are the same hundredths of an inch.
        e.Graphics.PageUnit = GraphicsUnit.Point
        ' For a Letter page of 850 by 1100 with margins of 100, the area is 100,100,650,900, which
        ' becomes 72,72,468,648 points. Integer division drops any remainder.
        rect = New Rectangle(rect.X * 72 \ 100, rect.Y * 72 \ 100, rect.Width * 72 \ 100, rect.Height * 72 \ 100)

        Dim charsFitted As Integer
        Dim linesFilled As Integer
        Dim printFormat As StringFormat
        Dim tabarray As Single()

        ' LineLimit makes MeasureString and DrawString count and draw only whole lines, so no line
        ' is cut at the bottom of the page and charsFitted matches what DrawString shows.
        printFormat = New StringFormat(StringFormatFlags.LineLimit)
        ' Each stop after the first is measured from the previous one: 2.5 inches, then every inch
        ' more.
        tabarray = New Single() {180, 72, 72, 72}
        printFormat.SetTabStops(0, tabarray)

        'Calculates how much of the string fits on the page
        e.Graphics.MeasureString(Mid(PrintStr, mStart + 1), PrintFont, New SizeF(rect.Width, rect.Height), _
            printFormat, charsFitted, linesFilled)

        ' Mid is 1-based, so mStart + 1 is the first character not yet printed.
        e.Graphics.DrawString(Mid(PrintStr, mStart + 1), PrintFont, Brushes.Black, rect, printFormat)
        mStart += charsFitted

        If mStart < PrintStr.Length Then
            ' If more lines exist, print another page.
            e.HasMorePages = True
        Else

            ' If no more lines exist, don't print another page.
            e.HasMorePages = False

            ' Since print operation is complete, reset the value of the Private field mStart to set up
            'for next print
            mStart = 0
        End If
        ' The font is made afresh on each page and released here.
        PrintFont.Dispose()

    End Sub


    ''' <summary>
    ''' Marking each key as handled stops typed characters from changing these combo boxes, so a
    ''' value can only be chosen from the list. Navigation keys are not KeyPress characters and
    ''' still work.
    ''' </summary>
    Private Sub cboTempDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTempDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboRTDType_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboRTDType.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboDegC_F_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboDegC_F.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboMainDisplay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboMainDisplay.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboSmallDisplay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSmallDisplay.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboRateDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboRateDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboCHBRateDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCHBRateDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboCHCDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCHCDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboPV2DP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPV2DP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboTotalDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTotalDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboCHBTotalDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCHBTotalDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboGrandTotalDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboGrandTotalDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboCHBGrandTotalDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCHBGrandTotalDP.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboNumPriPoints_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboNumPriPoints.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboNumPV2Points_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboNumPV2Points.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboCHBTotalTimeBase_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCHBTotalTimeBase.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboTotalTimeBase_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTotalTimeBase.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboTotalResetMode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTotalResetMode.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboCHBTotalResetMode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCHBTotalResetMode.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboGTotalTimeBase_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboGTotalTimeBase.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboGTotalResetMode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboGTotalResetMode.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboCHBGTotalResetMode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCHBGTotalResetMode.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboFunction_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFunction.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Without an access modifier these three handlers are Public, unlike the Private handlers
    ''' above.
    ''' </summary>
    Sub cboAoutSource_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboAoutSource.KeyPress
        e.Handled = True
    End Sub
    Sub cboCH2AoutSource_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCH2AoutSource.KeyPress
        e.Handled = True
    End Sub
    Sub cboCH3AoutSource_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCH3AoutSource.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' find_cell_index maps the grid position to an ActiveTemplate entry, with False for the
    ''' primary grids and True for the PV2 grids. Leaving an empty cell, for example after Delete
    ''' with nothing typed, brings back the value in GridCellBackup, and the text is then formatted
    ''' by fix_DP.
    ''' </summary>
    Private Sub dgvPrimaryScale_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPrimaryScale.CellLeave
        Dim locIndex1 As Integer
        locIndex1 = find_cell_index(False, dgvPrimaryScale.CurrentCell.RowIndex, dgvPrimaryScale.CurrentCell.ColumnIndex)
        If dgvPrimaryScale.CurrentCell.Value = "" Then
            dgvPrimaryScale.CurrentCell.Value = GridCellBackup
        End If
        ' fix_DP works on a control, so the cell text goes through the hidden txtGridDummy and
        ' back.
        txtGridDummy.Text = dgvPrimaryScale.CurrentCell.Value
        locIndex1 = fix_DP(txtGridDummy, ActiveTemplate(locIndex1).Name)
        dgvPrimaryScale.CurrentCell.Value = txtGridDummy.Text
    End Sub

    ''' <summary>
    ''' Enter formats the cell through fix_DP. Any other key saves the cell into GridCellBackup, is
    ''' applied by chk_limits_2 to the text in txtGridDummy, and the result is written back.
    ''' </summary>
    Private Sub dgvPrimaryScale_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvPrimaryScale.KeyPress
        Dim locChar As Byte
        Dim locIndex1 As Integer
        locChar = Asc(e.KeyChar)
        If locChar = 13 Then
            locIndex1 = find_cell_index(False, dgvPrimaryScale.CurrentCell.RowIndex, dgvPrimaryScale.CurrentCell.ColumnIndex)
            txtGridDummy.Text = dgvPrimaryScale.CurrentCell.Value
            locIndex1 = fix_DP(txtGridDummy, ActiveTemplate(locIndex1).Name)
            dgvPrimaryScale.CurrentCell.Value = txtGridDummy.Text
        Else
            locIndex1 = find_cell_index(False, dgvPrimaryScale.CurrentCell.RowIndex, dgvPrimaryScale.CurrentCell.ColumnIndex)
            ' The backup is taken before every keystroke, so it holds the value from just before
            ' the latest key, and it is the one field shared by all four grids.
            GridCellBackup = dgvPrimaryScale.CurrentCell.Value
            txtGridDummy.Text = dgvPrimaryScale.CurrentCell.Value
            'default textbox behavior is to open with existing text highlighted and then when a number is pressed clear the existing text and add the number pressed
            'to make it work the first keypress should trigger a clear of the textbox (3 possible ways to do this: before any keypress, on mouse click, after the first keypress)
            If PriFisrtKey Then
                txtGridDummy.Text = ""
                PriFisrtKey = False
            End If
            ' The value chk_limits_2 returns is not needed here; only the text it leaves in
            ' txtGridDummy is used.
            locIndex1 = chk_limits_2(txtGridDummy, ActiveTemplate(locIndex1).Name, locChar)
            dgvPrimaryScale.CurrentCell.Value = txtGridDummy.Text
        End If
        ' Marking the key handled keeps the grid's own editing from applying the same key a second
        ' time.
        e.Handled = True
    End Sub

    Private Sub dgvPrimaryScale_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPrimaryScale.CellEnter
        ' Set on every cell entry, so typing 7 into a cell holding 12.50 starts from empty text
        ' instead of adding to 12.50.
        PriFisrtKey = True
    End Sub

    Private Sub dgvPrimaryScale_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles dgvPrimaryScale.PreviewKeyDown
        If e.KeyCode = Keys.Delete Then
            ' Saved before blanking so that CellLeave can restore the value if nothing is typed.
            GridCellBackup = dgvPrimaryScale.CurrentCell.Value
            dgvPrimaryScale.CurrentCell.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the primary grid's CellLeave, on the same template range.
    ''' </summary>
    Private Sub dgvPriVScale_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPriVScale.CellLeave
        Dim locIndex1 As Integer
        locIndex1 = find_cell_index(False, dgvPriVScale.CurrentCell.RowIndex, dgvPriVScale.CurrentCell.ColumnIndex)
        If dgvPriVScale.CurrentCell.Value = "" Then
            dgvPriVScale.CurrentCell.Value = GridCellBackup
        End If
        txtGridDummy.Text = dgvPriVScale.CurrentCell.Value
        locIndex1 = fix_DP(txtGridDummy, ActiveTemplate(locIndex1).Name)
        dgvPriVScale.CurrentCell.Value = txtGridDummy.Text
    End Sub

    ''' <summary>
    ''' Same flow as the primary grid's KeyPress, using the PriVFisrtKey flag.
    ''' </summary>
    Private Sub dgvPriVScale_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvPriVScale.KeyPress
        Dim locChar As Byte
        Dim locIndex1 As Integer
        locChar = Asc(e.KeyChar)
        If locChar = 13 Then
            locIndex1 = find_cell_index(False, dgvPriVScale.CurrentCell.RowIndex, dgvPriVScale.CurrentCell.ColumnIndex)
            txtGridDummy.Text = dgvPriVScale.CurrentCell.Value
            locIndex1 = fix_DP(txtGridDummy, ActiveTemplate(locIndex1).Name)
            dgvPriVScale.CurrentCell.Value = txtGridDummy.Text
        Else
            locIndex1 = find_cell_index(False, dgvPriVScale.CurrentCell.RowIndex, dgvPriVScale.CurrentCell.ColumnIndex)
            GridCellBackup = dgvPriVScale.CurrentCell.Value
            txtGridDummy.Text = dgvPriVScale.CurrentCell.Value
            'default textbox behavior is to open with existing text highlighted and then when a number is pressed clear the existing text and add the number pressed
            'to make it work the first keypress should trigger a clear of the textbox (3 possible ways to do this: before any keypress, on mouse click, after the first keypress)
            If PriVFisrtKey Then
                txtGridDummy.Text = ""
                PriVFisrtKey = False
            End If
            locIndex1 = chk_limits_2(txtGridDummy, ActiveTemplate(locIndex1).Name, locChar)
            dgvPriVScale.CurrentCell.Value = txtGridDummy.Text
        End If
        e.Handled = True
    End Sub

    Private Sub dgvPriVScale_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles dgvPriVScale.PreviewKeyDown
        If e.KeyCode = Keys.Delete Then
            GridCellBackup = dgvPriVScale.CurrentCell.Value
            dgvPriVScale.CurrentCell.Value = ""
        End If
    End Sub

    Private Sub dgvPriVScale_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPriVScale.CellEnter
        PriVFisrtKey = True
    End Sub


    ''' <summary>
    ''' True selects the PV2 template range in find_cell_index, and the rest of the flow matches the
    ''' primary grid.
    ''' </summary>
    Private Sub dgvPV2Scale_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPV2Scale.CellLeave
        Dim locIndex1 As Integer
        locIndex1 = find_cell_index(True, dgvPV2Scale.CurrentCell.RowIndex, dgvPV2Scale.CurrentCell.ColumnIndex)
        If dgvPV2Scale.CurrentCell.Value = "" Then
            dgvPV2Scale.CurrentCell.Value = GridCellBackup
        End If
        txtGridDummy.Text = dgvPV2Scale.CurrentCell.Value
        locIndex1 = fix_DP(txtGridDummy, ActiveTemplate(locIndex1).Name)
        dgvPV2Scale.CurrentCell.Value = txtGridDummy.Text
    End Sub

    ''' <summary>
    ''' Same flow as the primary grid's KeyPress, using the PV2 range and PV2FisrtKey.
    ''' </summary>
    Private Sub dgvPV2Scale_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvPV2Scale.KeyPress
        Dim locChar As Byte
        Dim locIndex1 As Integer
        locChar = Asc(e.KeyChar)
        If locChar = 13 Then
            locIndex1 = find_cell_index(True, dgvPV2Scale.CurrentCell.RowIndex, dgvPV2Scale.CurrentCell.ColumnIndex)
            txtGridDummy.Text = dgvPV2Scale.CurrentCell.Value
            locIndex1 = fix_DP(txtGridDummy, ActiveTemplate(locIndex1).Name)
            dgvPV2Scale.CurrentCell.Value = txtGridDummy.Text
        Else
            locIndex1 = find_cell_index(True, dgvPV2Scale.CurrentCell.RowIndex, dgvPV2Scale.CurrentCell.ColumnIndex)
            GridCellBackup = dgvPV2Scale.CurrentCell.Value
            txtGridDummy.Text = dgvPV2Scale.CurrentCell.Value
            'default textbox behavior is to open with existing text highlighted and then when a number is pressed clear the existing text and add the number pressed
            'to make it work the first keypress should trigger a clear of the textbox (3 possible ways to do this: before any keypress, on mouse click, after the first keypress)
            If PV2FisrtKey Then
                txtGridDummy.Text = ""
                PV2FisrtKey = False
            End If
            locIndex1 = chk_limits_2(txtGridDummy, ActiveTemplate(locIndex1).Name, locChar)
            dgvPV2Scale.CurrentCell.Value = txtGridDummy.Text
        End If
        e.Handled = True
    End Sub

    Private Sub dgvPV2Scale_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPV2Scale.CellEnter
        PV2FisrtKey = True
    End Sub

    Private Sub dgvPV2Scale_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles dgvPV2Scale.PreviewKeyDown
        If e.KeyCode = Keys.Delete Then
            GridCellBackup = dgvPV2Scale.CurrentCell.Value
            dgvPV2Scale.CurrentCell.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Same flow as dgvPV2Scale_CellLeave.
    ''' </summary>
    Private Sub dgvPV2VScale_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPV2VScale.CellLeave
        Dim locIndex1 As Integer
        locIndex1 = find_cell_index(True, dgvPV2VScale.CurrentCell.RowIndex, dgvPV2VScale.CurrentCell.ColumnIndex)
        If dgvPV2VScale.CurrentCell.Value = "" Then
            dgvPV2VScale.CurrentCell.Value = GridCellBackup
        End If
        txtGridDummy.Text = dgvPV2VScale.CurrentCell.Value
        locIndex1 = fix_DP(txtGridDummy, ActiveTemplate(locIndex1).Name)
        dgvPV2VScale.CurrentCell.Value = txtGridDummy.Text
    End Sub

    ''' <summary>
    ''' Same flow as dgvPV2Scale_KeyPress, using PV2VFisrtKey.
    ''' </summary>
    Private Sub dgvPV2VScale_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvPV2VScale.KeyPress
        Dim locChar As Byte
        Dim locIndex1 As Integer
        locChar = Asc(e.KeyChar)
        If locChar = 13 Then
            locIndex1 = find_cell_index(True, dgvPV2VScale.CurrentCell.RowIndex, dgvPV2VScale.CurrentCell.ColumnIndex)
            txtGridDummy.Text = dgvPV2VScale.CurrentCell.Value
            locIndex1 = fix_DP(txtGridDummy, ActiveTemplate(locIndex1).Name)
            dgvPV2VScale.CurrentCell.Value = txtGridDummy.Text
        Else
            locIndex1 = find_cell_index(True, dgvPV2VScale.CurrentCell.RowIndex, dgvPV2VScale.CurrentCell.ColumnIndex)
            GridCellBackup = dgvPV2VScale.CurrentCell.Value
            txtGridDummy.Text = dgvPV2VScale.CurrentCell.Value
            'default textbox behavior is to open with existing text highlighted and then when a number is pressed clear the existing text and add the number pressed
            'to make it work the first keypress should trigger a clear of the textbox (3 possible ways to do this: before any keypress, on mouse click, after the first keypress)
            If PV2VFisrtKey Then
                txtGridDummy.Text = ""
                PV2VFisrtKey = False
            End If
            locIndex1 = chk_limits_2(txtGridDummy, ActiveTemplate(locIndex1).Name, locChar)
            dgvPV2VScale.CurrentCell.Value = txtGridDummy.Text
        End If
        e.Handled = True
    End Sub

    Private Sub dgvPV2VScale_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPV2VScale.CellEnter
        PV2VFisrtKey = True
    End Sub

    Private Sub dgvPV2VScale_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles dgvPV2VScale.PreviewKeyDown
        If e.KeyCode = Keys.Delete Then
            GridCellBackup = dgvPV2VScale.CurrentCell.Value
            dgvPV2VScale.CurrentCell.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Applies one keystroke to locControl's text, with locstr naming the template entry for fix_DP
    ''' and chk_limits_2, and returns the caret position to use next. Keys other than Enter, digits,
    ''' plus, minus, period and backspace change nothing and return sStart.
    ''' </summary>
    Function proc_txt(ByRef locControl As Control, ByRef locstr As String, ByVal locChar As Byte, ByVal sStart As Integer, ByVal sLen As Integer) As Integer
        Dim NewStart As Integer
        Dim wkLen As Integer
        proc_txt = sStart
        If locChar = 13 Then
            ' The returned caret position comes from fix_DP, which places the caret after
            ' formatting.
            proc_txt = fix_DP(locControl, locstr)
            If locstr = "Diameter" Then
                ' A false result from RHT_calc restores the last diameter and formats it again,
                ' with the caret at the end of the formatted text. The Length and CHB cases below
                ' work the same way with their own values and checkbox.
                If RHT_calc(chkInchCm.Checked) = False Then
                    txtDiameter.Text = LastDiameter
                    NewStart = fix_DP(txtDiameter, "Diameter")
                    txtDiameter.Select(NewStart, 0)
                End If
            ElseIf locstr = "Length" Then
                If RHT_calc(chkInchCm.Checked) = False Then
                    txtLength.Text = LastLength
                    NewStart = fix_DP(txtLength, "Length")
                    txtLength.Select(NewStart, 0)
                End If
            ElseIf locstr = "CHB Diameter" Then
                If RHT_CHB_calc(chkCHBInchCm.Checked) = False Then
                    txtCHBDiameter.Text = CHBLastDiameter
                    NewStart = fix_DP(txtCHBDiameter, "CHB Diameter")
                    txtCHBDiameter.Select(NewStart, 0)
                End If
            ElseIf locstr = "CHB Length" Then
                If RHT_CHB_calc(chkCHBInchCm.Checked) = False Then
                    txtCHBLength.Text = CHBLastLength
                    NewStart = fix_DP(txtCHBLength, "CHB Length")
                    txtCHBLength.Select(NewStart, 0)
                End If
            End If
        ElseIf locChar = 8 And sStart < Len(locControl.Text) Then
            Exit Function
        ElseIf (locChar >= 48 And locChar <= 57) Or locChar = 8 Or locChar = 43 Or locChar = 45 Or locChar = 46 Then
            If sLen <> 0 Then
                If sStart + sLen < Len(locControl.Text) Then
                    ' The text before the selection is kept, the last sLen - 1 selected characters
                    ' are dropped, and the typed key then overwrites the first selected character.
                    ' Example: "12.50" with sStart 0 and sLen 2 becomes "2.50", and typing 7 gives "7.50".
                    locControl.Text = Mid(locControl.Text, 1, sStart) & Mid(locControl.Text, sStart + sLen)
                    ' The Mid statement replaces one character in place, so this is overtyping and
                    ' the length stays the same.
                    Mid(locControl.Text, sStart + 1, 1) = Chr(locChar)
                    chk_limits_2(locControl, locstr, 0)
                    proc_txt = sStart + 1
                Else
                    ' The selection reaches the end, so for "12.50" with sStart 3 and sLen 2,
                    ' wkLen is 3, the text becomes "12." and the key is then applied at the end by
                    ' chk_limits_2.
                    wkLen = Len(locControl.Text) - sLen
                    locControl.Text = Mid(locControl.Text, 1, wkLen)
                    proc_txt = chk_limits_2(locControl, locstr, locChar)
                End If
            Else
                If sStart < Len(locControl.Text) Then
                    ' With no selection and the caret inside the text, the key overtypes the
                    ' character after the caret: "12.50" with sStart 1 and key 5 gives "15.50" and
                    ' returns 2.
                    Mid(locControl.Text, sStart + 1, 1) = Chr(locChar)
                    chk_limits_2(locControl, locstr, 0)
                    proc_txt = sStart + 1
                Else
                    ' At the end of the text with no selection, chk_limits_2 receives the key,
                    ' including backspace, and its return becomes the caret position.
                    proc_txt = chk_limits_2(locControl, locstr, locChar)
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Clears the status text once and stops, so each start_stat_TO call gives one delayed clear.
    ''' </summary>
    Private Sub tmrStatusTO_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStatusTO.Tick
        txtConfigStatus.Text = ""
        tmrStatusTO.Enabled = False
    End Sub

    Sub start_stat_TO(ByVal interval As Integer)
        ' Interval is in milliseconds and must be at least 1, or setting it throws. For example,
        ' 3000 clears the status after about three seconds.
        tmrStatusTO.Interval = interval
        tmrStatusTO.Enabled = True
    End Sub

    Private Sub butSetFactDefs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSetFactDefs.Click
        ' Only asks for confirmation, and nothing in this handler sends a reset.
        frmActStat.confirm_popup("Are you sure you want to reset the meter to" & vbCrLf & "Factory Defaults?")
    End Sub

    Private Sub tmrGPDelay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrGPDelay.Tick
        ' GPDelay counts the ticks left, so start_GPDelay(3) stops the timer on its third tick.
        GPDelay = GPDelay - 1
        If GPDelay = 0 Then tmrGPDelay.Enabled = False
    End Sub

    Sub start_GPDelay(ByVal locTimer As Short)
        GPDelay = locTimer
        tmrGPDelay.Enabled = True
    End Sub

    Private Sub cboStarinRange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStarinRange.SelectedIndexChanged
        Dim locIndex As Integer
        Dim locValue As Byte
        locIndex = get_dataframe_index("InputMode")
        ' Keeps bits 0 and 6 of the second InputMode byte and clears the rest, and the selected
        ' index is then written into bits 1 to 3.
        locValue = ActiveData(locIndex).ByteValue(1) And &H41
        ' Multiplication binds before And, so index 2 gives 4: a byte of &H47 becomes &H41 Or 4 =
        ' &H45.
        locValue = locValue Or (cboStarinRange.SelectedIndex * 2 And &HE)
        ActiveData(locIndex).ByteValue(1) = locValue
    End Sub

    Private Sub radRatioOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRatioOn.CheckedChanged
        Dim locIndex As Integer
        Dim locValue As Byte
        locIndex = get_dataframe_index("InputMode")
        ' Clears bit 0 and bits 4, 5 and 7 and keeps bits 1 to 3 and 6. The handler doesn't test
        ' Checked, so it runs whenever this button's state changes in either direction.
        locValue = ActiveData(locIndex).ByteValue(1) And &H4E
        ActiveData(locIndex).ByteValue(1) = locValue
    End Sub

    Private Sub radRatioOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRatioOff.CheckedChanged
        Dim locIndex As Integer
        Dim locValue As Byte
        locIndex = get_dataframe_index("InputMode")
        ' Sets bit 0 and leaves the other bits unchanged. Like radRatioOn, it runs on both
        ' checking and unchecking.
        locValue = ActiveData(locIndex).ByteValue(1) Or &H1
        ActiveData(locIndex).ByteValue(1) = locValue
    End Sub

    Private Sub radUnipolar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radUnipolar.CheckedChanged
        Dim locIndex, locIndex2, locValue As Integer
        ' Runs only when the button becomes checked, then rebuilds the four-item range list.
        If radUnipolar.Checked = True Then
            locIndex = get_dataframe_index("BipolarMode")
            ActiveData(locIndex).ByteValue(0) = 0 'set bit value to zero for unipolar
            cboStarinRange.Items.Clear()
            cboStarinRange.Items.AddRange(New Object() {"15 mV", "30 mV", "150 mV", "300 mV"})
            locIndex2 = get_dataframe_index("InputMode")
            ' Reads bits 1 and 2, the same bits cboStarinRange writes its index into. A byte of
            ' &H45 gives 4, which becomes index 2, "150 mV".
            locValue = ActiveData(locIndex2).ByteValue(1) And &H6
            ' The masked value is always even, so the division is exact when it is stored back
            ' into the Integer.
            locValue = locValue / 2
            set_cbo_index(cboStarinRange, locValue)
        End If
    End Sub

End Class
