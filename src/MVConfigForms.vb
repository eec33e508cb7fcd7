' Lays out one group of configuration controls in one of two hosts: a tab control (tabbed mode) or
' a plain panel. Each method takes the same useTabbed flag and picks the host. It places the host
' at fixed fractions of its parent panel and gets two scale factors from the host's current size
' divided by a fixed design size. It then multiplies design coordinates by those factors and adds
' the controls to the chosen host. The same control instances are used in both modes, so calling a
' method moves them into whichever host it picks; each host must already be sized before the call.
Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

#Region "Main Form Declarations"

#End Region

#Region "Main Form Methods"

    ''' <summary>
    ''' Places the totalizer and grand-totalizer controls on tabCHATotal or panTotalizer.
    ''' Controls.Add moves a control out of its previous parent, so calling this again with the
    ''' other flag moves all eight controls rather than copying them.
    ''' </summary>
    Public Sub add_total_tab(ByVal useTabbed As Boolean)
        Dim ctrlHeight As Single
        Dim ctrlWidth As Single

        ' Tabbed mode: the tab control is positioned inside panProg, and its page supplies the
        ' scale.
        If useTabbed = True Then
            ' The host is placed at fixed fractions of panProg's size, so it follows panProg when
            ' that panel is resized. The Double products are converted to the Integer coordinates
            ' that Point needs.
            tabDualTotalizer.Location = New Point(0.0423841059602649 * panProg.Width, 0.6896551724137931 * panProg.Height)

            ' Each scale factor is the page's actual size divided by its design size. For example,
            ' a page 1015.5 wide gives ctrlWidth = 1015.5 / 677 = 1.5. A page with zero size gives
            ' a factor of 0 and collapses every control below to zero size.
            ctrlHeight = CSng(tabCHATotal.Height / 98) 'magic number is height of tab page
            ctrlWidth = CSng(tabCHATotal.Width / 677) 'magic number is width of tab page

            ' Design coordinates are multiplied by the factors, and CInt rounds half to even. With
            ' ctrlWidth = 1.5, X = 37 * 1.5 = 55.5, which becomes 56. The total controls sit in
            ' the left columns (37, 153) and the grand-total controls in the right columns (414,
            ' 529). Both rows use the same two Y offsets.
            cboTotalTimeBase.Location = New Point(CInt(37 * ctrlWidth), CInt(24 * ctrlHeight))
            cboTotalTimeBase.Height = CInt(21 * ctrlHeight)
            cboTotalTimeBase.Width = CInt(100 * ctrlWidth)

            cboTotalResetMode.Location = New Point(CInt(153 * ctrlWidth), CInt(24 * ctrlHeight))
            cboTotalResetMode.Height = CInt(21 * ctrlHeight)
            cboTotalResetMode.Width = CInt(100 * ctrlWidth)

            txtTotalConvFact.Location = New Point(CInt(37 * ctrlWidth), CInt(69 * ctrlHeight))
            txtTotalConvFact.Height = CInt(20 * ctrlHeight)
            txtTotalConvFact.Width = CInt(100 * ctrlWidth)

            txtTotalDelay.Location = New Point(CInt(153 * ctrlWidth), CInt(69 * ctrlHeight))
            txtTotalDelay.Height = CInt(20 * ctrlHeight)
            txtTotalDelay.Width = CInt(100 * ctrlWidth)

            cboGTotalTimeBase.Location = New Point(CInt(414 * ctrlWidth), CInt(24 * ctrlHeight))
            cboGTotalTimeBase.Height = CInt(21 * ctrlHeight)
            cboGTotalTimeBase.Width = CInt(100 * ctrlWidth)

            cboGTotalResetMode.Location = New Point(CInt(529 * ctrlWidth), CInt(24 * ctrlHeight))
            cboGTotalResetMode.Height = CInt(21 * ctrlHeight)
            cboGTotalResetMode.Width = CInt(100 * ctrlWidth)

            txtGTotalConvFact.Location = New Point(CInt(414 * ctrlWidth), CInt(69 * ctrlHeight))
            txtGTotalConvFact.Height = CInt(20 * ctrlHeight)
            txtGTotalConvFact.Width = CInt(100 * ctrlWidth)

            txtGTotalDelay.Location = New Point(CInt(529 * ctrlWidth), CInt(69 * ctrlHeight))
            txtGTotalDelay.Height = CInt(20 * ctrlHeight)
            txtGTotalDelay.Width = CInt(100 * ctrlWidth)

            'Add the controls to the tab page.
            tabCHATotal.Controls.Add(cboTotalTimeBase)
            tabCHATotal.Controls.Add(cboTotalResetMode)
            tabCHATotal.Controls.Add(txtTotalConvFact)
            tabCHATotal.Controls.Add(txtTotalDelay)
            tabCHATotal.Controls.Add(cboGTotalTimeBase)
            tabCHATotal.Controls.Add(cboGTotalResetMode)
            tabCHATotal.Controls.Add(txtGTotalConvFact)
            tabCHATotal.Controls.Add(txtGTotalDelay)

            ' Only the tabbed branch hides the grand-total time base. The panel branch leaves that
            ' control's Visible value as it was.
            cboGTotalTimeBase.Visible = False
            ' Each branch writes its own label: lblCHATotResetMode on the tab page,
            ' lblTotResetMode on the panel.
            lblCHATotResetMode.Text = "Total Reset Mode"
        Else
            ' Panel mode places panTotalizer in panProg at a slightly different vertical fraction
            ' from the tab control.
            panTotalizer.Location = New Point(0.0423841059602649 * panProg.Width, 0.7011494252873564 * panProg.Height)

            ' The design size differs from the tab page's, so the same controls scale from
            ' different base numbers in this branch. The design offsets (35/150/420/535 and 30/75)
            ' are also different.
            ctrlHeight = CSng(panTotalizer.Height / 112) 'magic number is height of panel
            ctrlWidth = CSng(panTotalizer.Width / 685) 'magic number is width of panel

            cboTotalTimeBase.Location = New Point(CInt(35 * ctrlWidth), CInt(30 * ctrlHeight))
            cboTotalTimeBase.Height = CInt(20 * ctrlHeight)
            cboTotalTimeBase.Width = CInt(100 * ctrlWidth)

            cboTotalResetMode.Location = New Point(CInt(150 * ctrlWidth), CInt(30 * ctrlHeight))
            cboTotalResetMode.Height = CInt(20 * ctrlHeight)
            cboTotalResetMode.Width = CInt(100 * ctrlWidth)

            txtTotalConvFact.Location = New Point(CInt(35 * ctrlWidth), CInt(75 * ctrlHeight))
            txtTotalConvFact.Height = CInt(20 * ctrlHeight)
            txtTotalConvFact.Width = CInt(100 * ctrlWidth)

            txtTotalDelay.Location = New Point(CInt(150 * ctrlWidth), CInt(75 * ctrlHeight))
            txtTotalDelay.Height = CInt(20 * ctrlHeight)
            txtTotalDelay.Width = CInt(100 * ctrlWidth)

            cboGTotalTimeBase.Location = New Point(CInt(420 * ctrlWidth), CInt(30 * ctrlHeight))
            cboGTotalTimeBase.Height = CInt(20 * ctrlHeight)
            cboGTotalTimeBase.Width = CInt(100 * ctrlWidth)

            cboGTotalResetMode.Location = New Point(CInt(535 * ctrlWidth), CInt(30 * ctrlHeight))
            cboGTotalResetMode.Height = CInt(20 * ctrlHeight)
            cboGTotalResetMode.Width = CInt(100 * ctrlWidth)

            txtGTotalConvFact.Location = New Point(CInt(420 * ctrlWidth), CInt(75 * ctrlHeight))
            txtGTotalConvFact.Height = CInt(20 * ctrlHeight)
            txtGTotalConvFact.Width = CInt(100 * ctrlWidth)

            txtGTotalDelay.Location = New Point(CInt(535 * ctrlWidth), CInt(75 * ctrlHeight))
            txtGTotalDelay.Height = CInt(20 * ctrlHeight)
            txtGTotalDelay.Width = CInt(100 * ctrlWidth)

            'Add the controls to the panel.
            panTotalizer.Controls.Add(cboTotalTimeBase)
            panTotalizer.Controls.Add(cboTotalResetMode)
            panTotalizer.Controls.Add(txtTotalConvFact)
            panTotalizer.Controls.Add(txtTotalDelay)
            panTotalizer.Controls.Add(cboGTotalTimeBase)
            panTotalizer.Controls.Add(cboGTotalResetMode)
            panTotalizer.Controls.Add(txtGTotalConvFact)
            panTotalizer.Controls.Add(txtGTotalDelay)

            ' The label text is set after the controls are added. The order does not matter here,
            ' because the label is not one of the moved controls.
            lblTotResetMode.Text = "Total Reset Mode"
        End If
    End Sub

    ''' <summary>
    ''' Moves the three decimal-point combo boxes and their three labels onto tabCHADP or panDP.
    ''' Each host is positioned in panScale and scaled from its own design size.
    ''' </summary>
    Public Sub add_DP_tab(ByVal useTabbed As Boolean)
        Dim ctrlHeight As Single
        Dim ctrlWidth As Single

        If useTabbed = True Then
            ' The tab control's position is a fraction of panScale, not of the page it contains.
            tabDP.Location = New Point(0.3927007299270073 * panScale.Width, 0.2830188679245283 * panScale.Height)

            ' With a page 228 high, ctrlHeight = 2. cboGrandTotalDP then gets Top = 160 and Height
            ' = 42.
            ctrlHeight = CSng(tabCHADP.Height / 114)  'magic number is height of tab page
            ctrlWidth = CSng(tabCHADP.Width / 137)  'magic number is width of tab page

            cboRateDP.Location = New Point(CInt(57 * ctrlWidth), CInt(14 * ctrlHeight))
            cboRateDP.Height = CInt(21 * ctrlHeight)
            cboRateDP.Width = CInt(70 * ctrlWidth)

            cboTotalDP.Location = New Point(CInt(57 * ctrlWidth), CInt(46 * ctrlHeight))
            cboTotalDP.Height = CInt(21 * ctrlHeight)
            cboTotalDP.Width = CInt(70 * ctrlWidth)

            cboGrandTotalDP.Location = New Point(CInt(57 * ctrlWidth), CInt(80 * ctrlHeight))
            cboGrandTotalDP.Height = CInt(21 * ctrlHeight)
            cboGrandTotalDP.Width = CInt(70 * ctrlWidth)

            ' The labels sit at X 6–8, left of the combo boxes at X 57. Widths are 45 for the
            ' labels and 70 for the combos, which leaves a gap between them at any scale.
            lblDP1.Location = New Point(CInt(6 * ctrlWidth), CInt(18 * ctrlHeight))
            lblDP1.Height = CInt(13 * ctrlHeight)
            lblDP1.Width = CInt(45 * ctrlWidth)

            lblDP2.Location = New Point(CInt(6 * ctrlWidth), CInt(49 * ctrlHeight))
            lblDP2.Height = CInt(13 * ctrlHeight)
            lblDP2.Width = CInt(45 * ctrlWidth)

            ' lblDP3 is about twice as tall as the other two labels (27 against 13) and starts
            ' above its combo's Y.
            lblDP3.Location = New Point(CInt(8 * ctrlWidth), CInt(76 * ctrlHeight))
            lblDP3.Height = CInt(27 * ctrlHeight)
            lblDP3.Width = CInt(45 * ctrlWidth)

            ' The order of the adds only sets each control's index in the page's collection.
            ' Positions have already been set explicitly.
            tabCHADP.Controls.Add(cboRateDP)
            tabCHADP.Controls.Add(cboTotalDP)
            tabCHADP.Controls.Add(cboGrandTotalDP)
            tabCHADP.Controls.Add(lblDP1)
            tabCHADP.Controls.Add(lblDP2)
            tabCHADP.Controls.Add(lblDP3)
        Else
            ' Panel mode uses different panScale fractions and design size, so the offsets below
            ' change with them (60 instead of 57, 9 instead of 6).
            panDP.Location = New Point(0.291970802919708 * panScale.Width, 0.33962264150943394 * panScale.Height)

            ctrlHeight = CSng(panDP.Height / 121)  'magic number is height of panel
            ctrlWidth = CSng(panDP.Width / 142)  'magic number is width of panel

            cboRateDP.Location = New Point(CInt(60 * ctrlWidth), CInt(15 * ctrlHeight))
            cboRateDP.Height = CInt(21 * ctrlHeight)
            cboRateDP.Width = CInt(70 * ctrlWidth)

            cboTotalDP.Location = New Point(CInt(60 * ctrlWidth), CInt(47 * ctrlHeight))
            cboTotalDP.Height = CInt(21 * ctrlHeight)
            cboTotalDP.Width = CInt(70 * ctrlWidth)

            cboGrandTotalDP.Location = New Point(CInt(60 * ctrlWidth), CInt(81 * ctrlHeight))
            cboGrandTotalDP.Height = CInt(21 * ctrlHeight)
            cboGrandTotalDP.Width = CInt(70 * ctrlWidth)

            lblDP1.Location = New Point(CInt(9 * ctrlWidth), CInt(19 * ctrlHeight))
            lblDP1.Height = CInt(13 * ctrlHeight)
            lblDP1.Width = CInt(45 * ctrlWidth)

            lblDP2.Location = New Point(CInt(9 * ctrlWidth), CInt(50 * ctrlHeight))
            lblDP2.Height = CInt(13 * ctrlHeight)
            lblDP2.Width = CInt(45 * ctrlWidth)

            lblDP3.Location = New Point(CInt(9 * ctrlWidth), CInt(77 * ctrlHeight))
            lblDP3.Height = CInt(27 * ctrlHeight)
            lblDP3.Width = CInt(45 * ctrlWidth)

            panDP.Controls.Add(cboRateDP)
            panDP.Controls.Add(cboTotalDP)
            panDP.Controls.Add(cboGrandTotalDP)
            panDP.Controls.Add(lblDP1)
            panDP.Controls.Add(lblDP2)
            panDP.Controls.Add(lblDP3)
        End If
    End Sub

    ''' <summary>
    ''' Moves the input-type and totalizer-enable radio buttons. Tabbed mode uses two hosts
    ''' (tabCHAInput and panCHARadTot). Panel mode uses three panels, and each panel gets its own
    ''' scale factors.
    ''' </summary>
    Public Sub add_input_type_tab(ByVal useTabbed As Boolean)
        Dim ctrlHeight As Single
        Dim ctrlWidth As Single

        If useTabbed = True Then
            ' The tab control sits at a fixed fraction of panSetup.
            tabInputType.Location = New Point(0.03355704697986577 * panSetup.Width, 0.08045977011494253 * panSetup.Height)

            ' These factors apply only to the three input-type buttons on tabCHAInput. They are
            ' replaced further down before the totalizer buttons are placed.
            ctrlHeight = CSng(tabCHAInput.Height / 180)  'magic number is height of tab page
            ctrlWidth = CSng(tabCHAInput.Width / 132)  'magic number is width of tab page

            ' radPulseIn's design Y (45) lies between radCurrentInput (34) and radVoltageInput
            ' (57), so on the same page it overlaps both.
            radPulseIn.Location = New Point(CInt(24 * ctrlWidth), CInt(45 * ctrlHeight))
            radPulseIn.Height = CInt(17 * ctrlHeight)
            radPulseIn.Width = CInt(79 * ctrlWidth)

            tabCHAInput.Controls.Add(radPulseIn)

            radCurrentInput.Location = New Point(CInt(24 * ctrlWidth), CInt(34 * ctrlHeight))
            radCurrentInput.Height = CInt(17 * ctrlHeight)
            radCurrentInput.Width = CInt(83 * ctrlWidth)

            radVoltageInput.Location = New Point(CInt(24 * ctrlWidth), CInt(57 * ctrlHeight))
            radVoltageInput.Height = CInt(17 * ctrlHeight)
            radVoltageInput.Width = CInt(83 * ctrlWidth)

            tabCHAInput.Controls.Add(radCurrentInput)
            tabCHAInput.Controls.Add(radVoltageInput)

            ' The factors are recomputed from panCHARadTot. Reusing the tab page's factors would
            ' size the enable/disable buttons to the wrong container.
            ctrlHeight = CSng(panCHARadTot.Height / 53)  'magic number is height of panel
            ctrlWidth = CSng(panCHARadTot.Width / 98)  'magic number is width of panel

            radTotalEnable.Location = New Point(CInt(7 * ctrlWidth), CInt(3 * ctrlHeight))
            radTotalEnable.Height = CInt(17 * ctrlHeight)
            radTotalEnable.Width = CInt(80 * ctrlWidth)

            radTotalDisable.Location = New Point(CInt(7 * ctrlWidth), CInt(28 * ctrlHeight))
            radTotalDisable.Height = CInt(17 * ctrlHeight)
            radTotalDisable.Width = CInt(80 * ctrlWidth)

            panCHARadTot.Controls.Add(radTotalEnable)
            panCHARadTot.Controls.Add(radTotalDisable)
        Else
            ' Panel mode: the pulse button gets its own panel, with a scale from
            ' panPulseInputType's design size.
            panPulseInputType.Location = New Point(0.03355704697986577 * panSetup.Width, 0.05747126436781609 * panSetup.Height)

            ctrlHeight = CSng(panPulseInputType.Height / 75)  'magic number is height of panel
            ctrlWidth = CSng(panPulseInputType.Width / 139)  'magic number is width of panel

            radPulseIn.Location = New Point(CInt(24 * ctrlWidth), CInt(26 * ctrlHeight))
            radPulseIn.Height = CInt(17 * ctrlHeight)
            radPulseIn.Width = CInt(79 * ctrlWidth)

            panPulseInputType.Controls.Add(radPulseIn)

            ' panProcessInType is given exactly the same panSetup fractions as panPulseInputType,
            ' so both panels occupy the same spot.
            panProcessInType.Location = New Point(0.03355704697986577 * panSetup.Width, 0.05747126436781609 * panSetup.Height)

            ' This is a fresh scale for the current/voltage buttons. The previous panel's factors
            ' must not carry over.
            ctrlHeight = CSng(panProcessInType.Height / 86)  'magic number is height of panel
            ctrlWidth = CSng(panProcessInType.Width / 140)  'magic number is width of panel

            radCurrentInput.Location = New Point(CInt(25 * ctrlWidth), CInt(15 * ctrlHeight))
            radCurrentInput.Height = CInt(17 * ctrlHeight)
            radCurrentInput.Width = CInt(83 * ctrlWidth)

            radVoltageInput.Location = New Point(CInt(25 * ctrlWidth), CInt(46 * ctrlHeight))
            radVoltageInput.Height = CInt(17 * ctrlHeight)
            radVoltageInput.Width = CInt(83 * ctrlWidth)

            panProcessInType.Controls.Add(radCurrentInput)
            panProcessInType.Controls.Add(radVoltageInput)

            ' panTotEnb sits lower in panSetup than the two input-type panels.
            panTotEnb.Location = New Point(0.03355704697986577 * panSetup.Width, 0.2988505747126437 * panSetup.Height)

            ' panTotEnb's design size is 75 by 140. For example, a panel 150 high gives ctrlHeight
            ' = 2, which places radTotalDisable at Y = 80.
            ctrlHeight = CSng(panTotEnb.Height / 75)  'magic number is height of panel
            ctrlWidth = CSng(panTotEnb.Width / 140)  'magic number is width of panel

            radTotalEnable.Location = New Point(CInt(25 * ctrlWidth), CInt(10 * ctrlHeight))
            radTotalEnable.Height = CInt(17 * ctrlHeight)
            radTotalEnable.Width = CInt(80 * ctrlWidth)

            radTotalDisable.Location = New Point(CInt(25 * ctrlWidth), CInt(40 * ctrlHeight))
            radTotalDisable.Height = CInt(17 * ctrlHeight)
            radTotalDisable.Width = CInt(80 * ctrlWidth)

            panTotEnb.Controls.Add(radTotalEnable)
            panTotEnb.Controls.Add(radTotalDisable)
        End If
    End Sub

    ''' <summary>
    ''' Moves the function combo box, the exponent/diameter/length text boxes and the inch/cm check
    ''' box onto tabCHAFunction or panFunction. The steps after the branch apply in both modes.
    ''' </summary>
    Public Sub add_function_tab(ByVal useTabbed As Boolean)
        Dim ctrlHeight As Single
        Dim ctrlWidth As Single

        If useTabbed = True Then
            ' tabFunction is placed at a fraction of panSelectMenu, with a smaller vertical
            ' fraction than panFunction gets below.
            tabFunction.Location = New Point(0.05263157894736842 * panSelectMenu.Width, 0.02531645569620253 * panSelectMenu.Height)

            ctrlHeight = CSng(tabCHAFunction.Height / 108) 'magic number is height of tab page
            ctrlWidth = CSng(tabCHAFunction.Width / 157) 'magic number is width of tab page

            cboFunction.Location = New Point(CInt(18 * ctrlWidth), CInt(20 * ctrlHeight))
            cboFunction.Height = CInt(21 * ctrlHeight)
            cboFunction.Width = CInt(120 * ctrlWidth)

            ' txtExponent (X 73–138) and txtDiameter (X 58–108) share the same row and overlap
            ' horizontally.
            txtExponent.Location = New Point(CInt(73 * ctrlWidth), CInt(50 * ctrlHeight))
            txtExponent.Height = CInt(20 * ctrlHeight)
            txtExponent.Width = CInt(65 * ctrlWidth)

            txtDiameter.Location = New Point(CInt(58 * ctrlWidth), CInt(50 * ctrlHeight))
            txtDiameter.Height = CInt(20 * ctrlHeight)
            txtDiameter.Width = CInt(50 * ctrlWidth)

            txtLength.Location = New Point(CInt(58 * ctrlWidth), CInt(80 * ctrlHeight))
            txtLength.Height = CInt(20 * ctrlHeight)
            txtLength.Width = CInt(50 * ctrlWidth)

            ' chkInchCm sits right of the diameter/length boxes. It is 31 high, tall enough to
            ' span most of both rows.
            chkInchCm.Location = New Point(CInt(118 * ctrlWidth), CInt(55 * ctrlHeight))
            chkInchCm.Height = CInt(31 * ctrlHeight)
            chkInchCm.Width = CInt(32 * ctrlWidth)

            'Add the controls to the tab page.
            tabCHAFunction.Controls.Add(cboFunction)
            tabCHAFunction.Controls.Add(txtExponent)
            tabCHAFunction.Controls.Add(txtDiameter)
            tabCHAFunction.Controls.Add(txtLength)
            tabCHAFunction.Controls.Add(chkInchCm)

            ' The tabbed branch shows and enables tabFunction unconditionally. The panel branch
            ' does this only under the meter-type check below.
            tabFunction.Visible = True
            tabFunction.Enabled = True
        Else
            panFunction.Location = New Point(0.05263157894736842 * panSelectMenu.Width, 0.04810126582278481 * panSelectMenu.Height)

            ctrlHeight = CSng(panFunction.Height / 120) 'magic number is height of panel
            ctrlWidth = CSng(panFunction.Width / 165) 'magic number is width of panel

            ' The panel's design size is 120 by 165, so every offset here is a few units larger
            ' than in the tabbed branch.
            cboFunction.Location = New Point(CInt(20 * ctrlWidth), CInt(25 * ctrlHeight))
            cboFunction.Height = CInt(21 * ctrlHeight)
            cboFunction.Width = CInt(120 * ctrlWidth)

            txtExponent.Location = New Point(CInt(75 * ctrlWidth), CInt(55 * ctrlHeight))
            txtExponent.Height = CInt(20 * ctrlHeight)
            txtExponent.Width = CInt(65 * ctrlWidth)

            txtDiameter.Location = New Point(CInt(60 * ctrlWidth), CInt(55 * ctrlHeight))
            txtDiameter.Height = CInt(20 * ctrlHeight)
            txtDiameter.Width = CInt(50 * ctrlWidth)

            txtLength.Location = New Point(CInt(60 * ctrlWidth), CInt(85 * ctrlHeight))
            txtLength.Height = CInt(20 * ctrlHeight)
            txtLength.Width = CInt(50 * ctrlWidth)

            chkInchCm.Location = New Point(CInt(120 * ctrlWidth), CInt(60 * ctrlHeight))
            chkInchCm.Height = CInt(31 * ctrlHeight)
            chkInchCm.Width = CInt(32 * ctrlWidth)

            'Add the controls to the panel.
            panFunction.Controls.Add(cboFunction)
            panFunction.Controls.Add(txtExponent)
            panFunction.Controls.Add(txtDiameter)
            panFunction.Controls.Add(txtLength)
            panFunction.Controls.Add(chkInchCm)

            ' panFunction is shown and enabled only when MVUtilities_2.MeterType_TEMP() returns
            ' False. Otherwise its Visible and Enabled values are left untouched.
            If MVUtilities_2.MeterType_TEMP() = False Then
                panFunction.Visible = True
                panFunction.Enabled = True
            End If

        End If

        ' Both function combo boxes are disabled in either mode, including cboCHBFunction, which
        ' this method does not move.
        cboFunction.Enabled = False
        cboCHBFunction.Enabled = False
        ' This alignment is set after the branch, so it applies to chkInchCm in both hosts. The
        ' box sits at the bottom with the caption above it.
        chkInchCm.CheckAlign = ContentAlignment.BottomCenter
        chkInchCm.TextAlign = ContentAlignment.TopCenter
    End Sub

#End Region

End Class
