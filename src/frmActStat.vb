''' <summary>
''' Shows one reusable status window in four modes: a blocking close prompt, a timed or manually
''' closed message, a red error that hides itself, and an OK/Cancel confirmation. Each public entry
''' point hides and disables the other modes' buttons before showing its own, and the form is only
''' hidden between uses, never closed. LocTick, LocFont and LocColor carry state between calls: the
''' countdown drives the timer handler, and the saved style lets restore_style undo error_status.
''' Close and retry results reach callers through ErrorAction, while OK starts a meter factory
''' reset.
''' </summary>
Public Class frmActStat

    ''' <summary>
    ''' The values are powers of two, so they can be combined as flags; none of the shown code reads
    ''' them.
    ''' </summary>
    Enum STAT_TYPE
        CLOSE = 1
        TIMED = 2
        ADD_INFO = 4
    End Enum

    ''' <summary>
    ''' Timer ticks left before the window hides itself; set by action_status and error_status.
    ''' </summary>
    Dim LocTick As Int32
    ''' <summary>
    ''' The normal text font and colour, captured once by error_status and put back by
    ''' restore_style.
    ''' </summary>
    Dim LocFont As Font
    Dim LocColor As Color

    Private Sub frmActStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        butActStat.Visible = False
        tmrStatusTime.Enabled = False
    End Sub

    ''' <summary>
    ''' Shows only the Close button, then blocks by pumping window messages until a button handler
    ''' sets ErrorAction to a nonzero value, 1 from butCloseStat_Click; the caller reads ErrorAction
    ''' after this returns.
    ''' </summary>
    Public Sub close_retry(ByRef locMess As String)
        tmrStatusTime.Enabled = False
        butCancel.Enabled = False
        butOK.Enabled = False
        butActStat.Enabled = False
        butCancel.Visible = False
        butOK.Visible = False
        butActStat.Visible = False

        butCloseStat.Enabled = True
        butTryAgain.Enabled = False
        butCloseStat.Visible = True
        butTryAgain.Visible = False
        Me.Text = "Status"
        restore_style()

        txtActStatus.Text = locMess
        ' Placing the caret after the last character with zero length leaves no text highlighted.
        txtActStatus.Select(Len(locMess), 0)
        Me.Visible = True
        Me.Enabled = True

        ' Cleared first so a value left from an earlier prompt does not end the wait at once.
        ErrorAction = 0
        While ErrorAction = 0
            System.Windows.Forms.Application.DoEvents()
        End While

    End Sub

    ''' <summary>
    ''' A locTO of 0 leaves the message up until the Close Status button or action_stat_close hides
    ''' it; any other value starts the countdown, so 3 hides the window on the third timer tick.
    ''' </summary>
    Public Sub action_status(ByRef locMess As String, ByVal locTO As Int32)
        butCancel.Enabled = False
        butOK.Enabled = False
        butCloseStat.Enabled = False
        butTryAgain.Enabled = False
        butCancel.Visible = False
        butOK.Visible = False
        butCloseStat.Visible = False
        butTryAgain.Visible = False
        Me.Text = "Status"
        restore_style()
        txtActStatus.Text = locMess
        txtActStatus.Select(Len(locMess), 0)

        Me.Visible = True
        Me.Enabled = True
        LocTick = locTO
        If locTO = 0 Then
            butActStat.Visible = True
            butActStat.Enabled = True
            butActStat.Text = "Close Status"
            tmrStatusTime.Enabled = False
        Else
            tmrStatusTime.Enabled = True
            butActStat.Visible = False
            butActStat.Enabled = False
        End If

    End Sub
    Public Sub error_status(ByRef locMess As String, ByVal locTO As Int32)
        butCancel.Enabled = False
        butOK.Enabled = False
        butCloseStat.Enabled = False
        butTryAgain.Enabled = False
        butCancel.Visible = False
        butOK.Visible = False
        butCloseStat.Visible = False
        butTryAgain.Visible = False
        ' The bold font and red colour stay set until another method restores the saved ones.
        If LocFont Is Nothing Then
            LocFont = txtActStatus.Font
            LocColor = txtActStatus.ForeColor
        End If
        txtActStatus.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold)
        txtActStatus.ForeColor = Color.Red
        txtActStatus.Text = locMess
        txtActStatus.Select(Len(locMess), 0)
        Me.Text = "Error"

        Me.Visible = True
        Me.Enabled = True
        LocTick = locTO
        tmrStatusTime.Enabled = True

        butActStat.Visible = False
        butActStat.Enabled = False


    End Sub

    Public Sub confirm_popup(ByRef locMess As String)
        butActStat.Visible = False
        butActStat.Enabled = False
        butCloseStat.Enabled = False
        butTryAgain.Enabled = False
        butCloseStat.Visible = False
        butTryAgain.Visible = False

        butCancel.Enabled = True
        butOK.Enabled = True
        butCancel.Visible = True
        butOK.Visible = True
        Me.Text = "Confirm"
        restore_style()
        txtActStatus.Text = locMess
        txtActStatus.Select(Len(locMess), 0)

        Me.Visible = True
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Decrements once per timer interval and hides, not closes, the form when the count reaches
    ''' exactly zero.
    ''' </summary>
    Private Sub tmrStatusTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStatusTime.Tick
        LocTick = LocTick - 1
        If LocTick = 0 Then
            tmrStatusTime.Enabled = False
            Me.Visible = False
        End If
    End Sub

    Private Sub butActStat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butActStat.Click
        If Me.Visible = True Then
            Me.Visible = False
        End If
    End Sub

    Public Sub action_stat_close()
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Does nothing until error_status has saved a style.
    ''' </summary>
    Private Sub restore_style()
        If LocFont IsNot Nothing Then
            txtActStatus.Font = LocFont
            txtActStatus.ForeColor = LocColor
        End If
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Dim loc_data_frame_idx As Int32
        Me.Visible = False
        ' The form is already hidden, so a failed port test drops the reset without a message.
        If Not SerialSupport.test_port() Then Exit Sub

        ' Loads the bytes 00 and FF into the "Meter Defaults" frame before send_command transmits
        ' it.
        loc_data_frame_idx = get_dataframe_index("Meter Defaults")
        ActiveData(loc_data_frame_idx).ByteValue(0) = &H0
        ActiveData(loc_data_frame_idx).ByteValue(1) = &HFF
        MVStartup.send_command(1, "Meter Defaults")

        ' Resets the startup settings to fixed defaults and mirrors each into the serial controls;
        ' the meter ID list is zero-based, so address 247 selects index 246.
        MVStartupState.BaudRate = 5
        SerialSupport.cboBaudRate.SelectedIndex = MVStartupState.BaudRate
        MVStartupState.Parity = 3
        SerialSupport.cboParity.SelectedIndex = MVStartupState.Parity
        MVStartupState.MeterAddr = 247
        CurrentMeterAddr = MVStartupState.MeterAddr
        set_cbo_index(SerialSupport.cboMeterID, MVStartupState.MeterAddr - 1)
        MVStartupState.CharTO = 10
        SerialSupport.txtCharTO.Text = MVStartupState.CharTO
        MVStartupState.XmitDelay = 50
        SerialSupport.txtXmitDelay.Text = MVStartupState.XmitDelay
        SerialSupport.set_baud_parity()

        ' The record is written before Items(1) is set to 100 below, so that value is not stored
        ' in the file.
        FileOpen(4, Application.StartupPath & "\MVStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)

        'set this up as a factory reset so the crash monitor isn't 
        'called from the get config data
        MVStartupState.Items(1) = 100
        MVConfig.start_GPDelay(30)
        MVPFactDefsCmd = True
        ' Calls the config form's click handler directly to read the meter data back, passing this
        ' button's sender and event arguments.
        MVConfig.butGetMeterData_Click(sender, e)


    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.Visible = False
    End Sub

    Private Sub butTryAgain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTryAgain.Click

        ' The values 2 and 1 end the wait loop in close_retry and tell its caller which button was
        ' pressed.
        ErrorAction = 2
        Me.Visible = False
    End Sub

    Private Sub butCloseStat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCloseStat.Click
        ErrorAction = 1
        Me.Visible = False
    End Sub
End Class
