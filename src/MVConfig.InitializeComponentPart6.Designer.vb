Partial Class MVConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MVConfig))
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape2})
        Me.ShapeContainer2.Size = New System.Drawing.Size(124, 157)
        Me.ShapeContainer2.TabIndex = 2
        Me.ShapeContainer2.TabStop = False
        '
        'LineShape2
        '
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 21
        Me.LineShape2.X2 = 99
        Me.LineShape2.Y1 = 68
        Me.LineShape2.Y2 = 68
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.Location = New System.Drawing.Point(150, 10)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(82, 13)
        Me.Label70.TabIndex = 36
        Me.Label70.Text = "Digital Inputs"
        '
        'panDigIn
        '
        Me.panDigIn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panDigIn.Location = New System.Drawing.Point(145, 20)
        Me.panDigIn.Name = "panDigIn"
        Me.panDigIn.Size = New System.Drawing.Size(125, 355)
        Me.panDigIn.TabIndex = 37
        '
        'Label205
        '
        Me.Label205.AutoSize = True
        Me.Label205.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label205.Location = New System.Drawing.Point(15, 10)
        Me.Label205.Name = "Label205"
        Me.Label205.Size = New System.Drawing.Size(87, 13)
        Me.Label205.TabIndex = 24
        Me.Label205.Text = "Function Keys"
        '
        'panFuncKey
        '
        Me.panFuncKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFuncKey.Location = New System.Drawing.Point(10, 20)
        Me.panFuncKey.Name = "panFuncKey"
        Me.panFuncKey.Size = New System.Drawing.Size(125, 150)
        Me.panFuncKey.TabIndex = 23
        '
        'AdvFeatures_2
        '
        Me.AdvFeatures_2.BackColor = System.Drawing.SystemColors.Control
        Me.AdvFeatures_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AdvFeatures_2.Controls.Add(Me.lblUserInput)
        Me.AdvFeatures_2.Controls.Add(Me.panUser)
        Me.AdvFeatures_2.Location = New System.Drawing.Point(4, 22)
        Me.AdvFeatures_2.Name = "AdvFeatures_2"
        Me.AdvFeatures_2.Size = New System.Drawing.Size(787, 464)
        Me.AdvFeatures_2.TabIndex = 4
        Me.AdvFeatures_2.Text = "User Input "
        '
        'lblUserInput
        '
        Me.lblUserInput.AutoSize = True
        Me.lblUserInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserInput.Location = New System.Drawing.Point(30, 9)
        Me.lblUserInput.Name = "lblUserInput"
        Me.lblUserInput.Size = New System.Drawing.Size(124, 16)
        Me.lblUserInput.TabIndex = 13
        Me.lblUserInput.Text = "PDxxx User Input"
        '
        'panUser
        '
        Me.panUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panUser.Controls.Add(Me.Label178)
        Me.panUser.Controls.Add(Me.Panel22)
        Me.panUser.Location = New System.Drawing.Point(15, 19)
        Me.panUser.Name = "panUser"
        Me.panUser.Size = New System.Drawing.Size(740, 435)
        Me.panUser.TabIndex = 12
        '
        'Label178
        '
        Me.Label178.AutoSize = True
        Me.Label178.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label178.Location = New System.Drawing.Point(480, 55)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(163, 13)
        Me.Label178.TabIndex = 32
        Me.Label178.Text = "Serial Communication Menu"
        '
        'Panel22
        '
        Me.Panel22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel22.Controls.Add(Me.TextBox11)
        Me.Panel22.Controls.Add(Me.Label191)
        Me.Panel22.Controls.Add(Me.ComboBox21)
        Me.Panel22.Controls.Add(Me.Label192)
        Me.Panel22.Controls.Add(Me.Label193)
        Me.Panel22.Controls.Add(Me.Label194)
        Me.Panel22.Controls.Add(Me.Label195)
        Me.Panel22.Controls.Add(Me.TextBox7)
        Me.Panel22.Controls.Add(Me.TextBox9)
        Me.Panel22.Controls.Add(Me.TextBox10)
        Me.Panel22.Location = New System.Drawing.Point(470, 65)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(250, 155)
        Me.Panel22.TabIndex = 31
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(135, 20)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(80, 20)
        Me.TextBox11.TabIndex = 25
        '
        'Label191
        '
        Me.Label191.AutoSize = True
        Me.Label191.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label191.Location = New System.Drawing.Point(35, 25)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(86, 13)
        Me.Label191.TabIndex = 22
        Me.Label191.Text = "Slave / Meter ID"
        '
        'ComboBox21
        '
        Me.ComboBox21.FormattingEnabled = True
        Me.ComboBox21.Location = New System.Drawing.Point(140, 70)
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox21.TabIndex = 21
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label192.Location = New System.Drawing.Point(25, 96)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(77, 13)
        Me.Label192.TabIndex = 20
        Me.Label192.Text = "Transmit Delay"
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label193.Location = New System.Drawing.Point(140, 95)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(74, 13)
        Me.Label193.TabIndex = 19
        Me.Label193.Text = "Byte Time Out"
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label194.Location = New System.Drawing.Point(140, 50)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(33, 13)
        Me.Label194.TabIndex = 18
        Me.Label194.Text = "Parity"
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label195.Location = New System.Drawing.Point(25, 55)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(58, 13)
        Me.Label195.TabIndex = 16
        Me.Label195.Text = "Baud Rate"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(140, 110)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(80, 20)
        Me.TextBox7.TabIndex = 13
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(25, 110)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(80, 20)
        Me.TextBox9.TabIndex = 11
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(25, 70)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(80, 20)
        Me.TextBox10.TabIndex = 10
        '
        'butGetMeterData
        '
        Me.butGetMeterData.Location = New System.Drawing.Point(510, 550)
        Me.butGetMeterData.Name = "butGetMeterData"
        Me.butGetMeterData.Size = New System.Drawing.Size(100, 23)
        Me.butGetMeterData.TabIndex = 4
        Me.butGetMeterData.Text = "Get Meter Data"
        Me.butGetMeterData.UseVisualStyleBackColor = True
        '
        'butSendMeterData
        '
        Me.butSendMeterData.Location = New System.Drawing.Point(620, 550)
        Me.butSendMeterData.Name = "butSendMeterData"
        Me.butSendMeterData.Size = New System.Drawing.Size(100, 23)
        Me.butSendMeterData.TabIndex = 5
        Me.butSendMeterData.Text = "Send Meter Data"
        Me.butSendMeterData.UseVisualStyleBackColor = True
        '
        'butExit
        '
        Me.butExit.Location = New System.Drawing.Point(730, 550)
        Me.butExit.Name = "butExit"
        Me.butExit.Size = New System.Drawing.Size(60, 23)
        Me.butExit.TabIndex = 6
        Me.butExit.Text = "Exit"
        Me.butExit.UseVisualStyleBackColor = True
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(10, 525)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(125, 50)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 9
        Me.picLogo.TabStop = False
        '
        'ttpConfig
        '
        Me.ttpConfig.IsBalloon = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(155, 537)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Data File "
        '
        'txtDataFileName
        '
        Me.txtDataFileName.Location = New System.Drawing.Point(210, 530)
        Me.txtDataFileName.Name = "txtDataFileName"
        Me.txtDataFileName.ReadOnly = True
        Me.txtDataFileName.Size = New System.Drawing.Size(280, 20)
        Me.txtDataFileName.TabIndex = 10
        '
        'PrintDialogMVConfig
        '
        Me.PrintDialogMVConfig.AllowSelection = True
        Me.PrintDialogMVConfig.Document = Me.PrintMVConfig
        Me.PrintDialogMVConfig.UseEXDialog = True
        '
        'txtGridDummy
        '
        Me.txtGridDummy.Enabled = False
        Me.txtGridDummy.Location = New System.Drawing.Point(680, 575)
        Me.txtGridDummy.Name = "txtGridDummy"
        Me.txtGridDummy.Size = New System.Drawing.Size(100, 20)
        Me.txtGridDummy.TabIndex = 12
        Me.txtGridDummy.Visible = False
        '
        'tmrStatusTO
        '
        Me.tmrStatusTO.Interval = 2000
        '
        'MVConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(815, 584)
        Me.Controls.Add(Me.txtGridDummy)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtDataFileName)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.butExit)
        Me.Controls.Add(Me.butSendMeterData)
        Me.Controls.Add(Me.butGetMeterData)
        Me.Controls.Add(Me.tabConfigure)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtConfigStatus)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MVConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MeterView Pro Configure"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tabConfigure.ResumeLayout(False)
        Me.Setup.ResumeLayout(False)
        Me.Setup.PerformLayout()
        Me.panSetup.ResumeLayout(False)
        Me.panSetup.PerformLayout()
        Me.panQuadMode.ResumeLayout(False)
        Me.panQuadMode.PerformLayout()
        Me.tabAoutScale.ResumeLayout(False)
        Me.tabCH1Scale.ResumeLayout(False)
        Me.tabCH1Scale.PerformLayout()
        Me.tabCH2Scale.ResumeLayout(False)
        Me.tabCH2Scale.PerformLayout()
        Me.tabCH3Scale.ResumeLayout(False)
        Me.tabCH3Scale.PerformLayout()
        Me.tabInputType.ResumeLayout(False)
        Me.tabCHAInput.ResumeLayout(False)
        Me.tabCHAInput.PerformLayout()
        Me.tabCHBInput.ResumeLayout(False)
        Me.tabCHBInput.PerformLayout()
        Me.panCHBRadTot.ResumeLayout(False)
        Me.panCHBRadTot.PerformLayout()
        Me.panLevel.ResumeLayout(False)
        Me.panLevel.PerformLayout()
        Me.panStrainInputType.ResumeLayout(False)
        Me.panStrainInputType.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.panProcessInType.ResumeLayout(False)
        Me.panProcessInType.PerformLayout()
        Me.panTotEnb.ResumeLayout(False)
        Me.panTotEnb.PerformLayout()
        Me.panTempDP.ResumeLayout(False)
        Me.panTempDP.PerformLayout()
        Me.panPulseInputType.ResumeLayout(False)
        Me.panPulseInputType.PerformLayout()
        Me.panManControl.ResumeLayout(False)
        Me.panManControl.PerformLayout()
        Me.panManRelays.ResumeLayout(False)
        Me.panManRelays.PerformLayout()
        Me.panManAout.ResumeLayout(False)
        Me.panManAout.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.panDisplay.ResumeLayout(False)
        Me.panDisplay.PerformLayout()
        Me.tabUnits.ResumeLayout(False)
        Me.tabCHAUnits.ResumeLayout(False)
        Me.tabCHAUnits.PerformLayout()
        Me.tabCHBUnits.ResumeLayout(False)
        Me.tabCHBUnits.PerformLayout()
        Me.tabCHCUnits.ResumeLayout(False)
        Me.tabCHCUnits.PerformLayout()
        Me.panTempInType.ResumeLayout(False)
        Me.panTempInType.PerformLayout()
        Me.panInfo.ResumeLayout(False)
        Me.panInfo.PerformLayout()
        Me.panAoutScale.ResumeLayout(False)
        Me.panAoutScale.PerformLayout()
        Me.Programming.ResumeLayout(False)
        Me.Programming.PerformLayout()
        Me.panProg.ResumeLayout(False)
        Me.panProg.PerformLayout()
        Me.tabKFactor.ResumeLayout(False)
        Me.tabCHAKFact.ResumeLayout(False)
        Me.tabCHAKFact.PerformLayout()
        Me.tabCHBKFact.ResumeLayout(False)
        Me.tabCHBKFact.PerformLayout()
        Me.tabDualTotalizer.ResumeLayout(False)
        Me.tabCHATotal.ResumeLayout(False)
        Me.tabCHATotal.PerformLayout()
        Me.tabCHBTotal.ResumeLayout(False)
        Me.tabCHBTotal.PerformLayout()
        Me.panKFactor.ResumeLayout(False)
        Me.panKFactor.PerformLayout()
        Me.panTotalizer.ResumeLayout(False)
        Me.panTotalizer.PerformLayout()
        Me.panScale.ResumeLayout(False)
        Me.panScale.PerformLayout()
        Me.tabDP.ResumeLayout(False)
        Me.tabCHBDP.ResumeLayout(False)
        Me.tabCHBDP.PerformLayout()
        Me.tacCHCDP.ResumeLayout(False)
        CType(Me.dgvPrimaryScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPV2Scale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPV2VScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDP.ResumeLayout(False)
        Me.panDP.PerformLayout()
        CType(Me.dgvPriVScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panExcel.ResumeLayout(False)
        Me.lblRelayTab.ResumeLayout(False)
        Me.tabRelays.ResumeLayout(False)
        Me.AdvFeatures.ResumeLayout(False)
        Me.AdvFeatures.PerformLayout()
        Me.panAdvProg.ResumeLayout(False)
        Me.panAdvProg.PerformLayout()
        Me.tabGenSettings.ResumeLayout(False)
        Me.tabCHBGenSet.ResumeLayout(False)
        Me.tabCHBGenSet.PerformLayout()
        Me.panSelectMenu.ResumeLayout(False)
        Me.panSelectMenu.PerformLayout()
        Me.tabFunction.ResumeLayout(False)
        Me.tabCHAFunction.ResumeLayout(False)
        Me.tabCHAFunction.PerformLayout()
        Me.tabCHBFunction.ResumeLayout(False)
        Me.tabCHBFunction.PerformLayout()
        Me.tabMath.ResumeLayout(False)
        Me.tabMath.PerformLayout()
        Me.tabMultiAout.ResumeLayout(False)
        Me.tabAOutCh1.ResumeLayout(False)
        Me.tabAOutCh1.PerformLayout()
        Me.tabAOutCh2.ResumeLayout(False)
        Me.tabAOutCh2.PerformLayout()
        Me.tabAOutCh3.ResumeLayout(False)
        Me.tabAOutCh3.PerformLayout()
        Me.panAoutControl.ResumeLayout(False)
        Me.panAoutControl.PerformLayout()
        Me.panFunction.ResumeLayout(False)
        Me.panFunction.PerformLayout()
        Me.panGenSettings.ResumeLayout(False)
        Me.panGenSettings.PerformLayout()
        Me.panUserMenu.ResumeLayout(False)
        Me.panUserMenu.PerformLayout()
        Me.tabBatchUpDn.ResumeLayout(False)
        Me.tabCHAUpDown.ResumeLayout(False)
        Me.panCHAGTotalUpDn.ResumeLayout(False)
        Me.panCHAGTotalUpDn.PerformLayout()
        Me.panCHATotalUpDn.ResumeLayout(False)
        Me.panCHATotalUpDn.PerformLayout()
        Me.tabCHBUpDown.ResumeLayout(False)
        Me.tabCHBGTotalUpDn.ResumeLayout(False)
        Me.tabCHBGTotalUpDn.PerformLayout()
        Me.tabCHBTotalUpDn.ResumeLayout(False)
        Me.tabCHBTotalUpDn.PerformLayout()
        Me.panBatchUpDn.ResumeLayout(False)
        Me.panGTotalUpDn.ResumeLayout(False)
        Me.panGTotalUpDn.PerformLayout()
        Me.panTotalUpDn.ResumeLayout(False)
        Me.panTotalUpDn.PerformLayout()
        Me.panAZPTSelect.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.AdvFeatures_2.ResumeLayout(False)
        Me.AdvFeatures_2.PerformLayout()
        Me.panUser.ResumeLayout(False)
        Me.panUser.PerformLayout()
        Me.Panel22.ResumeLayout(False)
        Me.Panel22.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
