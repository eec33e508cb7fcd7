Partial Class MVConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'cboMath
        '
        Me.cboMath.Size = New System.Drawing.Size(120, 21)
        Me.cboMath.TabIndex = 1
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(35, 5)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(75, 13)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Math Function"
        '
        'tabMultiAout
        '
        Me.tabMultiAout.Controls.Add(Me.tabAOutCh1)
        Me.tabMultiAout.Controls.Add(Me.tabAOutCh2)
        Me.tabMultiAout.Controls.Add(Me.tabAOutCh3)
        Me.tabMultiAout.Location = New System.Drawing.Point(91, 10)
        Me.tabMultiAout.Name = "tabMultiAout"
        Me.tabMultiAout.SelectedIndex = 0
        Me.tabMultiAout.Size = New System.Drawing.Size(167, 95)
        Me.tabMultiAout.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabMultiAout.TabIndex = 37
        '
        'tabAOutCh1
        '
        Me.tabAOutCh1.BackColor = System.Drawing.SystemColors.Control
        Me.tabAOutCh1.Controls.Add(Me.Label51)
        Me.tabAOutCh1.Location = New System.Drawing.Point(4, 22)
        Me.tabAOutCh1.Name = "tabAOutCh1"
        Me.tabAOutCh1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAOutCh1.Size = New System.Drawing.Size(159, 69)
        Me.tabAOutCh1.TabIndex = 0
        Me.tabAOutCh1.Text = "Ch 1"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(53, 4)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(41, 13)
        Me.Label51.TabIndex = 35
        Me.Label51.Text = "Source"
        '
        'tabAOutCh2
        '
        Me.tabAOutCh2.BackColor = System.Drawing.SystemColors.Control
        Me.tabAOutCh2.Controls.Add(Me.chkCH2Break)
        Me.tabAOutCh2.Controls.Add(Me.txtCH2AoutBreak)
        Me.tabAOutCh2.Controls.Add(Me.Label40)
        Me.tabAOutCh2.Controls.Add(Me.cboCH2AoutSource)
        Me.tabAOutCh2.Location = New System.Drawing.Point(4, 22)
        Me.tabAOutCh2.Name = "tabAOutCh2"
        Me.tabAOutCh2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAOutCh2.Size = New System.Drawing.Size(159, 69)
        Me.tabAOutCh2.TabIndex = 1
        Me.tabAOutCh2.Text = "Ch 2"
        '
        'chkCH2Break
        '
        Me.chkCH2Break.AutoSize = True
        Me.chkCH2Break.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCH2Break.Location = New System.Drawing.Point(12, 49)
        Me.chkCH2Break.Name = "chkCH2Break"
        Me.chkCH2Break.Size = New System.Drawing.Size(54, 17)
        Me.chkCH2Break.TabIndex = 37
        Me.chkCH2Break.Text = "Break"
        Me.chkCH2Break.UseVisualStyleBackColor = True
        '
        'txtCH2AoutBreak
        '
        Me.txtCH2AoutBreak.Location = New System.Drawing.Point(79, 47)
        Me.txtCH2AoutBreak.Name = "txtCH2AoutBreak"
        Me.txtCH2AoutBreak.Size = New System.Drawing.Size(65, 20)
        Me.txtCH2AoutBreak.TabIndex = 36
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(53, 4)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(41, 13)
        Me.Label40.TabIndex = 35
        Me.Label40.Text = "Source"
        '
        'cboCH2AoutSource
        '
        Me.cboCH2AoutSource.FormattingEnabled = True
        Me.cboCH2AoutSource.Items.AddRange(New Object() {"Process Value", "Max Value", "Min Value", "Modbus Value", "Total", "Grand Total", "Set Point 1", "Set Point 2", "Set Point 3", "Set Point 4", "Set Point 5", "Set Point 6", "Set Point 7", "Set Point 8"})
        Me.cboCH2AoutSource.Location = New System.Drawing.Point(14, 20)
        Me.cboCH2AoutSource.Name = "cboCH2AoutSource"
        Me.cboCH2AoutSource.Size = New System.Drawing.Size(130, 21)
        Me.cboCH2AoutSource.TabIndex = 33
        '
        'tabAOutCh3
        '
        Me.tabAOutCh3.BackColor = System.Drawing.SystemColors.Control
        Me.tabAOutCh3.Controls.Add(Me.chkCh3Break)
        Me.tabAOutCh3.Controls.Add(Me.txtCH3AoutBreak)
        Me.tabAOutCh3.Controls.Add(Me.Label39)
        Me.tabAOutCh3.Controls.Add(Me.cboCH3AoutSource)
        Me.tabAOutCh3.Location = New System.Drawing.Point(4, 22)
        Me.tabAOutCh3.Name = "tabAOutCh3"
        Me.tabAOutCh3.Size = New System.Drawing.Size(159, 69)
        Me.tabAOutCh3.TabIndex = 2
        Me.tabAOutCh3.Text = "Ch 3"
        '
        'chkCh3Break
        '
        Me.chkCh3Break.AutoSize = True
        Me.chkCh3Break.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCh3Break.Location = New System.Drawing.Point(12, 49)
        Me.chkCh3Break.Name = "chkCh3Break"
        Me.chkCh3Break.Size = New System.Drawing.Size(54, 17)
        Me.chkCh3Break.TabIndex = 38
        Me.chkCh3Break.Text = "Break"
        Me.chkCh3Break.UseVisualStyleBackColor = True
        '
        'txtCH3AoutBreak
        '
        Me.txtCH3AoutBreak.Location = New System.Drawing.Point(79, 47)
        Me.txtCH3AoutBreak.Name = "txtCH3AoutBreak"
        Me.txtCH3AoutBreak.Size = New System.Drawing.Size(65, 20)
        Me.txtCH3AoutBreak.TabIndex = 32
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(53, 4)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(41, 13)
        Me.Label39.TabIndex = 31
        Me.Label39.Text = "Source"
        '
        'cboCH3AoutSource
        '
        Me.cboCH3AoutSource.FormattingEnabled = True
        Me.cboCH3AoutSource.Items.AddRange(New Object() {"Process Value", "Max Value", "Min Value", "Modbus Value", "Total", "Grand Total", "Set Point 1", "Set Point 2", "Set Point 3", "Set Point 4", "Set Point 5", "Set Point 6", "Set Point 7", "Set Point 8"})
        Me.cboCH3AoutSource.Location = New System.Drawing.Point(14, 20)
        Me.cboCH3AoutSource.Name = "cboCH3AoutSource"
        Me.cboCH3AoutSource.Size = New System.Drawing.Size(130, 21)
        Me.cboCH3AoutSource.TabIndex = 23
        '
        'lblAoutControl
        '
        Me.lblAoutControl.AutoSize = True
        Me.lblAoutControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAoutControl.Location = New System.Drawing.Point(15, 148)
        Me.lblAoutControl.Name = "lblAoutControl"
        Me.lblAoutControl.Size = New System.Drawing.Size(114, 13)
        Me.lblAoutControl.TabIndex = 28
        Me.lblAoutControl.Text = "Analog Out Control"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(169, -34)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(114, 13)
        Me.Label62.TabIndex = 25
        Me.Label62.Text = "Analog Out Control"
        '
        'panAoutControl
        '
        Me.panAoutControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panAoutControl.Controls.Add(Me.txtAoutBreak)
        Me.panAoutControl.Controls.Add(Me.chkBreak)
        Me.panAoutControl.Controls.Add(Me.cboAoutSource)
        Me.panAoutControl.Controls.Add(Me.Label64)
        Me.panAoutControl.Controls.Add(Me.Label65)
        Me.panAoutControl.Controls.Add(Me.Label66)
        Me.panAoutControl.Controls.Add(Me.Label67)
        Me.panAoutControl.Controls.Add(Me.Label68)
        Me.panAoutControl.Controls.Add(Me.txtAoutMin)
        Me.panAoutControl.Controls.Add(Me.txtAoutMax)
        Me.panAoutControl.Controls.Add(Me.txtAoutURange)
        Me.panAoutControl.Controls.Add(Me.txtAoutORange)
        Me.panAoutControl.Location = New System.Drawing.Point(10, 159)
        Me.panAoutControl.Name = "panAoutControl"
        Me.panAoutControl.Size = New System.Drawing.Size(165, 225)
        Me.panAoutControl.TabIndex = 24
        '
        'txtAoutBreak
        '
        Me.txtAoutBreak.Location = New System.Drawing.Point(24, 66)
        Me.txtAoutBreak.Name = "txtAoutBreak"
        Me.txtAoutBreak.Size = New System.Drawing.Size(72, 20)
        Me.txtAoutBreak.TabIndex = 25
        '
        'chkBreak
        '
        Me.chkBreak.AutoSize = True
        Me.chkBreak.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBreak.Location = New System.Drawing.Point(40, 51)
        Me.chkBreak.Name = "chkBreak"
        Me.chkBreak.Size = New System.Drawing.Size(54, 17)
        Me.chkBreak.TabIndex = 24
        Me.chkBreak.Text = "Break"
        Me.chkBreak.UseVisualStyleBackColor = True
        '
        'cboAoutSource
        '
        Me.cboAoutSource.FormattingEnabled = True
        Me.cboAoutSource.Items.AddRange(New Object() {"None"})
        Me.cboAoutSource.Location = New System.Drawing.Point(40, 29)
        Me.cboAoutSource.Name = "cboAoutSource"
        Me.cboAoutSource.Size = New System.Drawing.Size(68, 21)
        Me.cboAoutSource.TabIndex = 23
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(55, 10)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(41, 13)
        Me.Label64.TabIndex = 22
        Me.Label64.Text = "Source"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(15, 137)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(50, 13)
        Me.Label65.TabIndex = 20
        Me.Label65.Text = "U-Range"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(15, 197)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(59, 13)
        Me.Label66.TabIndex = 19
        Me.Label66.Text = "Min Output"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(15, 167)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(62, 13)
        Me.Label67.TabIndex = 18
        Me.Label67.Text = "Max Output"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(15, 107)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(50, 13)
        Me.Label68.TabIndex = 16
        Me.Label68.Text = "O-Range"
        '
        'txtAoutMin
        '
        Me.txtAoutMin.Location = New System.Drawing.Point(80, 192)
        Me.txtAoutMin.Name = "txtAoutMin"
        Me.txtAoutMin.Size = New System.Drawing.Size(65, 20)
        Me.txtAoutMin.TabIndex = 13
        '
        'txtAoutMax
        '
        Me.txtAoutMax.Location = New System.Drawing.Point(80, 162)
        Me.txtAoutMax.Name = "txtAoutMax"
        Me.txtAoutMax.Size = New System.Drawing.Size(65, 20)
        Me.txtAoutMax.TabIndex = 12
        '
        'txtAoutURange
        '
        Me.txtAoutURange.Location = New System.Drawing.Point(80, 132)
        Me.txtAoutURange.Name = "txtAoutURange"
        Me.txtAoutURange.Size = New System.Drawing.Size(65, 20)
        Me.txtAoutURange.TabIndex = 11
        '
        'txtAoutORange
        '
        Me.txtAoutORange.Location = New System.Drawing.Point(80, 102)
        Me.txtAoutORange.Name = "txtAoutORange"
        Me.txtAoutORange.Size = New System.Drawing.Size(65, 20)
        Me.txtAoutORange.TabIndex = 10
        '
        'lblFunction
        '
        Me.lblFunction.AutoSize = True
        Me.lblFunction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFunction.Location = New System.Drawing.Point(15, 10)
        Me.lblFunction.Name = "lblFunction"
        Me.lblFunction.Size = New System.Drawing.Size(56, 13)
        Me.lblFunction.TabIndex = 22
        Me.lblFunction.Text = "Function"
        Me.lblFunction.Visible = False
        '
        'panFunction
        '
        Me.panFunction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFunction.Controls.Add(Me.cboFunction)
        Me.panFunction.Controls.Add(Me.txtLength)
        Me.panFunction.Controls.Add(Me.txtExponent)
        Me.panFunction.Controls.Add(Me.txtDiameter)
        Me.panFunction.Controls.Add(Me.chkInchCm)
        Me.panFunction.Controls.Add(Me.lblExponent)
        Me.panFunction.Controls.Add(Me.Label184)
        Me.panFunction.Controls.Add(Me.lblLength)
        Me.panFunction.Controls.Add(Me.lblDiameter)
        Me.panFunction.Enabled = False
        Me.panFunction.Location = New System.Drawing.Point(10, 19)
        Me.panFunction.Name = "panFunction"
        Me.panFunction.Size = New System.Drawing.Size(165, 120)
        Me.panFunction.TabIndex = 21
        Me.panFunction.Visible = False
        '
        'cboFunction
        '
        Me.cboFunction.FormattingEnabled = True
        Me.cboFunction.Items.AddRange(New Object() {"Linear", "Square Root", "Prog Exponent", "RHT"})
        Me.cboFunction.Location = New System.Drawing.Point(39, 18)
        Me.cboFunction.Name = "cboFunction"
        Me.cboFunction.Size = New System.Drawing.Size(121, 21)
        Me.cboFunction.TabIndex = 36
        '
        'txtLength
        '
        Me.txtLength.Location = New System.Drawing.Point(31, 75)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(100, 20)
        Me.txtLength.TabIndex = 35
        '
        'txtExponent
        '
        Me.txtExponent.Location = New System.Drawing.Point(31, 55)
        Me.txtExponent.Name = "txtExponent"
        Me.txtExponent.Size = New System.Drawing.Size(100, 20)
        Me.txtExponent.TabIndex = 34
        '
        'txtDiameter
        '
        Me.txtDiameter.Location = New System.Drawing.Point(21, 37)
        Me.txtDiameter.Name = "txtDiameter"
        Me.txtDiameter.Size = New System.Drawing.Size(100, 20)
        Me.txtDiameter.TabIndex = 33
        '
        'chkInchCm
        '
        Me.chkInchCm.AutoCheck = False
        Me.chkInchCm.AutoSize = True
        Me.chkInchCm.Location = New System.Drawing.Point(83, 98)
        Me.chkInchCm.Name = "chkInchCm"
        Me.chkInchCm.Size = New System.Drawing.Size(81, 17)
        Me.chkInchCm.TabIndex = 32
        Me.chkInchCm.Text = "CheckBox1"
        Me.chkInchCm.UseVisualStyleBackColor = True
        '
        'lblExponent
        '
        Me.lblExponent.AutoSize = True
        Me.lblExponent.Location = New System.Drawing.Point(20, 60)
        Me.lblExponent.Name = "lblExponent"
        Me.lblExponent.Size = New System.Drawing.Size(52, 13)
        Me.lblExponent.TabIndex = 30
        Me.lblExponent.Text = "Exponent"
        Me.lblExponent.Visible = False
        '
        'Label184
        '
        Me.Label184.AutoSize = True
        Me.Label184.Location = New System.Drawing.Point(20, 10)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(124, 13)
        Me.Label184.TabIndex = 27
        Me.Label184.Text = "Signal Input Conditioning"
        '
        'lblLength
        '
        Me.lblLength.AutoSize = True
        Me.lblLength.Location = New System.Drawing.Point(10, 90)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(40, 13)
        Me.lblLength.TabIndex = 25
        Me.lblLength.Text = "Length"
        Me.lblLength.Visible = False
        '
        'lblDiameter
        '
        Me.lblDiameter.AutoSize = True
        Me.lblDiameter.Location = New System.Drawing.Point(10, 60)
        Me.lblDiameter.Name = "lblDiameter"
        Me.lblDiameter.Size = New System.Drawing.Size(49, 13)
        Me.lblDiameter.TabIndex = 22
        Me.lblDiameter.Text = "Diameter"
        Me.lblDiameter.Visible = False
        '
        'panGenSettings
        '
        Me.panGenSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panGenSettings.Controls.Add(Me.lblCutoff)
        Me.panGenSettings.Controls.Add(Me.lblBypass)
        Me.panGenSettings.Controls.Add(Me.lblFilterValue)
        Me.panGenSettings.Controls.Add(Me.radHighSpeed)
        Me.panGenSettings.Controls.Add(Me.txtCutoff)
        Me.panGenSettings.Controls.Add(Me.txtBypass)
        Me.panGenSettings.Controls.Add(Me.txtFilterValue)
        Me.panGenSettings.Controls.Add(Me.lblHighGate)
        Me.panGenSettings.Controls.Add(Me.cboRounding)
        Me.panGenSettings.Controls.Add(Me.txtHighGate)
        Me.panGenSettings.Controls.Add(Me.lblRounding)
        Me.panGenSettings.Controls.Add(Me.lblLowGate)
        Me.panGenSettings.Controls.Add(Me.lblRTDTotal)
        Me.panGenSettings.Controls.Add(Me.txtLowGate)
        Me.panGenSettings.Controls.Add(Me.txtRTDTotal)
        Me.panGenSettings.Controls.Add(Me.lblAdjust)
        Me.panGenSettings.Controls.Add(Me.txtAdjust)
        Me.panGenSettings.Location = New System.Drawing.Point(10, 25)
        Me.panGenSettings.Name = "panGenSettings"
        Me.panGenSettings.Size = New System.Drawing.Size(110, 350)
        Me.panGenSettings.TabIndex = 33
        '
        'lblCutoff
        '
        Me.lblCutoff.AutoSize = True
        Me.lblCutoff.Location = New System.Drawing.Point(20, 99)
        Me.lblCutoff.Name = "lblCutoff"
        Me.lblCutoff.Size = New System.Drawing.Size(65, 13)
        Me.lblCutoff.TabIndex = 51
        Me.lblCutoff.Text = "Cutoff Value"
        '
        'lblBypass
        '
        Me.lblBypass.AutoSize = True
        Me.lblBypass.Location = New System.Drawing.Point(21, 55)
        Me.lblBypass.Name = "lblBypass"
        Me.lblBypass.Size = New System.Drawing.Size(71, 13)
        Me.lblBypass.TabIndex = 50
        Me.lblBypass.Text = "Bypass Value"
        '
        'lblFilterValue
        '
        Me.lblFilterValue.AutoSize = True
        Me.lblFilterValue.Location = New System.Drawing.Point(9, 10)
        Me.lblFilterValue.Name = "lblFilterValue"
        Me.lblFilterValue.Size = New System.Drawing.Size(59, 13)
        Me.lblFilterValue.TabIndex = 49
        Me.lblFilterValue.Text = "Filter Value"
        '
        'radHighSpeed
        '
        Me.radHighSpeed.AutoCheck = False
        Me.radHighSpeed.AutoSize = True
        Me.radHighSpeed.Location = New System.Drawing.Point(10, 150)
        Me.radHighSpeed.Name = "radHighSpeed"
        Me.radHighSpeed.Size = New System.Drawing.Size(81, 17)
        Me.radHighSpeed.TabIndex = 48
        Me.radHighSpeed.TabStop = True
        Me.radHighSpeed.Text = "High Speed"
        Me.radHighSpeed.UseVisualStyleBackColor = True
        '
        'txtCutoff
        '
        Me.txtCutoff.Location = New System.Drawing.Point(14, 115)
        Me.txtCutoff.Name = "txtCutoff"
        Me.txtCutoff.Size = New System.Drawing.Size(56, 20)
        Me.txtCutoff.TabIndex = 47
        '
        'txtBypass
        '
        Me.txtBypass.Location = New System.Drawing.Point(14, 73)
        Me.txtBypass.Name = "txtBypass"
        Me.txtBypass.Size = New System.Drawing.Size(56, 20)
        Me.txtBypass.TabIndex = 46
        '
        'txtFilterValue
        '
        Me.txtFilterValue.Location = New System.Drawing.Point(14, 27)
        Me.txtFilterValue.Name = "txtFilterValue"
        Me.txtFilterValue.Size = New System.Drawing.Size(56, 20)
        Me.txtFilterValue.TabIndex = 45
        '
        'lblHighGate
        '
        Me.lblHighGate.AutoSize = True
        Me.lblHighGate.Enabled = False
        Me.lblHighGate.Location = New System.Drawing.Point(11, 215)
        Me.lblHighGate.Name = "lblHighGate"
        Me.lblHighGate.Size = New System.Drawing.Size(55, 13)
        Me.lblHighGate.TabIndex = 44
        Me.lblHighGate.Text = "High Gate"
        Me.lblHighGate.Visible = False
        '
        'cboRounding
        '
        Me.cboRounding.FormattingEnabled = True
        Me.cboRounding.Items.AddRange(New Object() {"1", "2", "5", "10", "20", "50", "100"})
        Me.cboRounding.Location = New System.Drawing.Point(16, 307)
        Me.cboRounding.Name = "cboRounding"
        Me.cboRounding.Size = New System.Drawing.Size(74, 21)
        Me.cboRounding.TabIndex = 0
        Me.cboRounding.Visible = False
        '
        'txtHighGate
        '
        Me.txtHighGate.Enabled = False
        Me.txtHighGate.Location = New System.Drawing.Point(11, 230)
        Me.txtHighGate.Name = "txtHighGate"
        Me.txtHighGate.Size = New System.Drawing.Size(75, 20)
        Me.txtHighGate.TabIndex = 43
        Me.txtHighGate.Visible = False
        '
        'lblRounding
        '
        Me.lblRounding.AutoSize = True
        Me.lblRounding.Enabled = False
        Me.lblRounding.Location = New System.Drawing.Point(20, 291)
        Me.lblRounding.Name = "lblRounding"
        Me.lblRounding.Size = New System.Drawing.Size(53, 13)
        Me.lblRounding.TabIndex = 34
        Me.lblRounding.Text = "Rounding"
        Me.lblRounding.Visible = False
        '
        'lblLowGate
        '
        Me.lblLowGate.AutoSize = True
        Me.lblLowGate.Enabled = False
        Me.lblLowGate.Location = New System.Drawing.Point(7, 170)
        Me.lblLowGate.Name = "lblLowGate"
        Me.lblLowGate.Size = New System.Drawing.Size(53, 13)
        Me.lblLowGate.TabIndex = 42
        Me.lblLowGate.Text = "Low Gate"
        Me.lblLowGate.Visible = False
        '
        'lblRTDTotal
        '
        Me.lblRTDTotal.AutoSize = True
        Me.lblRTDTotal.Enabled = False
        Me.lblRTDTotal.Location = New System.Drawing.Point(58, 255)
        Me.lblRTDTotal.Name = "lblRTDTotal"
        Me.lblRTDTotal.Size = New System.Drawing.Size(57, 13)
        Me.lblRTDTotal.TabIndex = 26
        Me.lblRTDTotal.Text = "RTD Total"
        Me.lblRTDTotal.Visible = False
        '
        'txtLowGate
        '
        Me.txtLowGate.Enabled = False
        Me.txtLowGate.Location = New System.Drawing.Point(11, 185)
        Me.txtLowGate.Name = "txtLowGate"
        Me.txtLowGate.Size = New System.Drawing.Size(75, 20)
        Me.txtLowGate.TabIndex = 41
        Me.txtLowGate.Visible = False
        '
        'txtRTDTotal
        '
        Me.txtRTDTotal.Enabled = False
        Me.txtRTDTotal.Location = New System.Drawing.Point(58, 270)
        Me.txtRTDTotal.Name = "txtRTDTotal"
        Me.txtRTDTotal.Size = New System.Drawing.Size(75, 20)
        Me.txtRTDTotal.TabIndex = 25
        Me.txtRTDTotal.Visible = False
        '
        'lblAdjust
        '
        Me.lblAdjust.AutoSize = True
        Me.lblAdjust.Enabled = False
        Me.lblAdjust.Location = New System.Drawing.Point(58, 210)
        Me.lblAdjust.Name = "lblAdjust"
        Me.lblAdjust.Size = New System.Drawing.Size(36, 13)
        Me.lblAdjust.TabIndex = 24
        Me.lblAdjust.Text = "Adjust"
        Me.lblAdjust.Visible = False
        '
        'txtAdjust
        '
        Me.txtAdjust.Enabled = False
        Me.txtAdjust.Location = New System.Drawing.Point(58, 225)
        Me.txtAdjust.Name = "txtAdjust"
        Me.txtAdjust.Size = New System.Drawing.Size(75, 20)
        Me.txtAdjust.TabIndex = 23
        Me.txtAdjust.Visible = False
        '
        'panUserMenu
        '
        Me.panUserMenu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panUserMenu.Controls.Add(Me.tabBatchUpDn)
        Me.panUserMenu.Controls.Add(Me.panBatchUpDn)
        Me.panUserMenu.Controls.Add(Me.Label196)
        Me.panUserMenu.Controls.Add(Me.lblBatchUpDn)
        Me.panUserMenu.Controls.Add(Me.panDigOut)
        Me.panUserMenu.Controls.Add(Me.panAZPTSelect)
        Me.panUserMenu.Controls.Add(Me.Label70)
        Me.panUserMenu.Controls.Add(Me.panDigIn)
        Me.panUserMenu.Controls.Add(Me.Label205)
        Me.panUserMenu.Controls.Add(Me.panFuncKey)
        Me.panUserMenu.Location = New System.Drawing.Point(330, 25)
        Me.panUserMenu.Name = "panUserMenu"
        Me.panUserMenu.Size = New System.Drawing.Size(420, 395)
        Me.panUserMenu.TabIndex = 34
        '
        'tabBatchUpDn
        '
        Me.tabBatchUpDn.Controls.Add(Me.tabCHAUpDown)
        Me.tabBatchUpDn.Controls.Add(Me.tabCHBUpDown)
        Me.tabBatchUpDn.Location = New System.Drawing.Point(11, 197)
        Me.tabBatchUpDn.Name = "tabBatchUpDn"
        Me.tabBatchUpDn.SelectedIndex = 0
        Me.tabBatchUpDn.Size = New System.Drawing.Size(125, 162)
        Me.tabBatchUpDn.TabIndex = 37
        '
        'tabCHAUpDown
        '
        Me.tabCHAUpDown.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHAUpDown.Controls.Add(Me.panCHAGTotalUpDn)
        Me.tabCHAUpDown.Controls.Add(Me.panCHATotalUpDn)
        Me.tabCHAUpDown.Location = New System.Drawing.Point(4, 22)
        Me.tabCHAUpDown.Name = "tabCHAUpDown"
        Me.tabCHAUpDown.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCHAUpDown.Size = New System.Drawing.Size(117, 136)
        Me.tabCHAUpDown.TabIndex = 0
        Me.tabCHAUpDown.Text = "Ch A"
        '
        'panCHAGTotalUpDn
        '
        Me.panCHAGTotalUpDn.Controls.Add(Me.Label107)
        Me.panCHAGTotalUpDn.Controls.Add(Me.Label108)
        Me.panCHAGTotalUpDn.Controls.Add(Me.Label109)
        Me.panCHAGTotalUpDn.Location = New System.Drawing.Point(8, 73)
        Me.panCHAGTotalUpDn.Name = "panCHAGTotalUpDn"
        Me.panCHAGTotalUpDn.Size = New System.Drawing.Size(100, 63)
        Me.panCHAGTotalUpDn.TabIndex = 11
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(5, 40)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(29, 13)
        Me.Label107.TabIndex = 10
        Me.Label107.Text = "Start"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(5, 0)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(94, 13)
        Me.Label108.TabIndex = 9
        Me.Label108.Text = "Grand Total Count"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(3, -20)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(94, 13)
        Me.Label109.TabIndex = 7
        Me.Label109.Text = "Grand Total Count"
        '
        'panCHATotalUpDn
        '
        Me.panCHATotalUpDn.Controls.Add(Me.lblCHATCountStart)
        Me.panCHATotalUpDn.Controls.Add(Me.Label110)
        Me.panCHATotalUpDn.Location = New System.Drawing.Point(7, 7)
        Me.panCHATotalUpDn.Name = "panCHATotalUpDn"
        Me.panCHATotalUpDn.Size = New System.Drawing.Size(100, 63)
        Me.panCHATotalUpDn.TabIndex = 10
        '
        'lblCHATCountStart
        '
        Me.lblCHATCountStart.AutoSize = True
        Me.lblCHATCountStart.Location = New System.Drawing.Point(5, 42)
        Me.lblCHATCountStart.Name = "lblCHATCountStart"
        Me.lblCHATCountStart.Size = New System.Drawing.Size(29, 13)
        Me.lblCHATCountStart.TabIndex = 11
        Me.lblCHATCountStart.Text = "Start"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(14, 0)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(62, 13)
        Me.Label110.TabIndex = 10
        Me.Label110.Text = "Total Count"
        '
        'tabCHBUpDown
        '
        Me.tabCHBUpDown.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHBUpDown.Controls.Add(Me.tabCHBGTotalUpDn)
        Me.tabCHBUpDown.Controls.Add(Me.tabCHBTotalUpDn)
        Me.tabCHBUpDown.Location = New System.Drawing.Point(4, 22)
        Me.tabCHBUpDown.Name = "tabCHBUpDown"
        Me.tabCHBUpDown.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCHBUpDown.Size = New System.Drawing.Size(117, 136)
        Me.tabCHBUpDown.TabIndex = 1
        Me.tabCHBUpDown.Text = "Ch B"
        '
        'tabCHBGTotalUpDn
        '
        Me.tabCHBGTotalUpDn.Controls.Add(Me.Label85)
        Me.tabCHBGTotalUpDn.Controls.Add(Me.Label104)
        Me.tabCHBGTotalUpDn.Controls.Add(Me.txtCHBGTCountDownStart)
        Me.tabCHBGTotalUpDn.Controls.Add(Me.Label105)
        Me.tabCHBGTotalUpDn.Controls.Add(Me.radCHBGTotalCountDown)
        Me.tabCHBGTotalUpDn.Controls.Add(Me.radCHBGTotalCountUp)
        Me.tabCHBGTotalUpDn.Location = New System.Drawing.Point(8, 73)
        Me.tabCHBGTotalUpDn.Name = "tabCHBGTotalUpDn"
        Me.tabCHBGTotalUpDn.Size = New System.Drawing.Size(100, 63)
        Me.tabCHBGTotalUpDn.TabIndex = 9
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(5, 40)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(29, 13)
        Me.Label85.TabIndex = 10
        Me.Label85.Text = "Start"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(5, 0)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(94, 13)
        Me.Label104.TabIndex = 9
        Me.Label104.Text = "Grand Total Count"
        '
        'txtCHBGTCountDownStart
        '
        Me.txtCHBGTCountDownStart.Location = New System.Drawing.Point(39, 34)
        Me.txtCHBGTCountDownStart.Name = "txtCHBGTCountDownStart"
        Me.txtCHBGTCountDownStart.Size = New System.Drawing.Size(50, 20)
        Me.txtCHBGTCountDownStart.TabIndex = 8
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(3, -20)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(94, 13)
        Me.Label105.TabIndex = 7
        Me.Label105.Text = "Grand Total Count"
        '
        'radCHBGTotalCountDown
        '
        Me.radCHBGTotalCountDown.AutoSize = True
        Me.radCHBGTotalCountDown.Location = New System.Drawing.Point(45, 15)
        Me.radCHBGTotalCountDown.Name = "radCHBGTotalCountDown"
        Me.radCHBGTotalCountDown.Size = New System.Drawing.Size(53, 17)
        Me.radCHBGTotalCountDown.TabIndex = 6
        Me.radCHBGTotalCountDown.TabStop = True
        Me.radCHBGTotalCountDown.Text = "Down"
        Me.radCHBGTotalCountDown.UseVisualStyleBackColor = True
        '
        'radCHBGTotalCountUp
        '
        Me.radCHBGTotalCountUp.AutoSize = True
        Me.radCHBGTotalCountUp.Location = New System.Drawing.Point(5, 15)
        Me.radCHBGTotalCountUp.Name = "radCHBGTotalCountUp"
        Me.radCHBGTotalCountUp.Size = New System.Drawing.Size(39, 17)
        Me.radCHBGTotalCountUp.TabIndex = 5
        Me.radCHBGTotalCountUp.TabStop = True
        Me.radCHBGTotalCountUp.Text = "Up"
        Me.radCHBGTotalCountUp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.radCHBGTotalCountUp.UseVisualStyleBackColor = True
        '
        'tabCHBTotalUpDn
        '
        Me.tabCHBTotalUpDn.Controls.Add(Me.txtCHBTCountDownStart)
        Me.tabCHBTotalUpDn.Controls.Add(Me.lblCHBTCountStart)
        Me.tabCHBTotalUpDn.Controls.Add(Me.Label106)
        Me.tabCHBTotalUpDn.Controls.Add(Me.radCHBTotalCountDown)
        Me.tabCHBTotalUpDn.Controls.Add(Me.radCHBTotalCountUp)
        Me.tabCHBTotalUpDn.Location = New System.Drawing.Point(7, 7)
        Me.tabCHBTotalUpDn.Name = "tabCHBTotalUpDn"
        Me.tabCHBTotalUpDn.Size = New System.Drawing.Size(100, 63)
        Me.tabCHBTotalUpDn.TabIndex = 8
        '
        'txtCHBTCountDownStart
        '
        Me.txtCHBTCountDownStart.Location = New System.Drawing.Point(39, 36)
        Me.txtCHBTCountDownStart.Name = "txtCHBTCountDownStart"
        Me.txtCHBTCountDownStart.Size = New System.Drawing.Size(50, 20)
        Me.txtCHBTCountDownStart.TabIndex = 12
        '
        'lblCHBTCountStart
        '
        Me.lblCHBTCountStart.AutoSize = True
        Me.lblCHBTCountStart.Location = New System.Drawing.Point(5, 42)
        Me.lblCHBTCountStart.Name = "lblCHBTCountStart"
        Me.lblCHBTCountStart.Size = New System.Drawing.Size(29, 13)
        Me.lblCHBTCountStart.TabIndex = 11
        Me.lblCHBTCountStart.Text = "Start"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(14, 0)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(62, 13)
        Me.Label106.TabIndex = 10
        Me.Label106.Text = "Total Count"
        '
        'radCHBTotalCountDown
        '
        Me.radCHBTotalCountDown.AutoSize = True
        Me.radCHBTotalCountDown.Location = New System.Drawing.Point(45, 15)
        Me.radCHBTotalCountDown.Name = "radCHBTotalCountDown"
        Me.radCHBTotalCountDown.Size = New System.Drawing.Size(53, 17)
        Me.radCHBTotalCountDown.TabIndex = 9
        Me.radCHBTotalCountDown.TabStop = True
        Me.radCHBTotalCountDown.Text = "Down"
        Me.radCHBTotalCountDown.UseVisualStyleBackColor = True
        '
        'radCHBTotalCountUp
        '
        Me.radCHBTotalCountUp.AutoSize = True
        Me.radCHBTotalCountUp.Location = New System.Drawing.Point(5, 15)
        Me.radCHBTotalCountUp.Name = "radCHBTotalCountUp"
        Me.radCHBTotalCountUp.Size = New System.Drawing.Size(39, 17)
        Me.radCHBTotalCountUp.TabIndex = 8
        Me.radCHBTotalCountUp.TabStop = True
        Me.radCHBTotalCountUp.Text = "Up"
        Me.radCHBTotalCountUp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.radCHBTotalCountUp.UseVisualStyleBackColor = True
        '
        'panBatchUpDn
        '
        Me.panBatchUpDn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panBatchUpDn.Controls.Add(Me.panGTotalUpDn)
        Me.panBatchUpDn.Controls.Add(Me.panTotalUpDn)
        Me.panBatchUpDn.Location = New System.Drawing.Point(127, 192)
        Me.panBatchUpDn.Name = "panBatchUpDn"
        Me.panBatchUpDn.Size = New System.Drawing.Size(125, 140)
        Me.panBatchUpDn.TabIndex = 36
        '
        'panGTotalUpDn
        '
        Me.panGTotalUpDn.Controls.Add(Me.radGTotalCountDown)
        Me.panGTotalUpDn.Controls.Add(Me.radGTotalCountUp)
        Me.panGTotalUpDn.Controls.Add(Me.txtGTCountDownStart)
        Me.panGTotalUpDn.Controls.Add(Me.Label2)
        Me.panGTotalUpDn.Controls.Add(Me.Label19)
        Me.panGTotalUpDn.Controls.Add(Me.Label30)
        Me.panGTotalUpDn.Location = New System.Drawing.Point(10, 72)
        Me.panGTotalUpDn.Name = "panGTotalUpDn"
        Me.panGTotalUpDn.Size = New System.Drawing.Size(100, 63)
        Me.panGTotalUpDn.TabIndex = 9
        '
        'radGTotalCountDown
        '
        Me.radGTotalCountDown.AutoSize = True
        Me.radGTotalCountDown.Location = New System.Drawing.Point(38, 16)
        Me.radGTotalCountDown.Name = "radGTotalCountDown"
        Me.radGTotalCountDown.Size = New System.Drawing.Size(53, 17)
        Me.radGTotalCountDown.TabIndex = 15
        Me.radGTotalCountDown.TabStop = True
        Me.radGTotalCountDown.Text = "Down"
        Me.radGTotalCountDown.UseVisualStyleBackColor = True
        '
        'radGTotalCountUp
        '
        Me.radGTotalCountUp.AutoSize = True
        Me.radGTotalCountUp.Location = New System.Drawing.Point(7, 13)
        Me.radGTotalCountUp.Name = "radGTotalCountUp"
        Me.radGTotalCountUp.Size = New System.Drawing.Size(39, 17)
        Me.radGTotalCountUp.TabIndex = 14
        Me.radGTotalCountUp.TabStop = True
        Me.radGTotalCountUp.Text = "Up"
        Me.radGTotalCountUp.UseVisualStyleBackColor = True
        '
        'txtGTCountDownStart
        '
        Me.txtGTCountDownStart.Location = New System.Drawing.Point(40, 36)
        Me.txtGTCountDownStart.Name = "txtGTCountDownStart"
        Me.txtGTCountDownStart.Size = New System.Drawing.Size(54, 20)
        Me.txtGTCountDownStart.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Start"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(5, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(94, 13)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "Grand Total Count"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(3, -20)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(94, 13)
        Me.Label30.TabIndex = 7
        Me.Label30.Text = "Grand Total Count"
        '
        'panTotalUpDn
        '
        Me.panTotalUpDn.Controls.Add(Me.radTotalCountDown)
        Me.panTotalUpDn.Controls.Add(Me.radTotalCountUp)
        Me.panTotalUpDn.Controls.Add(Me.txtTCountDownStart)
        Me.panTotalUpDn.Controls.Add(Me.lblTCountStart)
        Me.panTotalUpDn.Controls.Add(Me.Label9)
        Me.panTotalUpDn.Location = New System.Drawing.Point(10, 6)
        Me.panTotalUpDn.Name = "panTotalUpDn"
        Me.panTotalUpDn.Size = New System.Drawing.Size(100, 63)
        Me.panTotalUpDn.TabIndex = 8
        '
        'radTotalCountDown
        '
        Me.radTotalCountDown.AutoSize = True
        Me.radTotalCountDown.Location = New System.Drawing.Point(38, 18)
        Me.radTotalCountDown.Name = "radTotalCountDown"
        Me.radTotalCountDown.Size = New System.Drawing.Size(53, 17)
        Me.radTotalCountDown.TabIndex = 14
        Me.radTotalCountDown.TabStop = True
        Me.radTotalCountDown.Text = "Down"
        Me.radTotalCountDown.UseVisualStyleBackColor = True
        '
        'radTotalCountUp
        '
        Me.radTotalCountUp.AutoSize = True
        Me.radTotalCountUp.Location = New System.Drawing.Point(11, 16)
        Me.radTotalCountUp.Name = "radTotalCountUp"
        Me.radTotalCountUp.Size = New System.Drawing.Size(39, 17)
        Me.radTotalCountUp.TabIndex = 13
        Me.radTotalCountUp.TabStop = True
        Me.radTotalCountUp.Text = "Up"
        Me.radTotalCountUp.UseVisualStyleBackColor = True
        '
        'txtTCountDownStart
        '
        Me.txtTCountDownStart.Location = New System.Drawing.Point(40, 38)
        Me.txtTCountDownStart.Name = "txtTCountDownStart"
        Me.txtTCountDownStart.Size = New System.Drawing.Size(54, 20)
        Me.txtTCountDownStart.TabIndex = 12
        '
        'lblTCountStart
        '
        Me.lblTCountStart.AutoSize = True
        Me.lblTCountStart.Location = New System.Drawing.Point(5, 40)
        Me.lblTCountStart.Name = "lblTCountStart"
        Me.lblTCountStart.Size = New System.Drawing.Size(29, 13)
        Me.lblTCountStart.TabIndex = 11
        Me.lblTCountStart.Text = "Start"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Total Count"
        '
        'Label196
        '
        Me.Label196.AutoSize = True
        Me.Label196.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label196.Location = New System.Drawing.Point(285, 10)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(91, 13)
        Me.Label196.TabIndex = 26
        Me.Label196.Text = "Digital Outputs"
        '
        'lblBatchUpDn
        '
        Me.lblBatchUpDn.AutoSize = True
        Me.lblBatchUpDn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchUpDn.Location = New System.Drawing.Point(15, 192)
        Me.lblBatchUpDn.Name = "lblBatchUpDn"
        Me.lblBatchUpDn.Size = New System.Drawing.Size(40, 13)
        Me.lblBatchUpDn.TabIndex = 37
        Me.lblBatchUpDn.Text = "Count"
        '
        'panDigOut
        '
        Me.panDigOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panDigOut.Location = New System.Drawing.Point(280, 20)
        Me.panDigOut.Name = "panDigOut"
        Me.panDigOut.Size = New System.Drawing.Size(125, 355)
        Me.panDigOut.TabIndex = 35
        '
        'panAZPTSelect
        '
        Me.panAZPTSelect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panAZPTSelect.Controls.Add(Me.Panel8)
        Me.panAZPTSelect.Controls.Add(Me.Panel7)
        Me.panAZPTSelect.Controls.Add(Me.ShapeContainer2)
        Me.panAZPTSelect.Location = New System.Drawing.Point(10, 216)
        Me.panAZPTSelect.Name = "panAZPTSelect"
        Me.panAZPTSelect.Size = New System.Drawing.Size(126, 159)
        Me.panAZPTSelect.TabIndex = 38
        Me.panAZPTSelect.Visible = False
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.cboTareMode)
        Me.Panel8.Controls.Add(Me.Label34)
        Me.Panel8.Controls.Add(Me.txtProgTare)
        Me.Panel8.Controls.Add(Me.Label33)
        Me.Panel8.Controls.Add(Me.Label32)
        Me.Panel8.Location = New System.Drawing.Point(5, 70)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(115, 80)
        Me.Panel8.TabIndex = 1
        '
        'cboTareMode
        '
        Me.cboTareMode.FormattingEnabled = True
        Me.cboTareMode.Items.AddRange(New Object() {"Off", "Capture", "Program"})
        Me.cboTareMode.Location = New System.Drawing.Point(40, 25)
        Me.cboTareMode.Name = "cboTareMode"
        Me.cboTareMode.Size = New System.Drawing.Size(65, 21)
        Me.cboTareMode.TabIndex = 8
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(5, 29)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(34, 13)
        Me.Label34.TabIndex = 7
        Me.Label34.Text = "Mode"
        '
        'txtProgTare
        '
        Me.txtProgTare.Location = New System.Drawing.Point(40, 50)
        Me.txtProgTare.Name = "txtProgTare"
        Me.txtProgTare.Size = New System.Drawing.Size(65, 20)
        Me.txtProgTare.TabIndex = 6
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(5, 55)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(29, 13)
        Me.Label33.TabIndex = 5
        Me.Label33.Text = "Tare"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(40, 5)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(29, 13)
        Me.Label32.TabIndex = 4
        Me.Label32.Text = "Tare"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label31)
        Me.Panel7.Controls.Add(Me.txtAZThreshold)
        Me.Panel7.Controls.Add(Me.radAZOff)
        Me.Panel7.Controls.Add(Me.radAZOn)
        Me.Panel7.Controls.Add(Me.Label5)
        Me.Panel7.Location = New System.Drawing.Point(5, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(115, 65)
        Me.Panel7.TabIndex = 0
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(5, 45)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(54, 13)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = "Threshold"
        '
        'txtAZThreshold
        '
        Me.txtAZThreshold.Location = New System.Drawing.Point(60, 40)
        Me.txtAZThreshold.Name = "txtAZThreshold"
        Me.txtAZThreshold.Size = New System.Drawing.Size(45, 20)
        Me.txtAZThreshold.TabIndex = 3
        '
        'radAZOff
        '
        Me.radAZOff.AutoSize = True
        Me.radAZOff.Location = New System.Drawing.Point(70, 20)
        Me.radAZOff.Name = "radAZOff"
        Me.radAZOff.Size = New System.Drawing.Size(39, 17)
        Me.radAZOff.TabIndex = 2
        Me.radAZOff.TabStop = True
        Me.radAZOff.Text = "Off"
        Me.radAZOff.UseVisualStyleBackColor = True
        '
        'radAZOn
        '
        Me.radAZOn.AutoSize = True
        Me.radAZOn.Location = New System.Drawing.Point(15, 20)
        Me.radAZOn.Name = "radAZOn"
        Me.radAZOn.Size = New System.Drawing.Size(39, 17)
        Me.radAZOn.TabIndex = 1
        Me.radAZOn.TabStop = True
        Me.radAZOn.Text = "On"
        Me.radAZOn.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(25, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Auto Zero"
    End Sub

End Class
