Imports System.IO.Ports
Imports Microsoft.Office.Interop
Imports WshShell = IWshRuntimeLibrary.WshShell
Imports System.Runtime.InteropServices
Imports System.ComponentModel

Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Me.Label97.Size = New System.Drawing.Size(28, 16)
        Me.Label97.TabIndex = 14
        Me.Label97.Text = "mA"
        '
        'txtCH3AoutOutput_2
        '
        Me.txtCH3AoutOutput_2.Location = New System.Drawing.Point(132, 67)
        Me.txtCH3AoutOutput_2.Name = "txtCH3AoutOutput_2"
        Me.txtCH3AoutOutput_2.Size = New System.Drawing.Size(80, 20)
        Me.txtCH3AoutOutput_2.TabIndex = 13
        '
        'txtCH3AoutOutput_1
        '
        Me.txtCH3AoutOutput_1.Location = New System.Drawing.Point(132, 22)
        Me.txtCH3AoutOutput_1.Name = "txtCH3AoutOutput_1"
        Me.txtCH3AoutOutput_1.Size = New System.Drawing.Size(80, 20)
        Me.txtCH3AoutOutput_1.TabIndex = 12
        '
        'txtCH3AoutDisp_2
        '
        Me.txtCH3AoutDisp_2.Location = New System.Drawing.Point(27, 67)
        Me.txtCH3AoutDisp_2.Name = "txtCH3AoutDisp_2"
        Me.txtCH3AoutDisp_2.Size = New System.Drawing.Size(80, 20)
        Me.txtCH3AoutDisp_2.TabIndex = 11
        '
        'txtCH3AoutDisp_1
        '
        Me.txtCH3AoutDisp_1.AcceptsReturn = True
        Me.txtCH3AoutDisp_1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtCH3AoutDisp_1.Location = New System.Drawing.Point(27, 22)
        Me.txtCH3AoutDisp_1.Name = "txtCH3AoutDisp_1"
        Me.txtCH3AoutDisp_1.Size = New System.Drawing.Size(80, 20)
        Me.txtCH3AoutDisp_1.TabIndex = 10
        '
        'tabInputType
        '
        Me.tabInputType.Controls.Add(Me.tabCHAInput)
        Me.tabInputType.Controls.Add(Me.tabCHBInput)
        Me.tabInputType.Location = New System.Drawing.Point(643, 5)
        Me.tabInputType.Name = "tabInputType"
        Me.tabInputType.SelectedIndex = 0
        Me.tabInputType.Size = New System.Drawing.Size(140, 206)
        Me.tabInputType.TabIndex = 42
        '
        'tabCHAInput
        '
        Me.tabCHAInput.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHAInput.Controls.Add(Me.panCHARadTot)
        Me.tabCHAInput.Controls.Add(Me.Label81)
        Me.tabCHAInput.Controls.Add(Me.Label82)
        Me.tabCHAInput.Controls.Add(Me.ShapeContainer5)
        Me.tabCHAInput.Location = New System.Drawing.Point(4, 22)
        Me.tabCHAInput.Name = "tabCHAInput"
        Me.tabCHAInput.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCHAInput.Size = New System.Drawing.Size(132, 180)
        Me.tabCHAInput.TabIndex = 0
        Me.tabCHAInput.Text = "Ch-A"
        '
        'panCHARadTot
        '
        Me.panCHARadTot.Location = New System.Drawing.Point(17, 119)
        Me.panCHARadTot.Name = "panCHARadTot"
        Me.panCHARadTot.Size = New System.Drawing.Size(98, 53)
        Me.panCHARadTot.TabIndex = 20
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.Location = New System.Drawing.Point(35, 100)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(56, 13)
        Me.Label81.TabIndex = 16
        Me.Label81.Text = "Totalizer"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.Location = New System.Drawing.Point(28, 14)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(68, 13)
        Me.Label82.TabIndex = 15
        Me.Label82.Text = "Input Type"
        '
        'ShapeContainer5
        '
        Me.ShapeContainer5.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer5.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer5.Name = "ShapeContainer5"
        Me.ShapeContainer5.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.linCHAInputType})
        Me.ShapeContainer5.Size = New System.Drawing.Size(126, 174)
        Me.ShapeContainer5.TabIndex = 19
        Me.ShapeContainer5.TabStop = False
        '
        'linCHAInputType
        '
        Me.linCHAInputType.Name = "linCHAInputType"
        Me.linCHAInputType.X1 = 23
        Me.linCHAInputType.X2 = 100
        Me.linCHAInputType.Y1 = 84
        Me.linCHAInputType.Y2 = 84
        '
        'tabCHBInput
        '
        Me.tabCHBInput.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHBInput.Controls.Add(Me.radCHBPulseIn)
        Me.tabCHBInput.Controls.Add(Me.panCHBRadTot)
        Me.tabCHBInput.Controls.Add(Me.Label80)
        Me.tabCHBInput.Controls.Add(Me.Label44)
        Me.tabCHBInput.Controls.Add(Me.radCHBCurrentInput)
        Me.tabCHBInput.Controls.Add(Me.radCHBVoltageInput)
        Me.tabCHBInput.Controls.Add(Me.ShapeContainer6)
        Me.tabCHBInput.Location = New System.Drawing.Point(4, 22)
        Me.tabCHBInput.Name = "tabCHBInput"
        Me.tabCHBInput.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCHBInput.Size = New System.Drawing.Size(132, 180)
        Me.tabCHBInput.TabIndex = 1
        Me.tabCHBInput.Text = "Ch-B"
        '
        'radCHBPulseIn
        '
        Me.radCHBPulseIn.AutoCheck = False
        Me.radCHBPulseIn.AutoSize = True
        Me.radCHBPulseIn.Checked = True
        Me.radCHBPulseIn.Location = New System.Drawing.Point(24, 45)
        Me.radCHBPulseIn.Name = "radCHBPulseIn"
        Me.radCHBPulseIn.Size = New System.Drawing.Size(79, 17)
        Me.radCHBPulseIn.TabIndex = 15
        Me.radCHBPulseIn.TabStop = True
        Me.radCHBPulseIn.Text = "  Pulse (Hz)"
        Me.radCHBPulseIn.UseVisualStyleBackColor = True
        '
        'panCHBRadTot
        '
        Me.panCHBRadTot.Controls.Add(Me.radCHBTotalDisable)
        Me.panCHBRadTot.Controls.Add(Me.radCHBTotalEnable)
        Me.panCHBRadTot.Location = New System.Drawing.Point(17, 119)
        Me.panCHBRadTot.Name = "panCHBRadTot"
        Me.panCHBRadTot.Size = New System.Drawing.Size(98, 53)
        Me.panCHBRadTot.TabIndex = 14
        '
        'radCHBTotalDisable
        '
        Me.radCHBTotalDisable.AutoSize = True
        Me.radCHBTotalDisable.Location = New System.Drawing.Point(7, 28)
        Me.radCHBTotalDisable.Name = "radCHBTotalDisable"
        Me.radCHBTotalDisable.Size = New System.Drawing.Size(60, 17)
        Me.radCHBTotalDisable.TabIndex = 12
        Me.radCHBTotalDisable.TabStop = True
        Me.radCHBTotalDisable.Text = "Disable"
        Me.radCHBTotalDisable.UseVisualStyleBackColor = True
        '
        'radCHBTotalEnable
        '
        Me.radCHBTotalEnable.AutoSize = True
        Me.radCHBTotalEnable.Location = New System.Drawing.Point(7, 3)
        Me.radCHBTotalEnable.Name = "radCHBTotalEnable"
        Me.radCHBTotalEnable.Size = New System.Drawing.Size(58, 17)
        Me.radCHBTotalEnable.TabIndex = 11
        Me.radCHBTotalEnable.TabStop = True
        Me.radCHBTotalEnable.Text = "Enable"
        Me.radCHBTotalEnable.UseVisualStyleBackColor = True
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(35, 100)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(56, 13)
        Me.Label80.TabIndex = 10
        Me.Label80.Text = "Totalizer"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(28, 14)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(68, 13)
        Me.Label44.TabIndex = 9
        Me.Label44.Text = "Input Type"
        '
        'radCHBCurrentInput
        '
        Me.radCHBCurrentInput.AutoSize = True
        Me.radCHBCurrentInput.Location = New System.Drawing.Point(24, 33)
        Me.radCHBCurrentInput.Name = "radCHBCurrentInput"
        Me.radCHBCurrentInput.Size = New System.Drawing.Size(83, 17)
        Me.radCHBCurrentInput.TabIndex = 6
        Me.radCHBCurrentInput.TabStop = True
        Me.radCHBCurrentInput.Text = "Current (mA)"
        Me.radCHBCurrentInput.UseVisualStyleBackColor = True
        '
        'radCHBVoltageInput
        '
        Me.radCHBVoltageInput.AutoSize = True
        Me.radCHBVoltageInput.Location = New System.Drawing.Point(24, 56)
        Me.radCHBVoltageInput.Name = "radCHBVoltageInput"
        Me.radCHBVoltageInput.Size = New System.Drawing.Size(77, 17)
        Me.radCHBVoltageInput.TabIndex = 7
        Me.radCHBVoltageInput.TabStop = True
        Me.radCHBVoltageInput.Text = "Voltage (V)"
        Me.radCHBVoltageInput.UseVisualStyleBackColor = True
        '
        'ShapeContainer6
        '
        Me.ShapeContainer6.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer6.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer6.Name = "ShapeContainer6"
        Me.ShapeContainer6.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.linCHBInputType})
        Me.ShapeContainer6.Size = New System.Drawing.Size(126, 174)
        Me.ShapeContainer6.TabIndex = 13
        Me.ShapeContainer6.TabStop = False
        '
        'linCHBInputType
        '
        Me.linCHBInputType.Name = "linCHBInputType"
        Me.linCHBInputType.X1 = 23
        Me.linCHBInputType.X2 = 100
        Me.linCHBInputType.Y1 = 84
        Me.linCHBInputType.Y2 = 84
        '
        'panLevel
        '
        Me.panLevel.BackColor = System.Drawing.SystemColors.Control
        Me.panLevel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panLevel.Controls.Add(Me.radLevelDis)
        Me.panLevel.Controls.Add(Me.radLevelEnb)
        Me.panLevel.Enabled = False
        Me.panLevel.Location = New System.Drawing.Point(25, 270)
        Me.panLevel.Name = "panLevel"
        Me.panLevel.Size = New System.Drawing.Size(140, 75)
        Me.panLevel.TabIndex = 35
        Me.panLevel.Visible = False
        '
        'radLevelDis
        '
        Me.radLevelDis.AutoSize = True
        Me.radLevelDis.Location = New System.Drawing.Point(25, 40)
        Me.radLevelDis.Name = "radLevelDis"
        Me.radLevelDis.Size = New System.Drawing.Size(60, 17)
        Me.radLevelDis.TabIndex = 1
        Me.radLevelDis.TabStop = True
        Me.radLevelDis.Text = "Disable"
        Me.radLevelDis.UseVisualStyleBackColor = True
        '
        'radLevelEnb
        '
        Me.radLevelEnb.AutoSize = True
        Me.radLevelEnb.Location = New System.Drawing.Point(25, 10)
        Me.radLevelEnb.Name = "radLevelEnb"
        Me.radLevelEnb.Size = New System.Drawing.Size(58, 17)
        Me.radLevelEnb.TabIndex = 0
        Me.radLevelEnb.TabStop = True
        Me.radLevelEnb.Text = "Enable"
        Me.radLevelEnb.UseVisualStyleBackColor = True
        '
        'panStrainInputType
        '
        Me.panStrainInputType.BackColor = System.Drawing.SystemColors.Control
        Me.panStrainInputType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panStrainInputType.Controls.Add(Me.Panel5)
        Me.panStrainInputType.Controls.Add(Me.Panel4)
        Me.panStrainInputType.Controls.Add(Me.Label4)
        Me.panStrainInputType.Controls.Add(Me.cboStarinRange)
        Me.panStrainInputType.Enabled = False
        Me.panStrainInputType.Location = New System.Drawing.Point(3, 334)
        Me.panStrainInputType.Name = "panStrainInputType"
        Me.panStrainInputType.Size = New System.Drawing.Size(139, 180)
        Me.panStrainInputType.TabIndex = 40
        Me.panStrainInputType.Visible = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.radRatioOff)
        Me.Panel5.Controls.Add(Me.radRatioOn)
        Me.Panel5.Location = New System.Drawing.Point(15, 110)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(105, 50)
        Me.Panel5.TabIndex = 5
        '
        'radRatioOff
        '
        Me.radRatioOff.AutoSize = True
        Me.radRatioOff.Location = New System.Drawing.Point(10, 25)
        Me.radRatioOff.Name = "radRatioOff"
        Me.radRatioOff.Size = New System.Drawing.Size(67, 17)
        Me.radRatioOff.TabIndex = 2
        Me.radRatioOff.TabStop = True
        Me.radRatioOff.Text = "Ratio Off"
        Me.radRatioOff.UseVisualStyleBackColor = True
        '
        'radRatioOn
        '
        Me.radRatioOn.AutoSize = True
        Me.radRatioOn.Location = New System.Drawing.Point(10, 5)
        Me.radRatioOn.Name = "radRatioOn"
        Me.radRatioOn.Size = New System.Drawing.Size(67, 17)
        Me.radRatioOn.TabIndex = 0
        Me.radRatioOn.TabStop = True
        Me.radRatioOn.Text = "Ratio On"
        Me.radRatioOn.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.radBipolar)
        Me.Panel4.Controls.Add(Me.radUnipolar)
        Me.Panel4.Location = New System.Drawing.Point(15, 50)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(105, 50)
        Me.Panel4.TabIndex = 4
        '
        'radBipolar
        '
        Me.radBipolar.AutoSize = True
        Me.radBipolar.Location = New System.Drawing.Point(10, 25)
        Me.radBipolar.Name = "radBipolar"
        Me.radBipolar.Size = New System.Drawing.Size(57, 17)
        Me.radBipolar.TabIndex = 1
        Me.radBipolar.TabStop = True
        Me.radBipolar.Text = "Bipolar"
        Me.radBipolar.UseVisualStyleBackColor = True
        '
        'radUnipolar
        '
        Me.radUnipolar.AutoSize = True
        Me.radUnipolar.Location = New System.Drawing.Point(10, 5)
        Me.radUnipolar.Name = "radUnipolar"
        Me.radUnipolar.Size = New System.Drawing.Size(64, 17)
        Me.radUnipolar.TabIndex = 0
        Me.radUnipolar.TabStop = True
        Me.radUnipolar.Text = "Unipolar"
        Me.radUnipolar.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(86, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Range"
        '
        'cboStarinRange
        '
        Me.cboStarinRange.FormattingEnabled = True
        Me.cboStarinRange.Items.AddRange(New Object() {"15", "30", "150", "300"})
        Me.cboStarinRange.Location = New System.Drawing.Point(15, 15)
        Me.cboStarinRange.Name = "cboStarinRange"
        Me.cboStarinRange.Size = New System.Drawing.Size(62, 21)
        Me.cboStarinRange.TabIndex = 2
        '
        'lblTempDP
        '
        Me.lblTempDP.AutoSize = True
        Me.lblTempDP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempDP.Location = New System.Drawing.Point(35, 220)
        Me.lblTempDP.Name = "lblTempDP"
        Me.lblTempDP.Size = New System.Drawing.Size(85, 13)
        Me.lblTempDP.TabIndex = 39
        Me.lblTempDP.Text = "Decimal Point"
        '
        'panProcessInType
        '
        Me.panProcessInType.BackColor = System.Drawing.SystemColors.Control
        Me.panProcessInType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panProcessInType.Controls.Add(Me.radVoltageInput)
        Me.panProcessInType.Controls.Add(Me.radCurrentInput)
        Me.panProcessInType.Enabled = False
        Me.panProcessInType.Location = New System.Drawing.Point(170, 370)
        Me.panProcessInType.Name = "panProcessInType"
        Me.panProcessInType.Size = New System.Drawing.Size(140, 86)
        Me.panProcessInType.TabIndex = 1
        Me.panProcessInType.Visible = False
        '
        'radVoltageInput
        '
        Me.radVoltageInput.AutoSize = True
        Me.radVoltageInput.Location = New System.Drawing.Point(3, 26)
        Me.radVoltageInput.Name = "radVoltageInput"
        Me.radVoltageInput.Size = New System.Drawing.Size(77, 17)
        Me.radVoltageInput.TabIndex = 1
        Me.radVoltageInput.TabStop = True
        Me.radVoltageInput.Text = "Voltage (V)"
        Me.radVoltageInput.UseVisualStyleBackColor = True
        '
        'radCurrentInput
        '
        Me.radCurrentInput.AutoSize = True
        Me.radCurrentInput.Location = New System.Drawing.Point(22, 41)
        Me.radCurrentInput.Name = "radCurrentInput"
        Me.radCurrentInput.Size = New System.Drawing.Size(83, 17)
        Me.radCurrentInput.TabIndex = 0
        Me.radCurrentInput.TabStop = True
        Me.radCurrentInput.Text = "Current (mA)"
        Me.radCurrentInput.UseVisualStyleBackColor = True
        '
        'panTotEnb
        '
        Me.panTotEnb.BackColor = System.Drawing.SystemColors.Control
        Me.panTotEnb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panTotEnb.Controls.Add(Me.radTotalDisable)
        Me.panTotEnb.Controls.Add(Me.radTotalEnable)
        Me.panTotEnb.Enabled = False
        Me.panTotEnb.Location = New System.Drawing.Point(13, 148)
        Me.panTotEnb.Name = "panTotEnb"
        Me.panTotEnb.Size = New System.Drawing.Size(140, 75)
        Me.panTotEnb.TabIndex = 10
        Me.panTotEnb.Visible = False
        '
        'radTotalDisable
        '
        Me.radTotalDisable.AutoSize = True
        Me.radTotalDisable.Location = New System.Drawing.Point(25, 33)
        Me.radTotalDisable.Name = "radTotalDisable"
        Me.radTotalDisable.Size = New System.Drawing.Size(60, 17)
        Me.radTotalDisable.TabIndex = 1
        Me.radTotalDisable.TabStop = True
        Me.radTotalDisable.Text = "Disable"
        Me.radTotalDisable.UseVisualStyleBackColor = True
        '
        'radTotalEnable
        '
        Me.radTotalEnable.AutoSize = True
        Me.radTotalEnable.Location = New System.Drawing.Point(24, 9)
        Me.radTotalEnable.Name = "radTotalEnable"
        Me.radTotalEnable.Size = New System.Drawing.Size(58, 17)
        Me.radTotalEnable.TabIndex = 0
        Me.radTotalEnable.TabStop = True
        Me.radTotalEnable.Text = "Enable"
        Me.radTotalEnable.UseVisualStyleBackColor = True
        '
        'panTempDP
        '
        Me.panTempDP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panTempDP.Controls.Add(Me.Label6)
        Me.panTempDP.Controls.Add(Me.cboTempDP)
        Me.panTempDP.Location = New System.Drawing.Point(25, 230)
        Me.panTempDP.Name = "panTempDP"
        Me.panTempDP.Size = New System.Drawing.Size(140, 70)
        Me.panTempDP.TabIndex = 37
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(35, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Temp"
        '
        'cboTempDP
        '
        Me.cboTempDP.FormattingEnabled = True
        Me.cboTempDP.Items.AddRange(New Object() {"dddd", "dddd.d", "dddd u", "dddd.d u"})
        Me.cboTempDP.Location = New System.Drawing.Point(30, 30)
        Me.cboTempDP.Name = "cboTempDP"
        Me.cboTempDP.Size = New System.Drawing.Size(70, 21)
        Me.cboTempDP.TabIndex = 1
        '
        'panPulseInputType
        '
        Me.panPulseInputType.BackColor = System.Drawing.SystemColors.Control
        Me.panPulseInputType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panPulseInputType.Controls.Add(Me.radPulseIn)
        Me.panPulseInputType.Enabled = False
        Me.panPulseInputType.Location = New System.Drawing.Point(19, 31)
        Me.panPulseInputType.Name = "panPulseInputType"
        Me.panPulseInputType.Size = New System.Drawing.Size(139, 75)
        Me.panPulseInputType.TabIndex = 24
        Me.panPulseInputType.Visible = False
        '
        'radPulseIn
        '
        Me.radPulseIn.AutoSize = True
        Me.radPulseIn.Location = New System.Drawing.Point(18, 24)
        Me.radPulseIn.Name = "radPulseIn"
        Me.radPulseIn.Size = New System.Drawing.Size(79, 17)
        Me.radPulseIn.TabIndex = 0
        Me.radPulseIn.TabStop = True
        Me.radPulseIn.Text = "  Pulse (Hz)"
        Me.radPulseIn.UseVisualStyleBackColor = True
        '
        'lblLevel
        '
        Me.lblLevel.AutoSize = True
        Me.lblLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevel.Location = New System.Drawing.Point(35, 230)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.Size = New System.Drawing.Size(112, 13)
        Me.lblLevel.TabIndex = 36
        Me.lblLevel.Text = "Dual-Scale (Level)"
        Me.lblLevel.Visible = False
        '
        'lblTotalizer
        '
        Me.lblTotalizer.AutoSize = True
        Me.lblTotalizer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalizer.Location = New System.Drawing.Point(35, 120)
        Me.lblTotalizer.Name = "lblTotalizer"
        Me.lblTotalizer.Size = New System.Drawing.Size(56, 13)
        Me.lblTotalizer.TabIndex = 11
        Me.lblTotalizer.Text = "Totalizer"
        Me.lblTotalizer.Visible = False
        '
        'lblAoutScale
        '
        Me.lblAoutScale.AutoSize = True
        Me.lblAoutScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAoutScale.Location = New System.Drawing.Point(200, 150)
        Me.lblAoutScale.Name = "lblAoutScale"
        Me.lblAoutScale.Size = New System.Drawing.Size(106, 13)
        Me.lblAoutScale.TabIndex = 21
        Me.lblAoutScale.Text = "Analog Out Scale"
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(210, 295)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(70, 13)
        Me.lblInfo.TabIndex = 34
        Me.lblInfo.Text = "Information"
        '
        'panManRelay
        '
        Me.panManRelay.AutoSize = True
        Me.panManRelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panManRelay.Location = New System.Drawing.Point(510, 15)
        Me.panManRelay.Name = "panManRelay"
        Me.panManRelay.Size = New System.Drawing.Size(127, 13)
        Me.panManRelay.TabIndex = 19
        Me.panManRelay.Text = "Manual Control Menu"
        '
        'panManControl
        '
        Me.panManControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panManControl.Controls.Add(Me.butForceAuto)
        Me.panManControl.Controls.Add(Me.butForceManual)
        Me.panManControl.Controls.Add(Me.Label16)
        Me.panManControl.Controls.Add(Me.panManRelays)
        Me.panManControl.Controls.Add(Me.Label29)
        Me.panManControl.Controls.Add(Me.panManAout)
        Me.panManControl.Location = New System.Drawing.Point(500, 25)
        Me.panManControl.Name = "panManControl"
        Me.panManControl.Size = New System.Drawing.Size(215, 385)
        Me.panManControl.TabIndex = 25
        '
        'butForceAuto
        '
        Me.butForceAuto.Location = New System.Drawing.Point(41, 350)
        Me.butForceAuto.Name = "butForceAuto"
        Me.butForceAuto.Size = New System.Drawing.Size(55, 23)
        Me.butForceAuto.TabIndex = 34
        Me.butForceAuto.Text = "Auto"
        Me.butForceAuto.UseVisualStyleBackColor = True
        '
        'butForceManual
        '
        Me.butForceManual.Location = New System.Drawing.Point(116, 350)
        Me.butForceManual.Name = "butForceManual"
        Me.butForceManual.Size = New System.Drawing.Size(55, 23)
        Me.butForceManual.TabIndex = 35
        Me.butForceManual.Text = "Force"
        Me.butForceManual.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(20, 75)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(157, 13)
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "Relay and Digital Out Test"
        '
        'panManRelays
        '
        Me.panManRelays.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panManRelays.Controls.Add(Me.Label18)
        Me.panManRelays.Controls.Add(Me.Label28)
        Me.panManRelays.Location = New System.Drawing.Point(15, 85)
        Me.panManRelays.Name = "panManRelays"
        Me.panManRelays.Size = New System.Drawing.Size(180, 255)
        Me.panManRelays.TabIndex = 32
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(95, 10)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(65, 26)
        Me.Label18.TabIndex = 30
        Me.Label18.Text = "  Dig Out" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Force     ON"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(10, 10)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(62, 26)
        Me.Label28.TabIndex = 29
        Me.Label28.Text = "    Relay" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Force    ON"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(20, 10)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(74, 13)
        Me.Label29.TabIndex = 31
        Me.Label29.Text = "Output Test"
        '
        'panManAout
        '
        Me.panManAout.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panManAout.Controls.Add(Me.lblAoutMan)
        Me.panManAout.Controls.Add(Me.Label177)
        Me.panManAout.Controls.Add(Me.txtManAout)
        Me.panManAout.Location = New System.Drawing.Point(15, 20)
        Me.panManAout.Name = "panManAout"
        Me.panManAout.Size = New System.Drawing.Size(180, 50)
        Me.panManAout.TabIndex = 30
        '
        'lblAoutMan
        '
        Me.lblAoutMan.AutoSize = True
        Me.lblAoutMan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAoutMan.Location = New System.Drawing.Point(10, 20)
        Me.lblAoutMan.Name = "lblAoutMan"
        Me.lblAoutMan.Size = New System.Drawing.Size(75, 13)
        Me.lblAoutMan.TabIndex = 22
        Me.lblAoutMan.Text = "Analog Output"
        '
        'Label177
        '
        Me.Label177.AutoSize = True
        Me.Label177.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label177.Location = New System.Drawing.Point(150, 20)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(22, 13)
        Me.Label177.TabIndex = 21
        Me.Label177.Text = "mA"
        '
        'txtManAout
        '
        Me.txtManAout.Location = New System.Drawing.Point(95, 15)
        Me.txtManAout.Name = "txtManAout"
        Me.txtManAout.Size = New System.Drawing.Size(50, 20)
        Me.txtManAout.TabIndex = 20
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.cboReset)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Enabled = False
        Me.Panel3.Location = New System.Drawing.Point(320, 420)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(255, 45)
        Me.Panel3.TabIndex = 8
        Me.Panel3.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(30, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Reset Select"
        '
        'cboReset
        '
        Me.cboReset.FormattingEnabled = True
        Me.cboReset.Items.AddRange(New Object() {"None"})
        Me.cboReset.Location = New System.Drawing.Point(120, 10)
        Me.cboReset.Name = "cboReset"
        Me.cboReset.Size = New System.Drawing.Size(105, 21)
        Me.cboReset.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(9, -11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Reset"
        Me.Label8.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(210, 15)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 13)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Display"
        '
        'panDisplay
        '
        Me.panDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panDisplay.Controls.Add(Me.tabUnits)
        Me.panDisplay.Controls.Add(Me.lblCHCUnits)
        Me.panDisplay.Controls.Add(Me.lblCHBUnits)
        Me.panDisplay.Controls.Add(Me.cboUnits)
        Me.panDisplay.Controls.Add(Me.lblDisplayIntensity)
        Me.panDisplay.Controls.Add(Me.lblEngUnits)
        Me.panDisplay.Controls.Add(Me.Label22)
        Me.panDisplay.Controls.Add(Me.Label21)
        Me.panDisplay.Controls.Add(Me.cboDisplayIntensity)
        Me.panDisplay.Controls.Add(Me.cboSmallDisplay)
        Me.panDisplay.Controls.Add(Me.cboMainDisplay)
        Me.panDisplay.Location = New System.Drawing.Point(195, 25)
        Me.panDisplay.Name = "panDisplay"
        Me.panDisplay.Size = New System.Drawing.Size(280, 150)
        Me.panDisplay.TabIndex = 6
        '
        'tabUnits
        '
        Me.tabUnits.Controls.Add(Me.tabCHAUnits)
        Me.tabUnits.Controls.Add(Me.tabCHBUnits)
        Me.tabUnits.Controls.Add(Me.tabCHCUnits)
        Me.tabUnits.Location = New System.Drawing.Point(140, 9)
        Me.tabUnits.Name = "tabUnits"
        Me.tabUnits.SelectedIndex = 0
        Me.tabUnits.Size = New System.Drawing.Size(129, 133)
        Me.tabUnits.TabIndex = 45
        '
        'tabCHAUnits
        '
        Me.tabCHAUnits.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHAUnits.Controls.Add(Me.txtCHAGTotalUnits)
        Me.tabCHAUnits.Controls.Add(Me.txtCHATotalUnits)
        Me.tabCHAUnits.Controls.Add(Me.txtEngUnits)
        Me.tabCHAUnits.Controls.Add(Me.Label122)
        Me.tabCHAUnits.Controls.Add(Me.Label123)
        Me.tabCHAUnits.Controls.Add(Me.Label124)
        Me.tabCHAUnits.Controls.Add(Me.Label125)
        Me.tabCHAUnits.Location = New System.Drawing.Point(4, 22)
        Me.tabCHAUnits.Name = "tabCHAUnits"
        Me.tabCHAUnits.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCHAUnits.Size = New System.Drawing.Size(121, 107)
        Me.tabCHAUnits.TabIndex = 0
        Me.tabCHAUnits.Text = "Ch-A"
        '
        'txtCHAGTotalUnits
        '
        Me.txtCHAGTotalUnits.Location = New System.Drawing.Point(61, 77)
        Me.txtCHAGTotalUnits.Name = "txtCHAGTotalUnits"
        Me.txtCHAGTotalUnits.Size = New System.Drawing.Size(52, 20)
        Me.txtCHAGTotalUnits.TabIndex = 21
        '
        'txtCHATotalUnits
        '
        Me.txtCHATotalUnits.Location = New System.Drawing.Point(61, 53)
        Me.txtCHATotalUnits.Name = "txtCHATotalUnits"
        Me.txtCHATotalUnits.Size = New System.Drawing.Size(52, 20)
        Me.txtCHATotalUnits.TabIndex = 20
        '
        'txtEngUnits
        '
        Me.txtEngUnits.Location = New System.Drawing.Point(61, 28)
        Me.txtEngUnits.Name = "txtEngUnits"
        Me.txtEngUnits.Size = New System.Drawing.Size(52, 20)
        Me.txtEngUnits.TabIndex = 19
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(6, 80)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(42, 13)
        Me.Label122.TabIndex = 18
        Me.Label122.Text = "G Total"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(6, 56)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(31, 13)
        Me.Label123.TabIndex = 17
        Me.Label123.Text = "Total"
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label124.Location = New System.Drawing.Point(42, 8)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(36, 13)
        Me.Label124.TabIndex = 16
        Me.Label124.Text = "Units"
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(6, 31)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(30, 13)
        Me.Label125.TabIndex = 15
        Me.Label125.Text = "Rate"
        '
        'tabCHBUnits
        '
        Me.tabCHBUnits.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHBUnits.Controls.Add(Me.txtCHBUnits)
        Me.tabCHBUnits.Controls.Add(Me.txtCHBGTotalUnits)
        Me.tabCHBUnits.Controls.Add(Me.txtCHBTotalUnits)
        Me.tabCHBUnits.Controls.Add(Me.Label121)
        Me.tabCHBUnits.Controls.Add(Me.Label120)
        Me.tabCHBUnits.Controls.Add(Me.Label119)
        Me.tabCHBUnits.Controls.Add(Me.Label118)
        Me.tabCHBUnits.Location = New System.Drawing.Point(4, 22)
        Me.tabCHBUnits.Name = "tabCHBUnits"
        Me.tabCHBUnits.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCHBUnits.Size = New System.Drawing.Size(121, 107)
        Me.tabCHBUnits.TabIndex = 1
        Me.tabCHBUnits.Text = "Ch-B"
        '
        'txtCHBUnits
        '
        Me.txtCHBUnits.Location = New System.Drawing.Point(63, 28)
        Me.txtCHBUnits.Name = "txtCHBUnits"
        Me.txtCHBUnits.Size = New System.Drawing.Size(52, 20)
        Me.txtCHBUnits.TabIndex = 20
        '
        'txtCHBGTotalUnits
        '
        Me.txtCHBGTotalUnits.Location = New System.Drawing.Point(52, 78)
        Me.txtCHBGTotalUnits.Name = "txtCHBGTotalUnits"
        Me.txtCHBGTotalUnits.Size = New System.Drawing.Size(63, 20)
        Me.txtCHBGTotalUnits.TabIndex = 14
        '
        'txtCHBTotalUnits
        '
        Me.txtCHBTotalUnits.Location = New System.Drawing.Point(52, 52)
        Me.txtCHBTotalUnits.Name = "txtCHBTotalUnits"
        Me.txtCHBTotalUnits.Size = New System.Drawing.Size(63, 20)
        Me.txtCHBTotalUnits.TabIndex = 13
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(6, 80)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(42, 13)
        Me.Label121.TabIndex = 8
        Me.Label121.Text = "G Total"
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(6, 56)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(31, 13)
        Me.Label120.TabIndex = 7
        Me.Label120.Text = "Total"
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label119.Location = New System.Drawing.Point(42, 8)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(36, 13)
        Me.Label119.TabIndex = 6
        Me.Label119.Text = "Units"
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(6, 31)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(30, 13)
        Me.Label118.TabIndex = 5
        Me.Label118.Text = "Rate"
        '
        'tabCHCUnits
        '
        Me.tabCHCUnits.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHCUnits.Controls.Add(Me.txtCHCUnits)
        Me.tabCHCUnits.Controls.Add(Me.Label126)
        Me.tabCHCUnits.Location = New System.Drawing.Point(4, 22)
        Me.tabCHCUnits.Name = "tabCHCUnits"
        Me.tabCHCUnits.Size = New System.Drawing.Size(121, 107)
        Me.tabCHCUnits.TabIndex = 2
        Me.tabCHCUnits.Text = "Ch-C"
        '
        'txtCHCUnits
        '
        Me.txtCHCUnits.Location = New System.Drawing.Point(31, 28)
        Me.txtCHCUnits.Name = "txtCHCUnits"
        Me.txtCHCUnits.Size = New System.Drawing.Size(52, 20)
        Me.txtCHCUnits.TabIndex = 22
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label126.Location = New System.Drawing.Point(42, 8)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(36, 13)
        Me.Label126.TabIndex = 21
        Me.Label126.Text = "Units"
        '
        'lblCHCUnits
        '
        Me.lblCHCUnits.AutoSize = True
        Me.lblCHCUnits.Location = New System.Drawing.Point(170, 105)
        Me.lblCHCUnits.Name = "lblCHCUnits"
        Me.lblCHCUnits.Size = New System.Drawing.Size(57, 13)
        Me.lblCHCUnits.TabIndex = 10
        Me.lblCHCUnits.Text = "Ch C Units"
        '
        'lblCHBUnits
        '
        Me.lblCHBUnits.AutoSize = True
        Me.lblCHBUnits.Location = New System.Drawing.Point(170, 60)
        Me.lblCHBUnits.Name = "lblCHBUnits"
        Me.lblCHBUnits.Size = New System.Drawing.Size(57, 13)
        Me.lblCHBUnits.TabIndex = 9
        Me.lblCHBUnits.Text = "Ch B Units"
        '
        'cboUnits
        '
        Me.cboUnits.FormattingEnabled = True
        Me.cboUnits.Items.AddRange(New Object() {"Pound", "Kilogram", "Ounce", "Gram", "Ton", "Metric Ton", "Custom"})
        Me.cboUnits.Location = New System.Drawing.Point(170, 30)
        Me.cboUnits.Name = "cboUnits"
        Me.cboUnits.Size = New System.Drawing.Size(80, 21)
        Me.cboUnits.TabIndex = 8
        Me.cboUnits.Visible = False
        '
        'lblDisplayIntensity
        '
        Me.lblDisplayIntensity.AutoSize = True
        Me.lblDisplayIntensity.Location = New System.Drawing.Point(20, 105)
        Me.lblDisplayIntensity.Name = "lblDisplayIntensity"
        Me.lblDisplayIntensity.Size = New System.Drawing.Size(83, 13)
        Me.lblDisplayIntensity.TabIndex = 7
        Me.lblDisplayIntensity.Text = "Display Intensity"
        '
        'lblEngUnits
        '
        Me.lblEngUnits.AutoSize = True
        Me.lblEngUnits.Location = New System.Drawing.Point(170, 15)
        Me.lblEngUnits.Name = "lblEngUnits"
        Me.lblEngUnits.Size = New System.Drawing.Size(31, 13)
        Me.lblEngUnits.TabIndex = 6
        Me.lblEngUnits.Text = "Units"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(20, 60)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(69, 13)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "Small Display"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(20, 15)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(67, 13)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Main Display"
        '
        'cboDisplayIntensity
        '
        Me.cboDisplayIntensity.FormattingEnabled = True
        Me.cboDisplayIntensity.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8"})
        Me.cboDisplayIntensity.Location = New System.Drawing.Point(100, 110)
        Me.cboDisplayIntensity.Name = "cboDisplayIntensity"
        Me.cboDisplayIntensity.Size = New System.Drawing.Size(80, 21)
        Me.cboDisplayIntensity.TabIndex = 3
        '
        'cboSmallDisplay
        '
        Me.cboSmallDisplay.FormattingEnabled = True
        Me.cboSmallDisplay.Items.AddRange(New Object() {"None"})
        Me.cboSmallDisplay.Location = New System.Drawing.Point(20, 75)
        Me.cboSmallDisplay.Name = "cboSmallDisplay"
        Me.cboSmallDisplay.Size = New System.Drawing.Size(114, 21)
        Me.cboSmallDisplay.TabIndex = 1
        '
        'cboMainDisplay
        '
        Me.cboMainDisplay.FormattingEnabled = True
        Me.cboMainDisplay.Items.AddRange(New Object() {"None"})
        Me.cboMainDisplay.Location = New System.Drawing.Point(20, 30)
        Me.cboMainDisplay.Name = "cboMainDisplay"
        Me.cboMainDisplay.Size = New System.Drawing.Size(114, 21)
        Me.cboMainDisplay.TabIndex = 0
        '
        'panTempInType
        '
        Me.panTempInType.BackColor = System.Drawing.SystemColors.Control
        Me.panTempInType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panTempInType.Controls.Add(Me.radTCType)
        Me.panTempInType.Controls.Add(Me.radRTDType)
        Me.panTempInType.Controls.Add(Me.cboRTDType)
        Me.panTempInType.Controls.Add(Me.Label3)
        Me.panTempInType.Controls.Add(Me.cboDegC_F)
        Me.panTempInType.Controls.Add(Me.lblSensorType)
        Me.panTempInType.Controls.Add(Me.cboTCType)
        Me.panTempInType.Enabled = False
        Me.panTempInType.Location = New System.Drawing.Point(30, 25)
        Me.panTempInType.Name = "panTempInType"
        Me.panTempInType.Size = New System.Drawing.Size(140, 185)
        Me.panTempInType.TabIndex = 22
        Me.panTempInType.Visible = False
        '
        'radTCType
        '
        Me.radTCType.AutoSize = True
        Me.radTCType.Location = New System.Drawing.Point(25, 15)
        Me.radTCType.Name = "radTCType"
        Me.radTCType.Size = New System.Drawing.Size(93, 17)
        Me.radTCType.TabIndex = 9
        Me.radTCType.TabStop = True
        Me.radTCType.Text = "Thermocouple"
        Me.radTCType.UseVisualStyleBackColor = True
        '
        'radRTDType
        '
        Me.radRTDType.AutoSize = True
        Me.radRTDType.Location = New System.Drawing.Point(25, 45)
        Me.radRTDType.Name = "radRTDType"
        Me.radRTDType.Size = New System.Drawing.Size(48, 17)
        Me.radRTDType.TabIndex = 8
        Me.radRTDType.TabStop = True
        Me.radRTDType.Text = "RTD"
        Me.radRTDType.UseVisualStyleBackColor = True
        '
        'cboRTDType
        '
        Me.cboRTDType.FormattingEnabled = True
        Me.cboRTDType.Items.AddRange(New Object() {"None"})
        Me.cboRTDType.Location = New System.Drawing.Point(15, 95)
        Me.cboRTDType.Name = "cboRTDType"
        Me.cboRTDType.Size = New System.Drawing.Size(105, 21)
        Me.cboRTDType.TabIndex = 7
        Me.cboRTDType.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 125)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Degrees C or F"
        '
        'cboDegC_F
        '
        Me.cboDegC_F.FormattingEnabled = True
        Me.cboDegC_F.Items.AddRange(New Object() {"Degrees C", "Degrees F"})
        Me.cboDegC_F.Location = New System.Drawing.Point(15, 142)
        Me.cboDegC_F.Name = "cboDegC_F"
        Me.cboDegC_F.Size = New System.Drawing.Size(105, 21)
        Me.cboDegC_F.TabIndex = 5
        '
        'lblSensorType
        '
        Me.lblSensorType.AutoSize = True
        Me.lblSensorType.Location = New System.Drawing.Point(15, 75)
        Me.lblSensorType.Name = "lblSensorType"
        Me.lblSensorType.Size = New System.Drawing.Size(48, 13)
        Me.lblSensorType.TabIndex = 4
        Me.lblSensorType.Text = "TC Type"
        '
        'cboTCType
        '
        Me.cboTCType.FormattingEnabled = True
        Me.cboTCType.Items.AddRange(New Object() {"None"})
        Me.cboTCType.Location = New System.Drawing.Point(15, 95)
        Me.cboTCType.Name = "cboTCType"
        Me.cboTCType.Size = New System.Drawing.Size(105, 21)
        Me.cboTCType.TabIndex = 3
        Me.cboTCType.Visible = False
        '
        'panInfo
        '
        Me.panInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panInfo.Controls.Add(Me.txtSfwrID)
        Me.panInfo.Controls.Add(Me.Label25)
        Me.panInfo.Controls.Add(Me.txtSerNum)
        Me.panInfo.Controls.Add(Me.Label26)
        Me.panInfo.Controls.Add(Me.txtSfwrRev)
        Me.panInfo.Location = New System.Drawing.Point(195, 335)
        Me.panInfo.Name = "panInfo"
        Me.panInfo.Size = New System.Drawing.Size(280, 75)
        Me.panInfo.TabIndex = 33
        '
        'txtSfwrID
        '
        Me.txtSfwrID.Location = New System.Drawing.Point(120, 80)
        Me.txtSfwrID.Name = "txtSfwrID"
        Me.txtSfwrID.ReadOnly = True
        Me.txtSfwrID.Size = New System.Drawing.Size(110, 20)
        Me.txtSfwrID.TabIndex = 23
        Me.txtSfwrID.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(15, 65)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(73, 13)
        Me.Label25.TabIndex = 22
    End Sub
End Class
