<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MVCustomMon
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
        Me.lblItemHdr = New System.Windows.Forms.Label()
        Me.lblTagHdr = New System.Windows.Forms.Label()
        Me.lblUnitsHdr = New System.Windows.Forms.Label()
        Me.lblColorHdr = New System.Windows.Forms.Label()
        Me.cboMonItem_1 = New System.Windows.Forms.ComboBox()
        Me.cboMonItem_2 = New System.Windows.Forms.ComboBox()
        Me.cboMonItem_3 = New System.Windows.Forms.ComboBox()
        Me.txtMonTag_1 = New System.Windows.Forms.TextBox()
        Me.txtMonTag_2 = New System.Windows.Forms.TextBox()
        Me.txtMonTag_3 = New System.Windows.Forms.TextBox()
        Me.txtMonUnits_1 = New System.Windows.Forms.TextBox()
        Me.txtMonUnits_2 = New System.Windows.Forms.TextBox()
        Me.txtMonUnits_3 = New System.Windows.Forms.TextBox()
        Me.butMonColor_1 = New System.Windows.Forms.Button()
        Me.butMonColor_2 = New System.Windows.Forms.Button()
        Me.butMonColor_3 = New System.Windows.Forms.Button()
        Me.chkLogOn = New System.Windows.Forms.CheckBox()
        Me.nudLogInterval = New System.Windows.Forms.NumericUpDown()
        Me.cboLogUnits = New System.Windows.Forms.ComboBox()
        Me.butLogFile = New System.Windows.Forms.Button()
        Me.lblLogFile = New System.Windows.Forms.Label()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.cdlMonColor = New System.Windows.Forms.ColorDialog()
        Me.sfdLogFile = New System.Windows.Forms.SaveFileDialog()
        CType(Me.nudLogInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblItemHdr
        '
        Me.lblItemHdr.Location = New System.Drawing.Point(20, 15)
        Me.lblItemHdr.Name = "lblItemHdr"
        Me.lblItemHdr.Size = New System.Drawing.Size(180, 15)
        Me.lblItemHdr.Text = "Item"
        '
        'lblTagHdr
        '
        Me.lblTagHdr.Location = New System.Drawing.Point(210, 15)
        Me.lblTagHdr.Name = "lblTagHdr"
        Me.lblTagHdr.Size = New System.Drawing.Size(100, 15)
        Me.lblTagHdr.Text = "Tag"
        '
        'lblUnitsHdr
        '
        Me.lblUnitsHdr.Location = New System.Drawing.Point(320, 15)
        Me.lblUnitsHdr.Name = "lblUnitsHdr"
        Me.lblUnitsHdr.Size = New System.Drawing.Size(80, 15)
        Me.lblUnitsHdr.Text = "Units"
        '
        'lblColorHdr
        '
        Me.lblColorHdr.Location = New System.Drawing.Point(410, 15)
        Me.lblColorHdr.Name = "lblColorHdr"
        Me.lblColorHdr.Size = New System.Drawing.Size(50, 15)
        Me.lblColorHdr.Text = "Color"
        '
        'cboMonItem_1
        '
        Me.cboMonItem_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonItem_1.Location = New System.Drawing.Point(20, 35)
        Me.cboMonItem_1.Name = "cboMonItem_1"
        Me.cboMonItem_1.Size = New System.Drawing.Size(180, 21)
        Me.cboMonItem_1.TabIndex = 0
        '
        'cboMonItem_2
        '
        Me.cboMonItem_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonItem_2.Location = New System.Drawing.Point(20, 70)
        Me.cboMonItem_2.Name = "cboMonItem_2"
        Me.cboMonItem_2.Size = New System.Drawing.Size(180, 21)
        Me.cboMonItem_2.TabIndex = 4
        '
        'cboMonItem_3
        '
        Me.cboMonItem_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonItem_3.Location = New System.Drawing.Point(20, 105)
        Me.cboMonItem_3.Name = "cboMonItem_3"
        Me.cboMonItem_3.Size = New System.Drawing.Size(180, 21)
        Me.cboMonItem_3.TabIndex = 8
        '
        'txtMonTag_1
        '
        Me.txtMonTag_1.Location = New System.Drawing.Point(210, 35)
        Me.txtMonTag_1.Name = "txtMonTag_1"
        Me.txtMonTag_1.Size = New System.Drawing.Size(100, 20)
        Me.txtMonTag_1.TabIndex = 1
        '
        'txtMonTag_2
        '
        Me.txtMonTag_2.Location = New System.Drawing.Point(210, 70)
        Me.txtMonTag_2.Name = "txtMonTag_2"
        Me.txtMonTag_2.Size = New System.Drawing.Size(100, 20)
        Me.txtMonTag_2.TabIndex = 5
        '
        'txtMonTag_3
        '
        Me.txtMonTag_3.Location = New System.Drawing.Point(210, 105)
        Me.txtMonTag_3.Name = "txtMonTag_3"
        Me.txtMonTag_3.Size = New System.Drawing.Size(100, 20)
        Me.txtMonTag_3.TabIndex = 9
        '
        'txtMonUnits_1
        '
        Me.txtMonUnits_1.Location = New System.Drawing.Point(320, 35)
        Me.txtMonUnits_1.Name = "txtMonUnits_1"
        Me.txtMonUnits_1.Size = New System.Drawing.Size(80, 20)
        Me.txtMonUnits_1.TabIndex = 2
        '
        'txtMonUnits_2
        '
        Me.txtMonUnits_2.Location = New System.Drawing.Point(320, 70)
        Me.txtMonUnits_2.Name = "txtMonUnits_2"
        Me.txtMonUnits_2.Size = New System.Drawing.Size(80, 20)
        Me.txtMonUnits_2.TabIndex = 6
        '
        'txtMonUnits_3
        '
        Me.txtMonUnits_3.Location = New System.Drawing.Point(320, 105)
        Me.txtMonUnits_3.Name = "txtMonUnits_3"
        Me.txtMonUnits_3.Size = New System.Drawing.Size(80, 20)
        Me.txtMonUnits_3.TabIndex = 10
        '
        'butMonColor_1
        '
        Me.butMonColor_1.Location = New System.Drawing.Point(410, 33)
        Me.butMonColor_1.Name = "butMonColor_1"
        Me.butMonColor_1.Size = New System.Drawing.Size(40, 24)
        Me.butMonColor_1.TabIndex = 3
        '
        'butMonColor_2
        '
        Me.butMonColor_2.Location = New System.Drawing.Point(410, 68)
        Me.butMonColor_2.Name = "butMonColor_2"
        Me.butMonColor_2.Size = New System.Drawing.Size(40, 24)
        Me.butMonColor_2.TabIndex = 7
        '
        'butMonColor_3
        '
        Me.butMonColor_3.Location = New System.Drawing.Point(410, 103)
        Me.butMonColor_3.Name = "butMonColor_3"
        Me.butMonColor_3.Size = New System.Drawing.Size(40, 24)
        Me.butMonColor_3.TabIndex = 11
        '
        'chkLogOn
        '
        Me.chkLogOn.Location = New System.Drawing.Point(20, 150)
        Me.chkLogOn.Name = "chkLogOn"
        Me.chkLogOn.Size = New System.Drawing.Size(120, 20)
        Me.chkLogOn.TabIndex = 12
        Me.chkLogOn.Text = "Log every"
        '
        'nudLogInterval
        '
        Me.nudLogInterval.Location = New System.Drawing.Point(150, 150)
        Me.nudLogInterval.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudLogInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLogInterval.Name = "nudLogInterval"
        Me.nudLogInterval.Size = New System.Drawing.Size(50, 20)
        Me.nudLogInterval.TabIndex = 13
        Me.nudLogInterval.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'cboLogUnits
        '
        Me.cboLogUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLogUnits.Items.AddRange(New Object() {"Seconds", "Minutes", "Hours"})
        Me.cboLogUnits.Location = New System.Drawing.Point(210, 150)
        Me.cboLogUnits.Name = "cboLogUnits"
        Me.cboLogUnits.Size = New System.Drawing.Size(100, 21)
        Me.cboLogUnits.TabIndex = 14
        '
        'butLogFile
        '
        Me.butLogFile.Location = New System.Drawing.Point(320, 148)
        Me.butLogFile.Name = "butLogFile"
        Me.butLogFile.Size = New System.Drawing.Size(130, 24)
        Me.butLogFile.TabIndex = 15
        Me.butLogFile.Text = "Log File..."
        '
        'lblLogFile
        '
        Me.lblLogFile.Location = New System.Drawing.Point(20, 180)
        Me.lblLogFile.Name = "lblLogFile"
        Me.lblLogFile.Size = New System.Drawing.Size(430, 30)
        '
        'butOK
        '
        Me.butOK.Location = New System.Drawing.Point(280, 220)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(80, 28)
        Me.butOK.TabIndex = 16
        Me.butOK.Text = "OK"
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(370, 220)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(80, 28)
        Me.butCancel.TabIndex = 17
        Me.butCancel.Text = "Cancel"
        '
        'sfdLogFile
        '
        Me.sfdLogFile.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        Me.sfdLogFile.OverwritePrompt = False
        '
        'MVCustomMon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 265)
        Me.Controls.Add(Me.lblItemHdr)
        Me.Controls.Add(Me.lblTagHdr)
        Me.Controls.Add(Me.lblUnitsHdr)
        Me.Controls.Add(Me.lblColorHdr)
        Me.Controls.Add(Me.cboMonItem_1)
        Me.Controls.Add(Me.cboMonItem_2)
        Me.Controls.Add(Me.cboMonItem_3)
        Me.Controls.Add(Me.txtMonTag_1)
        Me.Controls.Add(Me.txtMonTag_2)
        Me.Controls.Add(Me.txtMonTag_3)
        Me.Controls.Add(Me.txtMonUnits_1)
        Me.Controls.Add(Me.txtMonUnits_2)
        Me.Controls.Add(Me.txtMonUnits_3)
        Me.Controls.Add(Me.butMonColor_1)
        Me.Controls.Add(Me.butMonColor_2)
        Me.Controls.Add(Me.butMonColor_3)
        Me.Controls.Add(Me.chkLogOn)
        Me.Controls.Add(Me.nudLogInterval)
        Me.Controls.Add(Me.cboLogUnits)
        Me.Controls.Add(Me.butLogFile)
        Me.Controls.Add(Me.lblLogFile)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MVCustomMon"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Custom Monitor"
        CType(Me.nudLogInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblItemHdr As System.Windows.Forms.Label
    Friend WithEvents lblTagHdr As System.Windows.Forms.Label
    Friend WithEvents lblUnitsHdr As System.Windows.Forms.Label
    Friend WithEvents lblColorHdr As System.Windows.Forms.Label
    Friend WithEvents cboMonItem_1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboMonItem_2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboMonItem_3 As System.Windows.Forms.ComboBox
    Friend WithEvents txtMonTag_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtMonTag_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMonTag_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtMonUnits_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtMonUnits_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMonUnits_3 As System.Windows.Forms.TextBox
    Friend WithEvents butMonColor_1 As System.Windows.Forms.Button
    Friend WithEvents butMonColor_2 As System.Windows.Forms.Button
    Friend WithEvents butMonColor_3 As System.Windows.Forms.Button
    Friend WithEvents chkLogOn As System.Windows.Forms.CheckBox
    Friend WithEvents nudLogInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboLogUnits As System.Windows.Forms.ComboBox
    Friend WithEvents butLogFile As System.Windows.Forms.Button
    Friend WithEvents lblLogFile As System.Windows.Forms.Label
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents cdlMonColor As System.Windows.Forms.ColorDialog
    Friend WithEvents sfdLogFile As System.Windows.Forms.SaveFileDialog
End Class
