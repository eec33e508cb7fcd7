Partial Class MVConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'Label25
        '
        Me.Label25.Text = "Serial Number"
        Me.Label25.Visible = False
        '
        'txtSerNum
        '
        Me.txtSerNum.Location = New System.Drawing.Point(100, 60)
        Me.txtSerNum.Name = "txtSerNum"
        Me.txtSerNum.ReadOnly = True
        Me.txtSerNum.Size = New System.Drawing.Size(150, 20)
        Me.txtSerNum.TabIndex = 21
        Me.txtSerNum.Text = "ABCDEFGGGGGGGGGH"
        Me.txtSerNum.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(15, 25)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(93, 13)
        Me.Label26.TabIndex = 20
        Me.Label26.Text = "Firmware Revision"
        '
        'txtSfwrRev
        '
        Me.txtSfwrRev.Location = New System.Drawing.Point(145, 20)
        Me.txtSfwrRev.Name = "txtSfwrRev"
        Me.txtSfwrRev.ReadOnly = True
        Me.txtSfwrRev.Size = New System.Drawing.Size(105, 20)
        Me.txtSfwrRev.TabIndex = 0
        '
        'panAoutScale
        '
        Me.panAoutScale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panAoutScale.Controls.Add(Me.txtAoutOutput_2)
        Me.panAoutScale.Controls.Add(Me.txtAoutDisp_2)
        Me.panAoutScale.Controls.Add(Me.txtAoutOutput_1)
        Me.panAoutScale.Controls.Add(Me.txtAoutDisp_1)
        Me.panAoutScale.Controls.Add(Me.Label10)
        Me.panAoutScale.Controls.Add(Me.Label12)
        Me.panAoutScale.Controls.Add(Me.Label13)
        Me.panAoutScale.Controls.Add(Me.Label14)
        Me.panAoutScale.Controls.Add(Me.Label15)
        Me.panAoutScale.Controls.Add(Me.Label17)
        Me.panAoutScale.Location = New System.Drawing.Point(195, 165)
        Me.panAoutScale.Name = "panAoutScale"
        Me.panAoutScale.Size = New System.Drawing.Size(280, 115)
        Me.panAoutScale.TabIndex = 20
        '
        'txtAoutOutput_2
        '
        Me.txtAoutOutput_2.Location = New System.Drawing.Point(145, 77)
        Me.txtAoutOutput_2.Name = "txtAoutOutput_2"
        Me.txtAoutOutput_2.Size = New System.Drawing.Size(68, 20)
        Me.txtAoutOutput_2.TabIndex = 13
        '
        'txtAoutDisp_2
        '
        Me.txtAoutDisp_2.Location = New System.Drawing.Point(28, 79)
        Me.txtAoutDisp_2.Name = "txtAoutDisp_2"
        Me.txtAoutDisp_2.Size = New System.Drawing.Size(75, 20)
        Me.txtAoutDisp_2.TabIndex = 12
        '
        'txtAoutOutput_1
        '
        Me.txtAoutOutput_1.Location = New System.Drawing.Point(133, 31)
        Me.txtAoutOutput_1.Name = "txtAoutOutput_1"
        Me.txtAoutOutput_1.Size = New System.Drawing.Size(68, 20)
        Me.txtAoutOutput_1.TabIndex = 11
        '
        'txtAoutDisp_1
        '
        Me.txtAoutDisp_1.Location = New System.Drawing.Point(23, 31)
        Me.txtAoutDisp_1.Name = "txtAoutDisp_1"
        Me.txtAoutDisp_1.Size = New System.Drawing.Size(80, 20)
        Me.txtAoutDisp_1.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(130, 60)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Output 2 Value"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(130, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(78, 13)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Output 1 Value"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(25, 60)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 13)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "Display 2 Value"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(25, 15)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 13)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Display 1 Value"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(220, 80)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(28, 16)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "mA"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(220, 35)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(28, 16)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "mA"
        '
        'Programming
        '
        Me.Programming.BackColor = System.Drawing.SystemColors.Control
        Me.Programming.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Programming.Controls.Add(Me.lblProgTab)
        Me.Programming.Controls.Add(Me.panProg)
        Me.Programming.Location = New System.Drawing.Point(4, 22)
        Me.Programming.Name = "Programming"
        Me.Programming.Padding = New System.Windows.Forms.Padding(3)
        Me.Programming.Size = New System.Drawing.Size(787, 464)
        Me.Programming.TabIndex = 1
        Me.Programming.Text = "Programming"
        '
        'lblProgTab
        '
        Me.lblProgTab.AutoSize = True
        Me.lblProgTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgTab.Location = New System.Drawing.Point(30, 5)
        Me.lblProgTab.Name = "lblProgTab"
        Me.lblProgTab.Size = New System.Drawing.Size(146, 16)
        Me.lblProgTab.TabIndex = 9
        Me.lblProgTab.Text = "PDxxx Programming"
        '
        'panProg
        '
        Me.panProg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panProg.Controls.Add(Me.tabKFactor)
        Me.panProg.Controls.Add(Me.lblKFactor)
        Me.panProg.Controls.Add(Me.tabDualTotalizer)
        Me.panProg.Controls.Add(Me.lblTotalOpts)
        Me.panProg.Controls.Add(Me.lblScale)
        Me.panProg.Controls.Add(Me.panKFactor)
        Me.panProg.Controls.Add(Me.panTotalizer)
        Me.panProg.Controls.Add(Me.panScale)
        Me.panProg.Location = New System.Drawing.Point(15, 15)
        Me.panProg.Name = "panProg"
        Me.panProg.Size = New System.Drawing.Size(755, 435)
        Me.panProg.TabIndex = 8
        '
        'tabKFactor
        '
        Me.tabKFactor.Controls.Add(Me.tabCHAKFact)
        Me.tabKFactor.Controls.Add(Me.tabCHBKFact)
        Me.tabKFactor.Location = New System.Drawing.Point(445, 11)
        Me.tabKFactor.Name = "tabKFactor"
        Me.tabKFactor.SelectedIndex = 0
        Me.tabKFactor.Size = New System.Drawing.Size(110, 212)
        Me.tabKFactor.TabIndex = 32
        '
        'tabCHAKFact
        '
        Me.tabCHAKFact.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHAKFact.Controls.Add(Me.lblCHAMeterinUserCal)
        Me.tabCHAKFact.Controls.Add(Me.Label117)
        Me.tabCHAKFact.Controls.Add(Me.Label113)
        Me.tabCHAKFact.Controls.Add(Me.Label114)
        Me.tabCHAKFact.Location = New System.Drawing.Point(4, 22)
        Me.tabCHAKFact.Name = "tabCHAKFact"
        Me.tabCHAKFact.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCHAKFact.Size = New System.Drawing.Size(102, 186)
        Me.tabCHAKFact.TabIndex = 0
        Me.tabCHAKFact.Text = "Ch A"
        '
        'lblCHAMeterinUserCal
        '
        Me.lblCHAMeterinUserCal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCHAMeterinUserCal.Location = New System.Drawing.Point(19, 150)
        Me.lblCHAMeterinUserCal.Name = "lblCHAMeterinUserCal"
        Me.lblCHAMeterinUserCal.Size = New System.Drawing.Size(64, 28)
        Me.lblCHAMeterinUserCal.TabIndex = 44
        Me.lblCHAMeterinUserCal.Text = "Meter is in User Cal"
        Me.lblCHAMeterinUserCal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCHAMeterinUserCal.Visible = False
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(25, 98)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(47, 13)
        Me.Label117.TabIndex = 41
        Me.Label117.Text = "K Factor"
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(19, 50)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(18, 13)
        Me.Label113.TabIndex = 37
        Me.Label113.Text = "Or"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label114.Location = New System.Drawing.Point(9, 8)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(84, 13)
        Me.Label114.TabIndex = 36
        Me.Label114.Text = "Select to Use"
        '
        'tabCHBKFact
        '
        Me.tabCHBKFact.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHBKFact.Controls.Add(Me.lblCHBMeterinUserCal)
        Me.tabCHBKFact.Controls.Add(Me.Label115)
        Me.tabCHBKFact.Controls.Add(Me.Label83)
        Me.tabCHBKFact.Controls.Add(Me.radCHBSelKFactMode)
        Me.tabCHBKFact.Controls.Add(Me.radCHBSelScaleMode)
        Me.tabCHBKFact.Controls.Add(Me.Label84)
        Me.tabCHBKFact.Controls.Add(Me.txtCHBKFactor)
        Me.tabCHBKFact.Location = New System.Drawing.Point(4, 22)
        Me.tabCHBKFact.Name = "tabCHBKFact"
        Me.tabCHBKFact.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCHBKFact.Size = New System.Drawing.Size(102, 186)
        Me.tabCHBKFact.TabIndex = 1
        Me.tabCHBKFact.Text = "Ch B"
        '
        'lblCHBMeterinUserCal
        '
        Me.lblCHBMeterinUserCal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCHBMeterinUserCal.Location = New System.Drawing.Point(19, 150)
        Me.lblCHBMeterinUserCal.Name = "lblCHBMeterinUserCal"
        Me.lblCHBMeterinUserCal.Size = New System.Drawing.Size(64, 28)
        Me.lblCHBMeterinUserCal.TabIndex = 43
        Me.lblCHBMeterinUserCal.Text = "Meter is in User Cal"
        Me.lblCHBMeterinUserCal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCHBMeterinUserCal.Visible = False
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(25, 98)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(47, 13)
        Me.Label115.TabIndex = 40
        Me.Label115.Text = "K Factor"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(19, 50)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(18, 13)
        Me.Label83.TabIndex = 39
        Me.Label83.Text = "Or"
        '
        'radCHBSelKFactMode
        '
        Me.radCHBSelKFactMode.AutoSize = True
        Me.radCHBSelKFactMode.Location = New System.Drawing.Point(20, 68)
        Me.radCHBSelKFactMode.Name = "radCHBSelKFactMode"
        Me.radCHBSelKFactMode.Size = New System.Drawing.Size(65, 17)
        Me.radCHBSelKFactMode.TabIndex = 38
        Me.radCHBSelKFactMode.TabStop = True
        Me.radCHBSelKFactMode.Text = "K Factor"
        Me.radCHBSelKFactMode.UseVisualStyleBackColor = True
        '
        'radCHBSelScaleMode
        '
        Me.radCHBSelScaleMode.AutoSize = True
        Me.radCHBSelScaleMode.Location = New System.Drawing.Point(20, 29)
        Me.radCHBSelScaleMode.Name = "radCHBSelScaleMode"
        Me.radCHBSelScaleMode.Size = New System.Drawing.Size(52, 17)
        Me.radCHBSelScaleMode.TabIndex = 37
        Me.radCHBSelScaleMode.TabStop = True
        Me.radCHBSelScaleMode.Text = "Scale"
        Me.radCHBSelScaleMode.UseVisualStyleBackColor = True
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.Location = New System.Drawing.Point(9, 8)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(84, 13)
        Me.Label84.TabIndex = 36
        Me.Label84.Text = "Select to Use"
        '
        'txtCHBKFactor
        '
        Me.txtCHBKFactor.Location = New System.Drawing.Point(17, 114)
        Me.txtCHBKFactor.Name = "txtCHBKFactor"
        Me.txtCHBKFactor.Size = New System.Drawing.Size(67, 20)
        Me.txtCHBKFactor.TabIndex = 10
        '
        'lblKFactor
        '
        Me.lblKFactor.AutoSize = True
        Me.lblKFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKFactor.Location = New System.Drawing.Point(548, 11)
        Me.lblKFactor.Name = "lblKFactor"
        Me.lblKFactor.Size = New System.Drawing.Size(100, 13)
        Me.lblKFactor.TabIndex = 26
        Me.lblKFactor.Text = "Input Calibration"
        Me.lblKFactor.Visible = False
        '
        'tabDualTotalizer
        '
        Me.tabDualTotalizer.Controls.Add(Me.tabCHATotal)
        Me.tabDualTotalizer.Controls.Add(Me.tabCHBTotal)
        Me.tabDualTotalizer.Location = New System.Drawing.Point(85, 293)
        Me.tabDualTotalizer.Name = "tabDualTotalizer"
        Me.tabDualTotalizer.SelectedIndex = 0
        Me.tabDualTotalizer.Size = New System.Drawing.Size(685, 124)
        Me.tabDualTotalizer.TabIndex = 27
        '
        'tabCHATotal
        '
        Me.tabCHATotal.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHATotal.Controls.Add(Me.Label58)
        Me.tabCHATotal.Controls.Add(Me.Label59)
        Me.tabCHATotal.Controls.Add(Me.Label60)
        Me.tabCHATotal.Controls.Add(Me.Label61)
        Me.tabCHATotal.Controls.Add(Me.Label53)
        Me.tabCHATotal.Controls.Add(Me.Label54)
        Me.tabCHATotal.Controls.Add(Me.Label55)
        Me.tabCHATotal.Controls.Add(Me.lblCHATotResetMode)
        Me.tabCHATotal.Controls.Add(Me.Label57)
        Me.tabCHATotal.Controls.Add(Me.ShapeContainer3)
        Me.tabCHATotal.Location = New System.Drawing.Point(4, 22)
        Me.tabCHATotal.Name = "tabCHATotal"
        Me.tabCHATotal.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCHATotal.Size = New System.Drawing.Size(677, 98)
        Me.tabCHATotal.TabIndex = 0
        Me.tabCHATotal.Text = "Totalizer Options Chan A"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(629, 74)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(26, 13)
        Me.Label58.TabIndex = 26
        Me.Label58.Text = "Sec"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(529, 54)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(102, 13)
        Me.Label59.TabIndex = 25
        Me.Label59.Text = "G-Time Delay (Auto)"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(414, 54)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(106, 13)
        Me.Label60.TabIndex = 24
        Me.Label60.Text = "G-Total Conv. Factor"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(529, 9)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(103, 13)
        Me.Label61.TabIndex = 23
        Me.Label61.Text = "G-Total Reset Mode"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(253, 74)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(26, 13)
        Me.Label53.TabIndex = 17
        Me.Label53.Text = "Sec"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(153, 54)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(91, 13)
        Me.Label54.TabIndex = 16
        Me.Label54.Text = "Time Delay (Auto)"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(38, 54)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(95, 13)
        Me.Label55.TabIndex = 15
        Me.Label55.Text = "Total Conv. Factor"
        '
        'lblCHATotResetMode
        '
        Me.lblCHATotResetMode.AutoSize = True
        Me.lblCHATotResetMode.Location = New System.Drawing.Point(153, 9)
        Me.lblCHATotResetMode.Name = "lblCHATotResetMode"
        Me.lblCHATotResetMode.Size = New System.Drawing.Size(92, 13)
        Me.lblCHATotResetMode.TabIndex = 14
        Me.lblCHATotResetMode.Text = "Total Reset Mode"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(56, 9)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(57, 13)
        Me.Label57.TabIndex = 13
        Me.Label57.Text = "Time Base"
        '
        'ShapeContainer3
        '
        Me.ShapeContainer3.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer3.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer3.Name = "ShapeContainer3"
        Me.ShapeContainer3.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape3})
        Me.ShapeContainer3.Size = New System.Drawing.Size(671, 92)
        Me.ShapeContainer3.TabIndex = 2
        Me.ShapeContainer3.TabStop = False
        '
        'LineShape3
        '
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 332
        Me.LineShape3.X2 = 332
        Me.LineShape3.Y1 = 13
        Me.LineShape3.Y2 = 86
        '
        'tabCHBTotal
        '
        Me.tabCHBTotal.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHBTotal.Controls.Add(Me.Label76)
        Me.tabCHBTotal.Controls.Add(Me.Label77)
        Me.tabCHBTotal.Controls.Add(Me.Label78)
        Me.tabCHBTotal.Controls.Add(Me.Label79)
        Me.tabCHBTotal.Controls.Add(Me.txtCHBGTotalDelay)
        Me.tabCHBTotal.Controls.Add(Me.txtCHBGTotalConvFact)
        Me.tabCHBTotal.Controls.Add(Me.cboCHBGTotalResetMode)
        Me.tabCHBTotal.Controls.Add(Me.Label71)
        Me.tabCHBTotal.Controls.Add(Me.Label72)
        Me.tabCHBTotal.Controls.Add(Me.Label73)
        Me.tabCHBTotal.Controls.Add(Me.Label74)
        Me.tabCHBTotal.Controls.Add(Me.Label75)
        Me.tabCHBTotal.Controls.Add(Me.txtCHBTotalDelay)
        Me.tabCHBTotal.Controls.Add(Me.txtCHBTotalConvFact)
        Me.tabCHBTotal.Controls.Add(Me.cboCHBTotalResetMode)
        Me.tabCHBTotal.Controls.Add(Me.cboCHBTotalTimeBase)
        Me.tabCHBTotal.Controls.Add(Me.ShapeContainer4)
        Me.tabCHBTotal.Location = New System.Drawing.Point(4, 22)
        Me.tabCHBTotal.Name = "tabCHBTotal"
        Me.tabCHBTotal.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCHBTotal.Size = New System.Drawing.Size(677, 98)
        Me.tabCHBTotal.TabIndex = 1
        Me.tabCHBTotal.Text = "Totalizer Options Chan B"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(629, 74)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(26, 13)
        Me.Label76.TabIndex = 35
        Me.Label76.Text = "Sec"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(529, 54)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(102, 13)
        Me.Label77.TabIndex = 34
        Me.Label77.Text = "G-Time Delay (Auto)"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(414, 54)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(106, 13)
        Me.Label78.TabIndex = 33
        Me.Label78.Text = "G-Total Conv. Factor"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(529, 9)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(103, 13)
        Me.Label79.TabIndex = 32
        Me.Label79.Text = "G-Total Reset Mode"
        '
        'txtCHBGTotalDelay
        '
        Me.txtCHBGTotalDelay.Location = New System.Drawing.Point(529, 69)
        Me.txtCHBGTotalDelay.Name = "txtCHBGTotalDelay"
        Me.txtCHBGTotalDelay.Size = New System.Drawing.Size(100, 20)
        Me.txtCHBGTotalDelay.TabIndex = 30
        '
        'txtCHBGTotalConvFact
        '
        Me.txtCHBGTotalConvFact.Location = New System.Drawing.Point(414, 69)
        Me.txtCHBGTotalConvFact.Name = "txtCHBGTotalConvFact"
        Me.txtCHBGTotalConvFact.Size = New System.Drawing.Size(100, 20)
        Me.txtCHBGTotalConvFact.TabIndex = 29
        '
        'cboCHBGTotalResetMode
        '
        Me.cboCHBGTotalResetMode.FormattingEnabled = True
        Me.cboCHBGTotalResetMode.Items.AddRange(New Object() {"Auto", "Manual"})
        Me.cboCHBGTotalResetMode.Location = New System.Drawing.Point(529, 24)
        Me.cboCHBGTotalResetMode.Name = "cboCHBGTotalResetMode"
        Me.cboCHBGTotalResetMode.Size = New System.Drawing.Size(100, 21)
        Me.cboCHBGTotalResetMode.TabIndex = 28
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(253, 74)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(26, 13)
        Me.Label71.TabIndex = 26
        Me.Label71.Text = "Sec"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(153, 54)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(91, 13)
        Me.Label72.TabIndex = 25
        Me.Label72.Text = "Time Delay (Auto)"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(38, 54)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(95, 13)
        Me.Label73.TabIndex = 24
        Me.Label73.Text = "Total Conv. Factor"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(153, 9)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(92, 13)
        Me.Label74.TabIndex = 23
        Me.Label74.Text = "Total Reset Mode"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(56, 9)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(57, 13)
        Me.Label75.TabIndex = 22
        Me.Label75.Text = "Time Base"
        '
        'txtCHBTotalDelay
        '
        Me.txtCHBTotalDelay.Location = New System.Drawing.Point(153, 69)
        Me.txtCHBTotalDelay.Name = "txtCHBTotalDelay"
        Me.txtCHBTotalDelay.Size = New System.Drawing.Size(100, 20)
        Me.txtCHBTotalDelay.TabIndex = 21
        '
        'txtCHBTotalConvFact
        '
        Me.txtCHBTotalConvFact.Location = New System.Drawing.Point(37, 69)
        Me.txtCHBTotalConvFact.Name = "txtCHBTotalConvFact"
        Me.txtCHBTotalConvFact.Size = New System.Drawing.Size(100, 20)
        Me.txtCHBTotalConvFact.TabIndex = 20
        '
        'cboCHBTotalResetMode
        '
        Me.cboCHBTotalResetMode.FormattingEnabled = True
        Me.cboCHBTotalResetMode.Items.AddRange(New Object() {"Auto", "Manual"})
        Me.cboCHBTotalResetMode.Location = New System.Drawing.Point(153, 24)
        Me.cboCHBTotalResetMode.Name = "cboCHBTotalResetMode"
        Me.cboCHBTotalResetMode.Size = New System.Drawing.Size(100, 21)
        Me.cboCHBTotalResetMode.TabIndex = 19
        '
        'cboCHBTotalTimeBase
        '
        Me.cboCHBTotalTimeBase.FormattingEnabled = True
        Me.cboCHBTotalTimeBase.Items.AddRange(New Object() {"Seconds", "Minutes", "Hours", "Days"})
        Me.cboCHBTotalTimeBase.Location = New System.Drawing.Point(37, 24)
        Me.cboCHBTotalTimeBase.Name = "cboCHBTotalTimeBase"
        Me.cboCHBTotalTimeBase.Size = New System.Drawing.Size(100, 21)
        Me.cboCHBTotalTimeBase.TabIndex = 18
        '
        'ShapeContainer4
        '
        Me.ShapeContainer4.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer4.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer4.Name = "ShapeContainer4"
        Me.ShapeContainer4.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape4})
        Me.ShapeContainer4.Size = New System.Drawing.Size(671, 92)
        Me.ShapeContainer4.TabIndex = 36
        Me.ShapeContainer4.TabStop = False
        '
        'LineShape4
        '
        Me.LineShape4.Name = "LineShape4"
        Me.LineShape4.X1 = 332
        Me.LineShape4.X2 = 332
        Me.LineShape4.Y1 = 10
        Me.LineShape4.Y2 = 83
        '
        'lblTotalOpts
        '
        Me.lblTotalOpts.AutoSize = True
        Me.lblTotalOpts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalOpts.Location = New System.Drawing.Point(35, 295)
        Me.lblTotalOpts.Name = "lblTotalOpts"
        Me.lblTotalOpts.Size = New System.Drawing.Size(103, 13)
        Me.lblTotalOpts.TabIndex = 5
        Me.lblTotalOpts.Text = "Totalizer Options"
        Me.lblTotalOpts.Visible = False
        '
        'lblScale
        '
        Me.lblScale.AutoSize = True
        Me.lblScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScale.Location = New System.Drawing.Point(36, 11)
        Me.lblScale.Name = "lblScale"
        Me.lblScale.Size = New System.Drawing.Size(81, 13)
        Me.lblScale.TabIndex = 9
        Me.lblScale.Text = "Scale Values"
        Me.lblScale.Visible = False
        '
        'panKFactor
        '
        Me.panKFactor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panKFactor.Controls.Add(Me.txtKFactor)
        Me.panKFactor.Controls.Add(Me.radSelKFactMode)
        Me.panKFactor.Controls.Add(Me.radSelScaleMode)
        Me.panKFactor.Controls.Add(Me.lblMeterinUserCal)
        Me.panKFactor.Controls.Add(Me.Label116)
        Me.panKFactor.Controls.Add(Me.Label112)
        Me.panKFactor.Controls.Add(Me.Label111)
        Me.panKFactor.Enabled = False
        Me.panKFactor.Location = New System.Drawing.Point(629, 3)
        Me.panKFactor.Name = "panKFactor"
        Me.panKFactor.Size = New System.Drawing.Size(110, 198)
        Me.panKFactor.TabIndex = 25
        Me.panKFactor.Visible = False
        '
        'txtKFactor
        '
        Me.txtKFactor.Location = New System.Drawing.Point(17, 124)
        Me.txtKFactor.Name = "txtKFactor"
        Me.txtKFactor.Size = New System.Drawing.Size(73, 20)
        Me.txtKFactor.TabIndex = 45
        '
        'radSelKFactMode
        '
        Me.radSelKFactMode.AutoSize = True
        Me.radSelKFactMode.Location = New System.Drawing.Point(15, 68)
        Me.radSelKFactMode.Name = "radSelKFactMode"
        Me.radSelKFactMode.Size = New System.Drawing.Size(65, 17)
        Me.radSelKFactMode.TabIndex = 44
        Me.radSelKFactMode.TabStop = True
        Me.radSelKFactMode.Text = "K Factor"
        Me.radSelKFactMode.UseVisualStyleBackColor = True
        '
        'radSelScaleMode
        '
        Me.radSelScaleMode.AutoSize = True
        Me.radSelScaleMode.Location = New System.Drawing.Point(15, 32)
        Me.radSelScaleMode.Name = "radSelScaleMode"
        Me.radSelScaleMode.Size = New System.Drawing.Size(52, 17)
        Me.radSelScaleMode.TabIndex = 43
        Me.radSelScaleMode.TabStop = True
        Me.radSelScaleMode.Text = "Scale"
        Me.radSelScaleMode.UseVisualStyleBackColor = True
        '
        'lblMeterinUserCal
        '
        Me.lblMeterinUserCal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeterinUserCal.Location = New System.Drawing.Point(19, 158)
        Me.lblMeterinUserCal.Name = "lblMeterinUserCal"
        Me.lblMeterinUserCal.Size = New System.Drawing.Size(64, 28)
        Me.lblMeterinUserCal.TabIndex = 42
        Me.lblMeterinUserCal.Text = "Meter is in User Cal"
        Me.lblMeterinUserCal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMeterinUserCal.Visible = False
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(25, 98)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(47, 13)
        Me.Label116.TabIndex = 41
        Me.Label116.Text = "K Factor"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(24, 52)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(18, 13)
        Me.Label112.TabIndex = 35
        Me.Label112.Text = "Or"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label111.Location = New System.Drawing.Point(12, 11)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(84, 13)
        Me.Label111.TabIndex = 32
        Me.Label111.Text = "Select to Use"
        '
        'panTotalizer
        '
        Me.panTotalizer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panTotalizer.Controls.Add(Me.txtGTotalDelay)
        Me.panTotalizer.Controls.Add(Me.txtGTotalConvFact)
        Me.panTotalizer.Controls.Add(Me.txtTotalDelay)
        Me.panTotalizer.Controls.Add(Me.txtTotalConvFact)
        Me.panTotalizer.Controls.Add(Me.cboGTotalResetMode)
        Me.panTotalizer.Controls.Add(Me.cboGTotalTimeBase)
        Me.panTotalizer.Controls.Add(Me.cboTotalResetMode)
        Me.panTotalizer.Controls.Add(Me.cboTotalTimeBase)
        Me.panTotalizer.Controls.Add(Me.Label63)
        Me.panTotalizer.Controls.Add(Me.Label46)
        Me.panTotalizer.Controls.Add(Me.Label47)
        Me.panTotalizer.Controls.Add(Me.Label48)
        Me.panTotalizer.Controls.Add(Me.Label50)
        Me.panTotalizer.Controls.Add(Me.Label41)
        Me.panTotalizer.Controls.Add(Me.Label42)
        Me.panTotalizer.Controls.Add(Me.Label43)
        Me.panTotalizer.Controls.Add(Me.lblTotResetMode)
        Me.panTotalizer.Controls.Add(Me.Label45)
        Me.panTotalizer.Controls.Add(Me.ShapeContainer1)
        Me.panTotalizer.Enabled = False
        Me.panTotalizer.Location = New System.Drawing.Point(32, 306)
        Me.panTotalizer.Name = "panTotalizer"
        Me.panTotalizer.Size = New System.Drawing.Size(685, 112)
        Me.panTotalizer.TabIndex = 5
        Me.panTotalizer.Visible = False
        '
        'txtGTotalDelay
        '
        Me.txtGTotalDelay.Location = New System.Drawing.Point(537, 77)
        Me.txtGTotalDelay.Name = "txtGTotalDelay"
        Me.txtGTotalDelay.Size = New System.Drawing.Size(100, 20)
        Me.txtGTotalDelay.TabIndex = 39
        '
        'txtGTotalConvFact
        '
        Me.txtGTotalConvFact.Location = New System.Drawing.Point(422, 77)
        Me.txtGTotalConvFact.Name = "txtGTotalConvFact"
        Me.txtGTotalConvFact.Size = New System.Drawing.Size(100, 20)
        Me.txtGTotalConvFact.TabIndex = 38
        '
        'txtTotalDelay
        '
        Me.txtTotalDelay.Location = New System.Drawing.Point(153, 77)
        Me.txtTotalDelay.Name = "txtTotalDelay"
        Me.txtTotalDelay.Size = New System.Drawing.Size(100, 20)
        Me.txtTotalDelay.TabIndex = 37
        '
        'txtTotalConvFact
        '
        Me.txtTotalConvFact.Location = New System.Drawing.Point(35, 76)
        Me.txtTotalConvFact.Name = "txtTotalConvFact"
        Me.txtTotalConvFact.Size = New System.Drawing.Size(100, 20)
        Me.txtTotalConvFact.TabIndex = 36
        '
        'cboGTotalResetMode
        '
        Me.cboGTotalResetMode.FormattingEnabled = True
        Me.cboGTotalResetMode.Items.AddRange(New Object() {"Auto", "Manual"})
        Me.cboGTotalResetMode.Location = New System.Drawing.Point(538, 31)
        Me.cboGTotalResetMode.Name = "cboGTotalResetMode"
        Me.cboGTotalResetMode.Size = New System.Drawing.Size(91, 21)
        Me.cboGTotalResetMode.TabIndex = 35
        '
        'cboGTotalTimeBase
        '
        Me.cboGTotalTimeBase.FormattingEnabled = True
        Me.cboGTotalTimeBase.Items.AddRange(New Object() {"Seconds", "Minutes", "Hours", "Days"})
        Me.cboGTotalTimeBase.Location = New System.Drawing.Point(418, 31)
        Me.cboGTotalTimeBase.Name = "cboGTotalTimeBase"
        Me.cboGTotalTimeBase.Size = New System.Drawing.Size(91, 21)
        Me.cboGTotalTimeBase.TabIndex = 34
        '
        'cboTotalResetMode
        '
        Me.cboTotalResetMode.FormattingEnabled = True
        Me.cboTotalResetMode.Items.AddRange(New Object() {"Auto", "Manual"})
        Me.cboTotalResetMode.Location = New System.Drawing.Point(153, 28)
        Me.cboTotalResetMode.Name = "cboTotalResetMode"
        Me.cboTotalResetMode.Size = New System.Drawing.Size(91, 21)
        Me.cboTotalResetMode.TabIndex = 33
        '
        'cboTotalTimeBase
        '
        Me.cboTotalTimeBase.FormattingEnabled = True
        Me.cboTotalTimeBase.Items.AddRange(New Object() {"Seconds", "Minutes", "Hours", "Days"})
        Me.cboTotalTimeBase.Location = New System.Drawing.Point(35, 28)
        Me.cboTotalTimeBase.Name = "cboTotalTimeBase"
        Me.cboTotalTimeBase.Size = New System.Drawing.Size(91, 21)
        Me.cboTotalTimeBase.TabIndex = 32
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(420, 15)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(95, 13)
        Me.Label63.TabIndex = 31
        Me.Label63.Text = "G-Total Time Base"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(635, 80)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(26, 13)
        Me.Label46.TabIndex = 30
        Me.Label46.Text = "Sec"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(535, 60)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(102, 13)
        Me.Label47.TabIndex = 29
        Me.Label47.Text = "G-Time Delay (Auto)"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(420, 60)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(106, 13)
        Me.Label48.TabIndex = 28
        Me.Label48.Text = "G-Total Conv. Factor"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(535, 15)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(103, 13)
        Me.Label50.TabIndex = 27
        Me.Label50.Text = "G-Total Reset Mode"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(250, 80)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(26, 13)
        Me.Label41.TabIndex = 22
        Me.Label41.Text = "Sec"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(150, 60)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(91, 13)
        Me.Label42.TabIndex = 21
        Me.Label42.Text = "Time Delay (Auto)"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(35, 60)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(95, 13)
        Me.Label43.TabIndex = 20
        Me.Label43.Text = "Total Conv. Factor"
        '
        'lblTotResetMode
        '
        Me.lblTotResetMode.AutoSize = True
        Me.lblTotResetMode.Location = New System.Drawing.Point(150, 15)
        Me.lblTotResetMode.Name = "lblTotResetMode"
        Me.lblTotResetMode.Size = New System.Drawing.Size(92, 13)
        Me.lblTotResetMode.TabIndex = 19
        Me.lblTotResetMode.Text = "Total Reset Mode"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(35, 15)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(84, 13)
        Me.Label45.TabIndex = 18
        Me.Label45.Text = "Total Time Base"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(683, 110)
        Me.ShapeContainer1.TabIndex = 3
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape1
        '
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 337
        Me.LineShape1.X2 = 337
        Me.LineShape1.Y1 = 19
        Me.LineShape1.Y2 = 92
        '
        'panScale
        '
        Me.panScale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panScale.Controls.Add(Me.lblDP)
        Me.panScale.Controls.Add(Me.tabDP)
        Me.panScale.Controls.Add(Me.lblCHBNumbPoints)
        Me.panScale.Controls.Add(Me.cboNumCHBPoints)
        Me.panScale.Controls.Add(Me.dgvPrimaryScale)
        Me.panScale.Controls.Add(Me.dgvPV2Scale)
        Me.panScale.Controls.Add(Me.dgvPV2VScale)
        Me.panScale.Controls.Add(Me.panDP)
        Me.panScale.Controls.Add(Me.dgvPriVScale)
        Me.panScale.Controls.Add(Me.lblPV2NumbPoints)
        Me.panScale.Controls.Add(Me.lblPV2Scale)
        Me.panScale.Controls.Add(Me.lblPriScale)
        Me.panScale.Controls.Add(Me.cboNumPV2Points)
        Me.panScale.Controls.Add(Me.lblPVRateNumbPoints)
        Me.panScale.Controls.Add(Me.cboNumPriPoints)
        Me.panScale.Controls.Add(Me.panExcel)
        Me.panScale.Location = New System.Drawing.Point(32, 20)
        Me.panScale.Name = "panScale"
        Me.panScale.Size = New System.Drawing.Size(685, 265)
        Me.panScale.TabIndex = 8
        '
        'lblDP
        '
        Me.lblDP.AutoSize = True
        Me.lblDP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDP.Location = New System.Drawing.Point(247, 75)
        Me.lblDP.Name = "lblDP"
        Me.lblDP.Size = New System.Drawing.Size(85, 13)
        Me.lblDP.TabIndex = 30
        Me.lblDP.Text = "Decimal Point"
        '
        'tabDP
        '
        Me.tabDP.Controls.Add(Me.tabCHADP)
        Me.tabDP.Controls.Add(Me.tabCHBDP)
        Me.tabDP.Controls.Add(Me.tacCHCDP)
        Me.tabDP.Location = New System.Drawing.Point(330, 62)
        Me.tabDP.Name = "tabDP"
        Me.tabDP.SelectedIndex = 0
        Me.tabDP.Size = New System.Drawing.Size(145, 140)
        Me.tabDP.TabIndex = 33
        '
        'tabCHADP
        '
        Me.tabCHADP.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHADP.Location = New System.Drawing.Point(4, 22)
        Me.tabCHADP.Name = "tabCHADP"
        Me.tabCHADP.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCHADP.Size = New System.Drawing.Size(137, 114)
        Me.tabCHADP.TabIndex = 0
        Me.tabCHADP.Text = "Ch-A"
        '
        'tabCHBDP
        '
        Me.tabCHBDP.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHBDP.Controls.Add(Me.lblCHBDP3)
        Me.tabCHBDP.Controls.Add(Me.lblCHBDP2)
        Me.tabCHBDP.Controls.Add(Me.lblCHBDP1)
        Me.tabCHBDP.Controls.Add(Me.cboCHBRateDP)
        Me.tabCHBDP.Controls.Add(Me.cboCHBGrandTotalDP)
        Me.tabCHBDP.Controls.Add(Me.cboCHBTotalDP)
        Me.tabCHBDP.Location = New System.Drawing.Point(4, 22)
        Me.tabCHBDP.Name = "tabCHBDP"
        Me.tabCHBDP.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCHBDP.Size = New System.Drawing.Size(137, 114)
        Me.tabCHBDP.TabIndex = 1
        Me.tabCHBDP.Text = "Ch-B"
        '
        'lblCHBDP3
        '
        Me.lblCHBDP3.Location = New System.Drawing.Point(8, 76)
        Me.lblCHBDP3.Name = "lblCHBDP3"
        Me.lblCHBDP3.Size = New System.Drawing.Size(45, 27)
        Me.lblCHBDP3.TabIndex = 11
        Me.lblCHBDP3.Text = "Grand Total"
        Me.lblCHBDP3.Visible = False
        '
        'lblCHBDP2
        '
        Me.lblCHBDP2.AutoSize = True
        Me.lblCHBDP2.Location = New System.Drawing.Point(6, 49)
        Me.lblCHBDP2.Name = "lblCHBDP2"
        Me.lblCHBDP2.Size = New System.Drawing.Size(31, 13)
        Me.lblCHBDP2.TabIndex = 10
        Me.lblCHBDP2.Text = "Total"
        Me.lblCHBDP2.Visible = False
        '
        'lblCHBDP1
        '
        Me.lblCHBDP1.AutoSize = True
        Me.lblCHBDP1.Location = New System.Drawing.Point(6, 18)
        Me.lblCHBDP1.Name = "lblCHBDP1"
        Me.lblCHBDP1.Size = New System.Drawing.Size(30, 13)
        Me.lblCHBDP1.TabIndex = 9
        Me.lblCHBDP1.Text = "Rate"
        '
        'cboCHBRateDP
        '
        Me.cboCHBRateDP.FormattingEnabled = True
        Me.cboCHBRateDP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})
        Me.cboCHBRateDP.Location = New System.Drawing.Point(57, 14)
        Me.cboCHBRateDP.Name = "cboCHBRateDP"
        Me.cboCHBRateDP.Size = New System.Drawing.Size(70, 21)
        Me.cboCHBRateDP.TabIndex = 8
        '
        'cboCHBGrandTotalDP
        '
        Me.cboCHBGrandTotalDP.Enabled = False
        Me.cboCHBGrandTotalDP.FormattingEnabled = True
        Me.cboCHBGrandTotalDP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})
        Me.cboCHBGrandTotalDP.Location = New System.Drawing.Point(57, 80)
        Me.cboCHBGrandTotalDP.Name = "cboCHBGrandTotalDP"
        Me.cboCHBGrandTotalDP.Size = New System.Drawing.Size(70, 21)
        Me.cboCHBGrandTotalDP.TabIndex = 6
        Me.cboCHBGrandTotalDP.Visible = False
        '
        'cboCHBTotalDP
        '
        Me.cboCHBTotalDP.Enabled = False
        Me.cboCHBTotalDP.FormattingEnabled = True
        Me.cboCHBTotalDP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})
        Me.cboCHBTotalDP.Location = New System.Drawing.Point(57, 46)
        Me.cboCHBTotalDP.Name = "cboCHBTotalDP"
        Me.cboCHBTotalDP.Size = New System.Drawing.Size(70, 21)
        Me.cboCHBTotalDP.TabIndex = 4
        Me.cboCHBTotalDP.Visible = False
        '
        'tacCHCDP
        '
        Me.tacCHCDP.BackColor = System.Drawing.SystemColors.Control
        Me.tacCHCDP.Controls.Add(Me.cboCHCDP)
        Me.tacCHCDP.Location = New System.Drawing.Point(4, 22)
        Me.tacCHCDP.Name = "tacCHCDP"
        Me.tacCHCDP.Size = New System.Drawing.Size(137, 114)
        Me.tacCHCDP.TabIndex = 2
        Me.tacCHCDP.Text = "Ch-C"
        '
        'cboCHCDP
        '
        Me.cboCHCDP.FormattingEnabled = True
        Me.cboCHCDP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})

    End Sub

End Class
