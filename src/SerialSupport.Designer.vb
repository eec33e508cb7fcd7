<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SerialSupport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MeterPort = New System.IO.Ports.SerialPort(Me.components)
        Me.lblSerPort = New System.Windows.Forms.Label()
        Me.cboSerPort = New System.Windows.Forms.ComboBox()
        Me.lblMeterID = New System.Windows.Forms.Label()
        Me.cboMeterID = New System.Windows.Forms.ComboBox()
        Me.lblBaudRate = New System.Windows.Forms.Label()
        Me.cboBaudRate = New System.Windows.Forms.ComboBox()
        Me.lblParity = New System.Windows.Forms.Label()
        Me.cboParity = New System.Windows.Forms.ComboBox()
        Me.lblXmitDelay = New System.Windows.Forms.Label()
        Me.txtXmitDelay = New System.Windows.Forms.TextBox()
        Me.lblCharTO = New System.Windows.Forms.Label()
        Me.txtCharTO = New System.Windows.Forms.TextBox()
        Me.lblMonitorScanRate = New System.Windows.Forms.Label()
        Me.cboMonitorScanRate = New System.Windows.Forms.ComboBox()
        Me.panConnectDot = New System.Windows.Forms.Panel()
        Me.lblConnectStatus = New System.Windows.Forms.Label()
        Me.butConnect = New System.Windows.Forms.Button()
        Me.butOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'MeterPort
        '
        Me.MeterPort.ReadTimeout = 500
        Me.MeterPort.WriteTimeout = 500
        '
        'lblSerPort
        '
        Me.lblSerPort.AutoSize = True
        Me.lblSerPort.Location = New System.Drawing.Point(15, 18)
        Me.lblSerPort.Name = "lblSerPort"
        Me.lblSerPort.Size = New System.Drawing.Size(78, 13)
        Me.lblSerPort.TabIndex = 0
        Me.lblSerPort.Text = "PC Serial Port"
        '
        'cboSerPort
        '
        Me.cboSerPort.Location = New System.Drawing.Point(150, 15)
        Me.cboSerPort.Name = "cboSerPort"
        Me.cboSerPort.Size = New System.Drawing.Size(130, 21)
        Me.cboSerPort.TabIndex = 1
        '
        'lblMeterID
        '
        Me.lblMeterID.AutoSize = True
        Me.lblMeterID.Location = New System.Drawing.Point(15, 48)
        Me.lblMeterID.Name = "lblMeterID"
        Me.lblMeterID.Size = New System.Drawing.Size(100, 13)
        Me.lblMeterID.TabIndex = 2
        Me.lblMeterID.Text = "Slave / Meter ID"
        '
        'cboMeterID
        '
        Me.cboMeterID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMeterID.Location = New System.Drawing.Point(150, 45)
        Me.cboMeterID.Name = "cboMeterID"
        Me.cboMeterID.Size = New System.Drawing.Size(130, 21)
        Me.cboMeterID.TabIndex = 3
        '
        'lblBaudRate
        '
        Me.lblBaudRate.AutoSize = True
        Me.lblBaudRate.Location = New System.Drawing.Point(15, 78)
        Me.lblBaudRate.Name = "lblBaudRate"
        Me.lblBaudRate.Size = New System.Drawing.Size(58, 13)
        Me.lblBaudRate.TabIndex = 4
        Me.lblBaudRate.Text = "Baud Rate"
        '
        'cboBaudRate
        '
        Me.cboBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBaudRate.Items.AddRange(New Object() {"300", "600", "1200", "2400", "4800", "9600", "19200", "38400"})
        Me.cboBaudRate.Location = New System.Drawing.Point(150, 75)
        Me.cboBaudRate.Name = "cboBaudRate"
        Me.cboBaudRate.Size = New System.Drawing.Size(130, 21)
        Me.cboBaudRate.TabIndex = 5
        '
        'lblParity
        '
        Me.lblParity.AutoSize = True
        Me.lblParity.Location = New System.Drawing.Point(15, 108)
        Me.lblParity.Name = "lblParity"
        Me.lblParity.Size = New System.Drawing.Size(33, 13)
        Me.lblParity.TabIndex = 6
        Me.lblParity.Text = "Parity"
        '
        'cboParity
        '
        Me.cboParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParity.Items.AddRange(New Object() {"None, 1 Stop", "Odd", "Even", "None, 2 Stop"})
        Me.cboParity.Location = New System.Drawing.Point(150, 105)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(130, 21)
        Me.cboParity.TabIndex = 7
        '
        'lblXmitDelay
        '
        Me.lblXmitDelay.AutoSize = True
        Me.lblXmitDelay.Location = New System.Drawing.Point(15, 138)
        Me.lblXmitDelay.Name = "lblXmitDelay"
        Me.lblXmitDelay.Size = New System.Drawing.Size(110, 13)
        Me.lblXmitDelay.TabIndex = 8
        Me.lblXmitDelay.Text = "Transmit Delay (ms)"
        '
        'txtXmitDelay
        '
        Me.txtXmitDelay.Location = New System.Drawing.Point(150, 135)
        Me.txtXmitDelay.Name = "txtXmitDelay"
        Me.txtXmitDelay.Size = New System.Drawing.Size(130, 20)
        Me.txtXmitDelay.TabIndex = 9
        '
        'lblCharTO
        '
        Me.lblCharTO.AutoSize = True
        Me.lblCharTO.Location = New System.Drawing.Point(15, 168)
        Me.lblCharTO.Name = "lblCharTO"
        Me.lblCharTO.Size = New System.Drawing.Size(110, 13)
        Me.lblCharTO.TabIndex = 10
        Me.lblCharTO.Text = "Byte Time Out (ms)"
        '
        'txtCharTO
        '
        Me.txtCharTO.Location = New System.Drawing.Point(150, 165)
        Me.txtCharTO.Name = "txtCharTO"
        Me.txtCharTO.Size = New System.Drawing.Size(130, 20)
        Me.txtCharTO.TabIndex = 11
        '
        'lblMonitorScanRate
        '
        Me.lblMonitorScanRate.AutoSize = True
        Me.lblMonitorScanRate.Location = New System.Drawing.Point(15, 198)
        Me.lblMonitorScanRate.Name = "lblMonitorScanRate"
        Me.lblMonitorScanRate.Size = New System.Drawing.Size(100, 13)
        Me.lblMonitorScanRate.TabIndex = 12
        Me.lblMonitorScanRate.Text = "Monitor Scan Rate"
        '
        'cboMonitorScanRate
        '
        Me.cboMonitorScanRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonitorScanRate.Items.AddRange(New Object() {"0.5 Sec", "1 Sec", "2 Sec", "5 Sec", "10 Sec"})
        Me.cboMonitorScanRate.Location = New System.Drawing.Point(150, 195)
        Me.cboMonitorScanRate.Name = "cboMonitorScanRate"
        Me.cboMonitorScanRate.Size = New System.Drawing.Size(130, 21)
        Me.cboMonitorScanRate.TabIndex = 13
        '
        'panConnectDot
        '
        Me.panConnectDot.BackColor = System.Drawing.Color.Red
        Me.panConnectDot.Location = New System.Drawing.Point(18, 232)
        Me.panConnectDot.Name = "panConnectDot"
        Me.panConnectDot.Size = New System.Drawing.Size(16, 16)
        Me.panConnectDot.TabIndex = 14
        '
        'lblConnectStatus
        '
        Me.lblConnectStatus.AutoSize = True
        Me.lblConnectStatus.Location = New System.Drawing.Point(42, 234)
        Me.lblConnectStatus.Name = "lblConnectStatus"
        Me.lblConnectStatus.Size = New System.Drawing.Size(80, 13)
        Me.lblConnectStatus.TabIndex = 15
        Me.lblConnectStatus.Text = "No Connection"
        '
        'butConnect
        '
        Me.butConnect.Location = New System.Drawing.Point(150, 228)
        Me.butConnect.Name = "butConnect"
        Me.butConnect.Size = New System.Drawing.Size(130, 23)
        Me.butConnect.TabIndex = 16
        Me.butConnect.Text = "Connect"
        Me.butConnect.UseVisualStyleBackColor = True
        '
        'butOK
        '
        Me.butOK.Enabled = False
        Me.butOK.Location = New System.Drawing.Point(150, 262)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(130, 23)
        Me.butOK.TabIndex = 17
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'SerialSupport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 300)
        Me.Controls.Add(Me.lblSerPort)
        Me.Controls.Add(Me.cboSerPort)
        Me.Controls.Add(Me.lblMeterID)
        Me.Controls.Add(Me.cboMeterID)
        Me.Controls.Add(Me.lblBaudRate)
        Me.Controls.Add(Me.cboBaudRate)
        Me.Controls.Add(Me.lblParity)
        Me.Controls.Add(Me.cboParity)
        Me.Controls.Add(Me.lblXmitDelay)
        Me.Controls.Add(Me.txtXmitDelay)
        Me.Controls.Add(Me.lblCharTO)
        Me.Controls.Add(Me.txtCharTO)
        Me.Controls.Add(Me.lblMonitorScanRate)
        Me.Controls.Add(Me.cboMonitorScanRate)
        Me.Controls.Add(Me.panConnectDot)
        Me.Controls.Add(Me.lblConnectStatus)
        Me.Controls.Add(Me.butConnect)
        Me.Controls.Add(Me.butOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SerialSupport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Serial Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MeterPort As System.IO.Ports.SerialPort
    Friend WithEvents lblSerPort As System.Windows.Forms.Label
    Friend WithEvents cboSerPort As System.Windows.Forms.ComboBox
    Friend WithEvents lblMeterID As System.Windows.Forms.Label
    Friend WithEvents cboMeterID As System.Windows.Forms.ComboBox
    Friend WithEvents lblBaudRate As System.Windows.Forms.Label
    Friend WithEvents cboBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblParity As System.Windows.Forms.Label
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents lblXmitDelay As System.Windows.Forms.Label
    Friend WithEvents txtXmitDelay As System.Windows.Forms.TextBox
    Friend WithEvents lblCharTO As System.Windows.Forms.Label
    Friend WithEvents txtCharTO As System.Windows.Forms.TextBox
    Friend WithEvents lblMonitorScanRate As System.Windows.Forms.Label
    Friend WithEvents cboMonitorScanRate As System.Windows.Forms.ComboBox
    Friend WithEvents panConnectDot As System.Windows.Forms.Panel
    Friend WithEvents lblConnectStatus As System.Windows.Forms.Label
    Friend WithEvents butConnect As System.Windows.Forms.Button
    Friend WithEvents butOK As System.Windows.Forms.Button
End Class
