<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MVMonitor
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.CustomMonitorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblMonTag_1 = New System.Windows.Forms.Label()
        Me.lblMonValue_1 = New System.Windows.Forms.Label()
        Me.lblMonUnits_1 = New System.Windows.Forms.Label()
        Me.lblMonTag_2 = New System.Windows.Forms.Label()
        Me.lblMonValue_2 = New System.Windows.Forms.Label()
        Me.lblMonUnits_2 = New System.Windows.Forms.Label()
        Me.lblMonTag_3 = New System.Windows.Forms.Label()
        Me.lblMonValue_3 = New System.Windows.Forms.Label()
        Me.lblMonUnits_3 = New System.Windows.Forms.Label()
        Me.lblMonPreset = New System.Windows.Forms.Label()
        Me.txtMonPreset = New System.Windows.Forms.TextBox()
        Me.lblMonPreCls = New System.Windows.Forms.Label()
        Me.txtMonPreCls = New System.Windows.Forms.TextBox()
        Me.panMonRelays = New System.Windows.Forms.Panel()
        Me.butSetTare = New System.Windows.Forms.Button()
        Me.butSetCHBTare = New System.Windows.Forms.Button()
        Me.butTareReset = New System.Windows.Forms.Button()
        Me.butResetTotal = New System.Windows.Forms.Button()
        Me.butResetGTotal = New System.Windows.Forms.Button()
        Me.butCHBResetTotal = New System.Windows.Forms.Button()
        Me.butCHBResetGTotal = New System.Windows.Forms.Button()
        Me.lblMonStatus = New System.Windows.Forms.Label()
        Me.tmrMonScan = New System.Windows.Forms.Timer(Me.components)
        Me.tmrLogTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomMonitorToolStripMenuItem, Me.ConfigureToolStripMenuItem, Me.ConnectionToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(640, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'CustomMonitorToolStripMenuItem
        '
        Me.CustomMonitorToolStripMenuItem.Name = "CustomMonitorToolStripMenuItem"
        Me.CustomMonitorToolStripMenuItem.Text = "Custom Monitor"
        '
        'ConfigureToolStripMenuItem
        '
        Me.ConfigureToolStripMenuItem.Name = "ConfigureToolStripMenuItem"
        Me.ConfigureToolStripMenuItem.Text = "Configure"
        '
        'ConnectionToolStripMenuItem
        '
        Me.ConnectionToolStripMenuItem.Name = "ConnectionToolStripMenuItem"
        Me.ConnectionToolStripMenuItem.Text = "Connection"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'lblMonTag_1
        '
        Me.lblMonTag_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonTag_1.Location = New System.Drawing.Point(20, 60)
        Me.lblMonTag_1.Name = "lblMonTag_1"
        Me.lblMonTag_1.Size = New System.Drawing.Size(150, 30)
        '
        'lblMonValue_1
        '
        Me.lblMonValue_1.BackColor = System.Drawing.Color.Black
        Me.lblMonValue_1.Location = New System.Drawing.Point(180, 40)
        Me.lblMonValue_1.Name = "lblMonValue_1"
        Me.lblMonValue_1.Size = New System.Drawing.Size(300, 75)
        Me.lblMonValue_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMonUnits_1
        '
        Me.lblMonUnits_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonUnits_1.Location = New System.Drawing.Point(490, 60)
        Me.lblMonUnits_1.Name = "lblMonUnits_1"
        Me.lblMonUnits_1.Size = New System.Drawing.Size(130, 30)
        '
        'lblMonTag_2
        '
        Me.lblMonTag_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonTag_2.Location = New System.Drawing.Point(20, 145)
        Me.lblMonTag_2.Name = "lblMonTag_2"
        Me.lblMonTag_2.Size = New System.Drawing.Size(150, 30)
        '
        'lblMonValue_2
        '
        Me.lblMonValue_2.BackColor = System.Drawing.Color.Black
        Me.lblMonValue_2.Location = New System.Drawing.Point(180, 125)
        Me.lblMonValue_2.Name = "lblMonValue_2"
        Me.lblMonValue_2.Size = New System.Drawing.Size(300, 75)
        Me.lblMonValue_2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMonUnits_2
        '
        Me.lblMonUnits_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonUnits_2.Location = New System.Drawing.Point(490, 145)
        Me.lblMonUnits_2.Name = "lblMonUnits_2"
        Me.lblMonUnits_2.Size = New System.Drawing.Size(130, 30)
        '
        'lblMonTag_3
        '
        Me.lblMonTag_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonTag_3.Location = New System.Drawing.Point(20, 230)
        Me.lblMonTag_3.Name = "lblMonTag_3"
        Me.lblMonTag_3.Size = New System.Drawing.Size(150, 30)
        '
        'lblMonValue_3
        '
        Me.lblMonValue_3.BackColor = System.Drawing.Color.Black
        Me.lblMonValue_3.Location = New System.Drawing.Point(180, 210)
        Me.lblMonValue_3.Name = "lblMonValue_3"
        Me.lblMonValue_3.Size = New System.Drawing.Size(300, 75)
        Me.lblMonValue_3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMonUnits_3
        '
        Me.lblMonUnits_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonUnits_3.Location = New System.Drawing.Point(490, 230)
        Me.lblMonUnits_3.Name = "lblMonUnits_3"
        Me.lblMonUnits_3.Size = New System.Drawing.Size(130, 30)
        '
        'lblMonPreset
        '
        Me.lblMonPreset.Location = New System.Drawing.Point(20, 303)
        Me.lblMonPreset.Name = "lblMonPreset"
        Me.lblMonPreset.Size = New System.Drawing.Size(60, 20)
        Me.lblMonPreset.Text = "Preset"
        '
        'txtMonPreset
        '
        Me.txtMonPreset.Location = New System.Drawing.Point(80, 300)
        Me.txtMonPreset.Name = "txtMonPreset"
        Me.txtMonPreset.Size = New System.Drawing.Size(90, 20)
        Me.txtMonPreset.TabIndex = 1
        '
        'lblMonPreCls
        '
        Me.lblMonPreCls.Location = New System.Drawing.Point(180, 303)
        Me.lblMonPreCls.Name = "lblMonPreCls"
        Me.lblMonPreCls.Size = New System.Drawing.Size(60, 20)
        Me.lblMonPreCls.Text = "Preclose"
        '
        'txtMonPreCls
        '
        Me.txtMonPreCls.Location = New System.Drawing.Point(240, 300)
        Me.txtMonPreCls.Name = "txtMonPreCls"
        Me.txtMonPreCls.Size = New System.Drawing.Size(90, 20)
        Me.txtMonPreCls.TabIndex = 2
        '
        'panMonRelays
        '
        Me.panMonRelays.Location = New System.Drawing.Point(370, 295)
        Me.panMonRelays.Name = "panMonRelays"
        Me.panMonRelays.Size = New System.Drawing.Size(250, 40)
        '
        'butSetTare
        '
        Me.butSetTare.Location = New System.Drawing.Point(20, 345)
        Me.butSetTare.Name = "butSetTare"
        Me.butSetTare.Size = New System.Drawing.Size(140, 32)
        Me.butSetTare.TabIndex = 3
        Me.butSetTare.Text = "Tare"
        '
        'butSetCHBTare
        '
        Me.butSetCHBTare.Location = New System.Drawing.Point(170, 345)
        Me.butSetCHBTare.Name = "butSetCHBTare"
        Me.butSetCHBTare.Size = New System.Drawing.Size(140, 32)
        Me.butSetCHBTare.TabIndex = 4
        Me.butSetCHBTare.Text = "Tare Ch B"
        '
        'butTareReset
        '
        Me.butTareReset.Location = New System.Drawing.Point(320, 345)
        Me.butTareReset.Name = "butTareReset"
        Me.butTareReset.Size = New System.Drawing.Size(140, 32)
        Me.butTareReset.TabIndex = 5
        Me.butTareReset.Text = "Tare Reset"
        '
        'butResetTotal
        '
        Me.butResetTotal.Location = New System.Drawing.Point(470, 345)
        Me.butResetTotal.Name = "butResetTotal"
        Me.butResetTotal.Size = New System.Drawing.Size(140, 32)
        Me.butResetTotal.TabIndex = 6
        Me.butResetTotal.Text = "Reset Total"
        '
        'butResetGTotal
        '
        Me.butResetGTotal.Location = New System.Drawing.Point(20, 385)
        Me.butResetGTotal.Name = "butResetGTotal"
        Me.butResetGTotal.Size = New System.Drawing.Size(140, 32)
        Me.butResetGTotal.TabIndex = 7
        Me.butResetGTotal.Text = "Reset Grand Total"
        '
        'butCHBResetTotal
        '
        Me.butCHBResetTotal.Location = New System.Drawing.Point(170, 385)
        Me.butCHBResetTotal.Name = "butCHBResetTotal"
        Me.butCHBResetTotal.Size = New System.Drawing.Size(140, 32)
        Me.butCHBResetTotal.TabIndex = 8
        Me.butCHBResetTotal.Text = "Reset Ch B Total"
        '
        'butCHBResetGTotal
        '
        Me.butCHBResetGTotal.Location = New System.Drawing.Point(320, 385)
        Me.butCHBResetGTotal.Name = "butCHBResetGTotal"
        Me.butCHBResetGTotal.Size = New System.Drawing.Size(140, 32)
        Me.butCHBResetGTotal.TabIndex = 9
        Me.butCHBResetGTotal.Text = "Reset Ch B Grand Total"
        '
        'lblMonStatus
        '
        Me.lblMonStatus.Location = New System.Drawing.Point(20, 430)
        Me.lblMonStatus.Name = "lblMonStatus"
        Me.lblMonStatus.Size = New System.Drawing.Size(600, 20)
        '
        'tmrMonScan
        '
        Me.tmrMonScan.Interval = 10
        '
        'MVMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 460)
        Me.Controls.Add(Me.lblMonStatus)
        Me.Controls.Add(Me.butCHBResetGTotal)
        Me.Controls.Add(Me.butCHBResetTotal)
        Me.Controls.Add(Me.butResetGTotal)
        Me.Controls.Add(Me.butResetTotal)
        Me.Controls.Add(Me.butTareReset)
        Me.Controls.Add(Me.butSetCHBTare)
        Me.Controls.Add(Me.butSetTare)
        Me.Controls.Add(Me.panMonRelays)
        Me.Controls.Add(Me.txtMonPreCls)
        Me.Controls.Add(Me.lblMonPreCls)
        Me.Controls.Add(Me.txtMonPreset)
        Me.Controls.Add(Me.lblMonPreset)
        Me.Controls.Add(Me.lblMonUnits_3)
        Me.Controls.Add(Me.lblMonValue_3)
        Me.Controls.Add(Me.lblMonTag_3)
        Me.Controls.Add(Me.lblMonUnits_2)
        Me.Controls.Add(Me.lblMonValue_2)
        Me.Controls.Add(Me.lblMonTag_2)
        Me.Controls.Add(Me.lblMonUnits_1)
        Me.Controls.Add(Me.lblMonValue_1)
        Me.Controls.Add(Me.lblMonTag_1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MVMonitor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Monitor"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents CustomMonitorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConnectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblMonTag_1 As System.Windows.Forms.Label
    Friend WithEvents lblMonValue_1 As System.Windows.Forms.Label
    Friend WithEvents lblMonUnits_1 As System.Windows.Forms.Label
    Friend WithEvents lblMonTag_2 As System.Windows.Forms.Label
    Friend WithEvents lblMonValue_2 As System.Windows.Forms.Label
    Friend WithEvents lblMonUnits_2 As System.Windows.Forms.Label
    Friend WithEvents lblMonTag_3 As System.Windows.Forms.Label
    Friend WithEvents lblMonValue_3 As System.Windows.Forms.Label
    Friend WithEvents lblMonUnits_3 As System.Windows.Forms.Label
    Friend WithEvents lblMonPreset As System.Windows.Forms.Label
    Friend WithEvents txtMonPreset As System.Windows.Forms.TextBox
    Friend WithEvents lblMonPreCls As System.Windows.Forms.Label
    Friend WithEvents txtMonPreCls As System.Windows.Forms.TextBox
    Friend WithEvents panMonRelays As System.Windows.Forms.Panel
    Friend WithEvents butSetTare As System.Windows.Forms.Button
    Friend WithEvents butSetCHBTare As System.Windows.Forms.Button
    Friend WithEvents butTareReset As System.Windows.Forms.Button
    Friend WithEvents butResetTotal As System.Windows.Forms.Button
    Friend WithEvents butResetGTotal As System.Windows.Forms.Button
    Friend WithEvents butCHBResetTotal As System.Windows.Forms.Button
    Friend WithEvents butCHBResetGTotal As System.Windows.Forms.Button
    Friend WithEvents lblMonStatus As System.Windows.Forms.Label
    Friend WithEvents tmrMonScan As System.Windows.Forms.Timer
    Friend WithEvents tmrLogTimer As System.Windows.Forms.Timer
End Class
