''' <summary>
''' Drives the program's screens as a user does: its default form instances, and the Configure screen.
''' </summary>
Public Module ProgramDriver

    ' The program's default form instances (per thread, so read inside UiThread.Run).
    Public ReadOnly Property Serial As SerialSupport
        Get
            Return My.MyProject.Forms.SerialSupport
        End Get
    End Property
    Public ReadOnly Property Startup As MVStartup
        Get
            Return My.MyProject.Forms.MVStartup
        End Get
    End Property
    Public ReadOnly Property Config As MVConfig
        Get
            Return My.MyProject.Forms.MVConfig
        End Get
    End Property
    Public ReadOnly Property Monitor As MVMonitor
        Get
            Return My.MyProject.Forms.MVMonitor
        End Get
    End Property
    Public ReadOnly Property Password As MVPassword
        Get
            Return My.MyProject.Forms.MVPassword
        End Get
    End Property
    Public ReadOnly Property CustomMon As MVCustomMon
        Get
            Return My.MyProject.Forms.MVCustomMon
        End Get
    End Property

    ''' <summary>
    ''' Starts the program's state (AppInit), selects the model in the start screen and clicks
    ''' Configure with the port closed, which opens the Configure screen on the model's default file.
    ''' </summary>
    Public Function configure_offline(ByVal model As String) As MVConfig
        Dim s As MVStartup = My.MyProject.Forms.MVStartup
        MVUtilities.AppInit()
        MVUtilities.ComPortReady = False
        s.cboMeterType.SelectedIndex = s.cboMeterType.Items.IndexOf(model)
        click(s, "cmdConfig_Click")
        Return My.MyProject.Forms.MVConfig
    End Function

    ''' <summary>
    ''' Hides the Configure screen (closing it would save MVStartup.bin and end the program) and
    ''' drops it with the arrays built on it, so that the next test starts on a fresh one: Configure
    ''' removes tab pages AppInit takes by position. The start screen is enabled again.
    ''' </summary>
    Public Sub close_configure()
        My.MyProject.Forms.MVStartup.Enabled = True
        My.MyProject.Forms.MVConfig.Visible = False
        My.MyProject.Forms.MVConfig = Nothing
        MVUtilities.PanelExists = False
    End Sub

    ''' <summary>
    ''' Runs a form's click handler as its control would; the forms are not shown here, so
    ''' PerformClick would not raise the event.
    ''' </summary>
    Public Sub click(ByVal form As Form, ByVal handler As String)
        raise(form, handler, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Raises an event as the user would: a form's handler (sender, e), or a control's On... method.
    ''' </summary>
    Public Sub raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        Dim args() As Object = IIf(TypeOf target Is Form, New Object() {target, e}, New Object() {e})
        Try
            target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, args)
        Catch ex As Reflection.TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

End Module
