' Lays out the meter configuration form for the current meter type, option flags and relay count,
' so that only the controls suited to the selected hardware are shown. It works in one pass. First
' it sets the tab pages and section headings. Then it hides and disables most type-specific
' panels, tabs and labels and puts shared panels at default positions. Finally a chain of
' meter-type tests turns the matching controls back on and moves them, and each branch of that
' chain also calls set_GenSettings_frame. Positions and sizes are fractions of the parent panel's
' height or width, so the layout follows the form's size.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Runtime.InteropServices

Partial Module MVUtilities
	
	''' <summary>
	''' Reads RelayCount, Meter_Options, the MeterType_* tests, the ActiveData frames and the text
	''' of MVStartup.cboMeterType, so these must already hold the new meter's values before it runs.
	''' Most controls are reset near the top of each call. As a result, the outcome depends mainly
	''' on the current type rather than on the one shown before. Later assignments overwrite earlier
	''' ones, so the order of the blocks decides the final position of shared panels.
	''' </summary>
	Public Sub fix_dependencies()
		
        ' Meter Hardware Features

        'fix setup cmd tab

        If RelayCount = 8 Then
            ' The second relay page is shown only when RelayCount is exactly 8; any other count,
            ' including 0, removes it. The Contains checks keep the page from being added twice or
            ' removed when it is absent.
            If MVConfig.tabRelays.TabPages.Contains(RelayTab5_8) = False Then
                MVConfig.tabRelays.TabPages.Add(RelayTab5_8)
            End If
        Else
            If MVConfig.tabRelays.TabPages.Contains(RelayTab5_8) Then
                MVConfig.tabRelays.TabPages.Remove(RelayTab5_8)
            End If
        End If

        'fix setup for removal of Advanced TAB

        'no over ride based on options 2010-06-09
        MVConfig.tabConfigure.TabPages.Remove(AdvTab_2) '2011-01-18

        'remove this except for r25 controllers
        If MVConfig.tabConfigure.TabPages.Contains(ProgTab) = False Then
            ' ProgTab is restored on every call because the temperature branch further down
            ' removes it. Without this step, switching from a temperature meter to another type
            ' would leave the programming page missing. Add appends the page after any pages
            ' already present. AdvTab_2, just above, is removed on every call and is not added
            ' back anywhere in this routine.
            MVConfig.tabConfigure.TabPages.Add(ProgTab)
        End If

        'set tabs
        MVConfig.lblSetupTab.Text = MVStartup.cboMeterType.Text & " Setup"  ' 2011-02-10 use menu _ text instead of title _ code 
        ' Each section heading is the meter-type combo text plus a suffix. For example, a combo
        ' entry "Rate" gives "Rate Programming" and "Rate Advanced Features".
        MVConfig.lblProgTab.Text = MVStartup.cboMeterType.Text & " Programming"
        MVConfig.lblAdvancedTab.Text = MVStartup.cboMeterType.Text & " Advanced Features"
		
		MVConfig.lblUserInput.Text = MVStartup.cboMeterType.Text & " User Input" '2011-10-04
		
		'turn off all tab and panel entries

        MVConfig.tabInputType.Visible = False
        ' Start of the reset block. Every control hidden or disabled from here to the type chain
        ' is shown again only by the branches that need it. A new type-specific control therefore
        ' has to be hidden here as well, or it stays visible after the user switches to a type
        ' that does not use it.
        MVConfig.tabInputType.Enabled = False
		
		'batch quad mode flag
        MVConfig.panQuadMode.Visible = False
        MVConfig.panQuadMode.Enabled = False
		
		'remove process input types
        MVConfig.panProcessInType.Visible = False
        MVConfig.panProcessInType.Enabled = False '2011-01-28
		MVConfig.lblTempIn.Visible = False 'notice we turn off the temp type label here too

        'remove pulse input type
        MVConfig.panPulseInputType.Visible = False
        MVConfig.panPulseInputType.Enabled = False

        'remove temp input type
        MVConfig.panTempInType.Visible = False
        MVConfig.panTempInType.Enabled = False
		
		'remove strain input

        MVConfig.panStrainInputType.Visible = False
        MVConfig.panStrainInputType.Enabled = False
		
		'reverse turn off setup panels
        MVConfig.panTotEnb.Visible = False
        MVConfig.panTotEnb.Enabled = False
        MVConfig.lblTotalizer.Visible = False
		
		'remove temp dp

        MVConfig.panTempDP.Visible = False
        MVConfig.panTempDP.Enabled = False
        MVConfig.lblTempDP.Visible = False
        
        'remove level

        MVConfig.panLevel.Visible = False
        MVConfig.panLevel.Enabled = False
        MVConfig.lblLevel.Visible = False
		
		'remove PTSelect
        MVConfig.panAZPTSelect.Visible = False
        MVConfig.panAZPTSelect.Enabled = False

        ' These are the default display-panel size and intensity-control positions; the dual,
        ' single total and strain layouts below replace them. Under Option Strict Off, the Double
        ' results are converted implicitly when assigned to integer properties. For example, a
        ' panSetup height of 435 gives a panDisplay height of 115, and then a
        ' cboDisplayIntensity.Top of CInt(0.6521739130434783 * 115) = 75.
        MVConfig.panDisplay.Height = 0.26436781609195403 * MVConfig.panSetup.Height  '2010-10-12
        MVConfig.cboDisplayIntensity.Left = CInt(0.6071428571428571 * MVConfig.panDisplay.Width)	'2010-10-12
        MVConfig.cboDisplayIntensity.Top = CInt(0.6521739130434783 * MVConfig.panDisplay.Height)

        MVConfig.lblDisplayIntensity.Left = CInt(0.6071428571428571 * MVConfig.panDisplay.Width)	'2010-10-12
        MVConfig.lblDisplayIntensity.Top = CInt(0.5217391304347826 * MVConfig.panDisplay.Height)

        ' Unit entry defaults to the single engineering-units text box. The total-unit boxes and
        ' the units tab are hidden until the dual or total branches below turn them on.
        MVConfig.tabUnits.Visible = False
        MVConfig.tabUnits.Enabled = False
        MVConfig.cboUnits.Visible = False '2011-10-13
        MVConfig.cboUnits.Enabled = False
        MVConfig.txtEngUnits.Visible = True
        MVConfig.txtEngUnits.Enabled = True ' 2012-02-17
        MVConfig.txtCHATotalUnits.Visible = False
        MVConfig.txtCHATotalUnits.Enabled = False
        MVConfig.txtCHAGTotalUnits.Visible = False
        MVConfig.txtCHAGTotalUnits.Enabled = False

        'Aout Scaling tab
		
		MVConfig.tabAoutScale.Visible = False
		MVConfig.tabAoutScale.Enabled = False
        MVConfig.panAoutScale.Enabled = False ' 2011-02-11
        ' By default the analog-output scale panel stays visible but disabled, so it appears
        ' greyed out. It becomes usable only when one of the analog-output option tests below
        ' enables it.
        MVConfig.panAoutScale.Visible = True ' 2011-04-20
        MVConfig.lblAoutScale.Enabled = False ' 2011-02-11

        ' Default vertical placement of the output-scale controls and the info panel as fractions
        ' of panSetup height. With a height of 435, the scale panel top is 165, the info panel top
        ' is 305 and the info panel height is 105. The dual and single-total layouts push these
        ' lower.
        MVConfig.tabAoutScale.Top = 0.3793103448275862 * MVConfig.panSetup.Height  '2010-10-12
        MVConfig.panAoutScale.Top = 0.3793103448275862 * MVConfig.panSetup.Height
        MVConfig.lblAoutScale.Top = 0.3563218390804598 * MVConfig.panSetup.Height
		
        MVConfig.panInfo.Top = 0.7011494252873564 * MVConfig.panSetup.Height  '2010-10-12
        MVConfig.panInfo.Height = 0.2413793103448276 * MVConfig.panSetup.Height
        MVConfig.lblInfo.Top = 0.6781609195402298 * MVConfig.panSetup.Height
		'default scale panel to off - let teh code below enable it
        MVConfig.panScale.Visible = False
        ' The scale panel and its grids are hidden here. The branches that need them call
        ' set_scales, which decides which of them to show.
        MVConfig.panScale.Enabled = False
        MVConfig.lblScale.Visible = False
        MVConfig.panScale.Visible = False
        MVConfig.panScale.Enabled = False

        MVConfig.dgvPrimaryScale.Visible = False
        MVConfig.dgvPrimaryScale.Enabled = False
        MVConfig.dgvPriVScale.Visible = False
        MVConfig.dgvPriVScale.Enabled = False
        MVConfig.dgvPV2Scale.Visible = False
        MVConfig.dgvPV2Scale.Enabled = False
        MVConfig.dgvPV2VScale.Visible = False
        MVConfig.dgvPV2VScale.Enabled = False
        MVConfig.cboNumPV2Points.Visible = False
        MVConfig.cboNumPV2Points.Enabled = False
        MVConfig.lblPV2NumbPoints.Visible = False
        MVConfig.cboNumCHBPoints.Visible = False
        MVConfig.cboNumCHBPoints.Enabled = False
        MVConfig.lblCHBNumbPoints.Visible = False
        MVConfig.lblPV2Scale.Visible = False
		
		'K Factor

        MVConfig.tabKFactor.Visible = False
        MVConfig.tabKFactor.Enabled = False
        MVConfig.panKFactor.Visible = False
        MVConfig.panKFactor.Enabled = False
        MVConfig.lblKFactor.Visible = False
		
		' Dual Totalizers

        MVConfig.tabDualTotalizer.Visible = False
        MVConfig.tabDualTotalizer.Enabled = False

        ' The totalizer options panel starts hidden. The process and pulse branches show it and
        ' then enable it only when the TotalMode byte is nonzero.
        MVConfig.panTotalizer.Visible = False
        MVConfig.panTotalizer.Enabled = False
        MVConfig.lblTotalOpts.Visible = False
		
        MVConfig.panGenSettings.Visible = True '2011-04-20
        MVConfig.panGenSettings.Enabled = True
		MVConfig.tabGenSettings.Visible = False
        MVConfig.tabGenSettings.Enabled = False
        ' The general-settings panel is always visible. Its height is 0.5517 of panAdvProg, so a
        ' panAdvProg height of 290 gives 160. The tab version stays hidden.
        MVConfig.panGenSettings.Height = 0.5517241379310345 * MVConfig.panAdvProg.Height  '2010-10-12
        MVConfig.tabGenSettings.Height = 0.5517241379310345 * MVConfig.panAdvProg.Height
		
		
		'remove function	
		MVConfig.panFunction.Visible = False
		MVConfig.panFunction.Enabled = False
		MVConfig.tabFunction.Visible = False
        MVConfig.tabFunction.Enabled = False
		
		'Add back Multi Aout tab and lbl
        MVConfig.tabMultiAout.Enabled = False
        MVConfig.tabMultiAout.Visible = False
        MVConfig.panAoutControl.Enabled = False
        MVConfig.panAoutControl.Visible = True '2011-04-20
        MVConfig.lblAoutControl.Enabled = False
        ' A Static local is initialised only on the first call. The ratio therefore captures
        ' panSelectMenu's proportion of panAdvProg as it was at first use, before any branch has
        ' resized it. Each later call restores that proportion. This undoes the temperature
        ' branch's taller menu when another type is selected. If the first call happened after
        ' panSelectMenu had already been resized, every later call would reuse that size.
        Static selectMenuRatio As Double = MVConfig.panSelectMenu.Height / MVConfig.panAdvProg.Height
        MVConfig.panSelectMenu.Height = selectMenuRatio * MVConfig.panAdvProg.Height
        MVConfig.lblAoutControl.Top = 0.379746835443038 * MVConfig.panSelectMenu.Height  ' 2010-10-12
        MVConfig.panAoutControl.Top = 0.4050632911392405 * MVConfig.panSelectMenu.Height
        ' Batch up/down controls start hidden and disabled. Only the single-channel process and
        ' pulse branches show the panel, and only the dual process and dual pulse branches show
        ' the tab.
        MVConfig.panBatchUpDn.Enabled = False '2012-07-16 moved up here
		MVConfig.panBatchUpDn.Visible = False
		MVConfig.lblBatchUpDn.Visible = False
		MVConfig.tabBatchUpDn.Enabled = False
		MVConfig.tabBatchUpDn.Visible = False
		
		
        ' With Meter_Options(2) set, the function-key panel takes 0.4835 of panUserMenu height
        ' instead of 0.3797. For a panUserMenu height of 395, that is 191 rather than 150.
        If Meter_Options(2) Then MVConfig.panFuncKey.Height = 0.4835443037974684 * MVConfig.panUserMenu.Height Else MVConfig.panFuncKey.Height = 0.379746835443038 * MVConfig.panUserMenu.Height '2010-10-12
		
		' Both helpers receive the same test that guards the block below, so the tabs they prepare
		' match the visibility set next. The same two-option test is repeated in the dual,
		' single-total and strain layouts, and all of these must change together.
		MVConfig.add_multi_aout(Meter_Options(8) Or Meter_Options(METER_OP_AOUT_CH3))
		MVConfig.add_AoutScale_tab(Meter_Options(8) Or Meter_Options(METER_OP_AOUT_CH3))
		 
		' With either option set, the multi-output tab and scale tab replace the plain panels,
		' which are hidden here. The scale label sits slightly higher, at 0.3448 of panSetup
		' height instead of 0.3563.
		If Meter_Options(8) Or Meter_Options(METER_OP_AOUT_CH3) Then
            MVConfig.panAoutControl.Enabled = True
            MVConfig.lblAoutControl.Enabled = True
            MVConfig.lblAoutControl.Top = 0.3721518987341772 * MVConfig.panSelectMenu.Height ' 2010-10-12
            MVConfig.tabMultiAout.Visible = True
            MVConfig.tabMultiAout.Enabled = True
            MVConfig.tabMultiAout.Top = 0.4050632911392405 * MVConfig.panSelectMenu.Height
			
            MVConfig.panAoutScale.Enabled = False
            MVConfig.panAoutScale.Visible = False
            MVConfig.tabAoutScale.Visible = True
            MVConfig.tabAoutScale.Enabled = True
            MVConfig.lblAoutScale.Enabled = True
            MVConfig.tabAoutScale.Top = 0.3793103448275862 * MVConfig.panSetup.Height  '2010-10-12
            MVConfig.lblAoutScale.Top = 0.3448275862068966 * MVConfig.panSetup.Height
		ElseIf Meter_Options(1) Then
            ' Meter_Options(1) is checked only when neither option above is set. It enables the
            ' plain output-control and output-scale panels at their default positions. With none
            ' of the three options set, both panels remain visible but disabled.
            MVConfig.panAoutControl.Enabled = True
            MVConfig.lblAoutControl.Enabled = True
            MVConfig.panAoutScale.Enabled = True
            MVConfig.panAoutScale.Visible = True '2011-02-11
            MVConfig.lblAoutScale.Enabled = True
            MVConfig.panAoutScale.Top = 0.3793103448275862 * MVConfig.panSetup.Height
            MVConfig.lblAoutScale.Top = 0.3563218390804598 * MVConfig.panSetup.Height
		End If

        MVConfig.add_tabbed(MeterType_DUAL()) ' removes tabs if something wrong

        ' The label hidden in the reset block is shown again here for every meter type. The type
        ' branches only bring it to the front of their input panels.
        MVConfig.lblTempIn.Visible = True
        MVConfig.radPulseIn.Visible = False              '2012-03-08
        MVConfig.radPulseIn.Visible = False

        MVConfig.radCurrentInput.Visible = False	
		MVConfig.radCurrentInput.Visible = False 'turn off at def and turn on in order as appropriate
        ' The four input radio buttons are re-enabled on every call before the type chain runs.
        ' The dual HVI branch disables them, and without this reset they would stay disabled after
        ' switching from that type to another.
        MVConfig.radCurrentInput.Enabled = True
        MVConfig.radVoltageInput.Enabled = True
        MVConfig.radCHBCurrentInput.Enabled = True
        MVConfig.radCHBVoltageInput.Enabled = True
		
        MVConfig.radVoltageInput.Visible = False
        MVConfig.radVoltageInput.Visible = False

        MVConfig.radCHBCurrentInput.Visible = False
        MVConfig.radCHBCurrentInput.Visible = False
		
        MVConfig.radCHBVoltageInput.Visible = False
        MVConfig.radCHBVoltageInput.Visible = False

        MVConfig.radCHBPulseIn.Visible = False
        MVConfig.radCHBPulseIn.Visible = False

        ' Countdown-start fields are only hidden here, for batch types. For other types this
        ' routine leaves them as they are.
        If MeterType_BATCH() Then
            MVConfig.txtTCountDownStart.Enabled = False
            MVConfig.txtTCountDownStart.Visible = False
            MVConfig.lblTCountStart.Visible = False
        End If
		
		' MeterType_BATCH is called here without parentheses; VB still invokes it. VB's And
		' evaluates both tests, so MeterType_DUAL is called even when the first test is false.
		If MeterType_BATCH And MeterType_DUAL() Then '2011-01-27
            MVConfig.txtCHBTCountDownStart.Enabled = False
            MVConfig.txtCHBTCountDownStart.Visible = False
            MVConfig.lblCHATCountStart.Visible = False
            MVConfig.lblCHBTCountStart.Visible = False
		End If

        ' Dual meters use a taller display panel, 0.3563 of panSetup height, with the intensity
        ' controls moved to the left edge. For a panSetup height of 435 and a panDisplay width of
        ' 280, the panel becomes 155 high. The intensity combo is then placed at left 20 and top
        ' CInt(0.7742 * 155) = 120.
        If MeterType_DUAL() Then
            MVConfig.panDisplay.Height = 0.3563218390804598 * MVConfig.panSetup.Height  '2010-10-12
            MVConfig.cboDisplayIntensity.Left = CInt(0.07142857142857142 * MVConfig.panDisplay.Width)	'2010-10-12
            MVConfig.cboDisplayIntensity.Top = CInt(0.7741935483870968 * MVConfig.panDisplay.Height)
            MVConfig.lblDisplayIntensity.Left = CInt(0.07142857142857142 * MVConfig.panDisplay.Width)	'2010-10-12
            MVConfig.lblDisplayIntensity.Top = CInt(0.6774193548387096 * MVConfig.panDisplay.Height)
            MVConfig.txtCHBUnits.Visible = True
            MVConfig.txtCHBUnits.Enabled = True
            MVConfig.txtCHCUnits.Visible = True
            MVConfig.txtCHCUnits.Enabled = True
			
			' For dual total meters, the units tab holds all unit fields, so the three separate
			' channel labels are hidden. The total and grand-total unit boxes are turned on.
			If MeterType_TOTAL() Then
                MVConfig.tabUnits.Visible = True
                MVConfig.tabUnits.Enabled = True
                'fix sigelton labels
                MVConfig.lblEngUnits.Visible = False
                MVConfig.lblCHBUnits.Visible = False
                MVConfig.lblCHCUnits.Visible = False

                MVConfig.txtCHATotalUnits.Visible = True
                MVConfig.txtCHATotalUnits.Enabled = True
                MVConfig.txtCHAGTotalUnits.Visible = True
                MVConfig.txtCHAGTotalUnits.Enabled = True
			Else  'must for care where user switchs from total then back to flow rate
                MVConfig.tabUnits.Visible = False
                MVConfig.tabUnits.Enabled = False
                MVConfig.lblEngUnits.Text = "Ch A Units"
                MVConfig.lblEngUnits.Visible = True
                MVConfig.lblCHBUnits.Text = "Ch B Units"
                MVConfig.lblCHBUnits.Visible = True
                MVConfig.lblCHCUnits.Text = "Ch C Units"
                MVConfig.lblCHCUnits.Visible = True
            End If
			
			
            ' For dual meters, the output-scale controls and info panel move lower and the info
            ' panel shrinks, leaving room for the taller display panel. For a panSetup height of
            ' 435, the scale top is 205, the info top is 350 and the info height is 60.
            If Meter_Options(8) Or Meter_Options(METER_OP_AOUT_CH3) Then
                MVConfig.tabAoutScale.Top = 0.47126436781609193 * MVConfig.panSetup.Height  '2010-10-12
                MVConfig.lblAoutScale.Top = 0.4367816091954023 * MVConfig.panSetup.Height
            Else
                MVConfig.panAoutScale.Top = 0.47126436781609193 * MVConfig.panSetup.Height
                MVConfig.lblAoutScale.Top = 0.4482758620689655 * MVConfig.panSetup.Height
            End If
            MVConfig.panInfo.Top = 0.8045977011494253 * MVConfig.panSetup.Height  '2010-10-12
            MVConfig.panInfo.Height = 0.13793103448275862 * MVConfig.panSetup.Height
            MVConfig.lblInfo.Top = 0.7816091954022989 * MVConfig.panSetup.Height
			
		Else  'may be single channel total or non Dual meter type
            MVConfig.txtCHBUnits.Visible = False
            MVConfig.txtCHBUnits.Enabled = False
            MVConfig.txtCHCUnits.Visible = False
            MVConfig.txtCHCUnits.Enabled = False
			
			' A single-channel total meter reuses the channel B and C labels as captions for the
			' total and grand-total unit boxes. This is why the dual branch above must reset their
			' texts.
			If MeterType_TOTAL() Then
                'type 0 here means single channel process input
                MVConfig.panDisplay.Height = 0.3563218390804598 * MVConfig.panSetup.Height  '2010-10-12
                MVConfig.cboDisplayIntensity.Left = CInt(0.07142857142857142 * MVConfig.panDisplay.Width)	'2010-10-12
                MVConfig.cboDisplayIntensity.Top = CInt(0.7741935483870968 * MVConfig.panDisplay.Height)
                MVConfig.lblDisplayIntensity.Left = CInt(0.07142857142857142 * MVConfig.panDisplay.Width)	'2010-10-12
                MVConfig.lblDisplayIntensity.Top = CInt(0.6774193548387096 * MVConfig.panDisplay.Height)
                MVConfig.txtEngUnits.Visible = True
                MVConfig.txtEngUnits.Enabled = True
                'fix sigelton labels
                MVConfig.lblEngUnits.Text = "Rate Units"
                MVConfig.lblEngUnits.Visible = True

                ' The total-unit boxes hidden in the reset block are turned back on and captioned
                ' "Total Units" and "G Total Units".
                MVConfig.txtCHATotalUnits.Visible = True
                MVConfig.txtCHATotalUnits.Enabled = True
                'fix sigelton labels
                MVConfig.lblCHBUnits.Visible = True
                MVConfig.lblCHBUnits.Text = "Total Units"

                MVConfig.txtCHAGTotalUnits.Visible = True
                MVConfig.txtCHAGTotalUnits.Enabled = True
                MVConfig.lblCHCUnits.Visible = True
                MVConfig.lblCHCUnits.Text = "G Total Units"
				
                If Meter_Options(8) Or Meter_Options(METER_OP_AOUT_CH3) Then
                    MVConfig.tabAoutScale.Top = 0.47126436781609193 * MVConfig.panSetup.Height
                    MVConfig.lblAoutScale.Top = 0.4367816091954023 * MVConfig.panSetup.Height
                Else
                    MVConfig.panAoutScale.Top = 0.47126436781609193 * MVConfig.panSetup.Height
                    MVConfig.lblAoutScale.Top = 0.4482758620689655 * MVConfig.panSetup.Height
                End If
                MVConfig.panInfo.Top = 0.8045977011494253 * MVConfig.panSetup.Height  '2010-10-12
                MVConfig.panInfo.Height = 0.13793103448275862 * MVConfig.panSetup.Height
                MVConfig.lblInfo.Top = 0.7816091954022989 * MVConfig.panSetup.Height
			
			Else
                MVConfig.txtEngUnits.Visible = True
                MVConfig.txtEngUnits.Enabled = True
                ' With the default display height of 115, the units box top is CInt(0.2609 * 115)
                ' = 30. The strain branch later moves it again.
                MVConfig.txtEngUnits.Top = CInt(0.2608695652173913 * MVConfig.panDisplay.Height)
                'fix sigelton labels
                MVConfig.lblEngUnits.Text = "Units"
                MVConfig.lblEngUnits.Visible = True
                MVConfig.lblCHBUnits.Visible = False
                MVConfig.lblCHCUnits.Visible = False
            End If
        End If
		
		'show the fields necessary for each meter type
		'strain type
        If MeterType_STRAIN() And (MeterType_DUAL() = False) Then
            ' The type chain is an If/ElseIf sequence, so only the first matching branch runs. The
            ' five single-channel branches require a non-dual meter. The dual branch for non-total
            ' meters comes before the dual process and dual pulse branches, so those two run only
            ' when the total test is also true. A meter that matches no branch keeps the hidden
            ' defaults from above. Strain is tested before process-value, process, pulse and
            ' temperature, so it wins over any of them that are also true.
            MVConfig.panStrainInputType.Visible = True
            MVConfig.panStrainInputType.Enabled = True

            ' Every single-channel input-type panel is placed at the same spot: 0.0336 of panSetup
            ' width and 0.0575 of its height. For a 447 by 435 panSetup, that is left 15 and top
            ' 25.
            MVConfig.panStrainInputType.Left = 0.03355704697986577 * MVConfig.panSetup.Width  '2010-10-12
            MVConfig.panStrainInputType.Top = 0.05747126436781609 * MVConfig.panSetup.Height
            MVConfig.panStrainInputType.BringToFront()
            MVConfig.lblTempIn.BringToFront()
	
	        'move level down for fit
            MVConfig.panLevel.Top = 0.5517241379310345 * MVConfig.panSetup.Height  '2010-10-19
            ' For strain meters, the level panel sits at 0.5517 of panSetup height, which is 240
            ' for a height of 435. The process-value branch places it much higher.
            MVConfig.lblLevel.Top = 0.5287356321839081 * MVConfig.panSetup.Height
            MVConfig.panLevel.Visible = True
            MVConfig.panLevel.Enabled = True
            MVConfig.lblLevel.Visible = True
            MVConfig.lblLevel.BringToFront()
            ' Strain input is forced to voltage on each layout pass. Both radio buttons stay
            ' hidden in this branch, so the user cannot change the choice here.
            MVConfig.radCurrentInput.Checked = False
            MVConfig.radVoltageInput.Checked = True
            ' Strain uses a display panel of one third of panSetup height, which replaces the
            ' single-channel size set earlier. The scale and info positions below are chosen to
            ' fit under it.
            MVConfig.panDisplay.Height = 0.3333333333333333 * MVConfig.panSetup.Height  '2010-10-12
	        'this fixes the throw away PT.  Should look alike for all PT tabs below this.
            If Meter_Options(8) Or Meter_Options(METER_OP_AOUT_CH3) Then
                MVConfig.tabAoutScale.Top = 0.4528735632183908 * MVConfig.panSetup.Height
                MVConfig.lblAoutScale.Top = 0.4206896551724138 * MVConfig.panSetup.Height
            Else
                MVConfig.panAoutScale.Top = 0.4482758620689655 * MVConfig.panSetup.Height
                MVConfig.lblAoutScale.Top = 0.42528735632183906 * MVConfig.panSetup.Height
            End If
            ' For a panSetup height of 435, the info panel top is 340 and its height is 70.
            MVConfig.panInfo.Top = 0.7816091954022989 * MVConfig.panSetup.Height  '2010-10-12 
            MVConfig.panInfo.Height = 0.16091954022988506 * MVConfig.panSetup.Height
            MVConfig.lblInfo.Top = 0.7586206896551724 * MVConfig.panSetup.Height
            ' The intensity combo and its label get different left offsets here. For a panDisplay
            ' width of 280, the combo is at 135 and the label at 45.
            MVConfig.cboDisplayIntensity.Left = CInt(0.48214285714285715 * MVConfig.panDisplay.Width)	'2010-10-12
            MVConfig.cboDisplayIntensity.Top = CInt(0.7586206896551724 * MVConfig.panDisplay.Height)
            MVConfig.lblDisplayIntensity.Left = CInt(0.16071428571428573 * MVConfig.panDisplay.Width)	'2010-10-12
            MVConfig.lblDisplayIntensity.Top = CInt(0.7931034482758621 * MVConfig.panDisplay.Height)
            MVConfig.txtEngUnits.Top = CInt(0.5172413793103449 * MVConfig.panDisplay.Height)
            ' Strain shows the units combo in addition to the text box, and reuses the channel B
            ' label as its "Custom" caption.
            MVConfig.cboUnits.Visible = True '2011-02-11
            MVConfig.cboUnits.Enabled = True
            MVConfig.lblCHBUnits.Visible = True '2011-02-11
            MVConfig.lblCHBUnits.Text = "Custom"
			
			'make sure visibel panel matchs selection
            Dim e As String = "ProcLevelMode"
            ' get_dataframe_index maps the entry name to a slot in ActiveData, and only the first
            ' byte of that slot is read. Any nonzero value selects scale mode 2; zero selects mode
            ' 1.
            Dim dfi As Integer = get_dataframe_index(e)
            Dim t = ActiveData(dfi).ByteValue(0)
            If t <> 0 Then ' process level so 100%
                set_scales(2)
            Else
                set_scales(1)
            End If
            ' set_DP_controls is called after set_scales in every branch that calls both, so it
            ' runs after the scale mode has been set.
            set_DP_controls() '2011-01-31
			
            ' The points label is renamed for this layout. No other branch in this routine sets
            ' its text.
            MVConfig.lblPVRateNumbPoints.Text = "  PV1 Points" ' 2011-01-12
			
			'add function
            MVConfig.panFunction.Visible = True
            MVConfig.panFunction.Enabled = True
            MVConfig.lblFunction.Visible = True
            ' The function panel is shown for strain meters, but its combo is disabled, so the
            ' current function cannot be changed here.
            MVConfig.cboFunction.Enabled = False
			
			'add special PT select
            MVConfig.panAZPTSelect.Visible = True
            ' The special PT select panel is shown only in this branch; all other types keep it
            ' hidden.
            MVConfig.panAZPTSelect.Enabled = True
			
	        'new water 2011-10-13
            set_GenSettings_frame(0)
			
		ElseIf MeterType_PV() And (MeterType_DUAL() = False) Then
		    'add back procces in type to Partial tabs
            'HERE WE USE THE processInType instead for the single chan.
            MVConfig.panProcessInType.Visible = True
            ' Process-value meters reuse the process input-type panel at the shared single-channel
            ' position and show the current/voltage radio buttons on top of it.
            MVConfig.panProcessInType.Enabled = True

		    MVConfig.panProcessInType.Left = 0.03355704697986577 * MVConfig.panSetup.Width '2010-10-12
            MVConfig.panProcessInType.Top = 0.05747126436781609 * MVConfig.panSetup.Height ' 2010-10-12
            MVConfig.panProcessInType.BringToFront()
            MVConfig.lblTempIn.BringToFront()
		
            MVConfig.lblTempIn.BringToFront()
	
            ' Here the two radio buttons are made visible and left enabled by the reset above. The
            ' user can choose between current and voltage input.
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radCurrentInput.BringToFront()
            MVConfig.radVoltageInput.BringToFront()
	        'add back level to Partial tabs
            MVConfig.panLevel.Top = 0.2988505747126437 * MVConfig.panSetup.Height  '2010-10-19 '2010-10-12
            MVConfig.lblLevel.Top = 0.27586206896551724 * MVConfig.panSetup.Height
            MVConfig.panLevel.Visible = True
            MVConfig.panLevel.Enabled = True
            MVConfig.lblLevel.Visible = True
            MVConfig.lblLevel.BringToFront()
	
		    '2012-01-17
		    'make sure visibel panel matchs selection
            Dim e As String = "ProcLevelMode"
            Dim dfi As Integer = get_dataframe_index(e)
            ' Same rule as in the strain branch: a nonzero first byte of this entry selects scale
            ' mode 2, and zero selects mode 1.
            Dim t = ActiveData(dfi).ByteValue(0)
            If t <> 0 Then ' process level so 100%
                set_scales(2)
            Else
                set_scales(1)
            End If
            set_DP_controls() '2011-01-31
		
            'add function
            MVConfig.panFunction.Visible = True
            MVConfig.panFunction.Enabled = True
            MVConfig.lblFunction.Visible = True
            ' Unlike strain, process-value meters get an enabled function combo.
            MVConfig.cboFunction.Enabled = True
		
		    'new water 2011-10-13
            set_GenSettings_frame(0)

		ElseIf MeterType_PROC() And (MeterType_DUAL() = False) Then
            'add back procces in type to Partial tabs
            'HERE WE USE THE processInType instead for the single chan.
            MVConfig.panProcessInType.Visible = True
            ' Single-channel process meters show the same input-type panel and radio buttons as
            ' the process-value branch. They add the totalizer enable and totalizer options, and
            ' the batch up/down panel.
            MVConfig.panProcessInType.Enabled = True

            MVConfig.panProcessInType.Left = 0.03355704697986577 * MVConfig.panSetup.Width '2010-10-12
            MVConfig.panProcessInType.Top = 0.05747126436781609 * MVConfig.panSetup.Height ' 2010-10-12
            MVConfig.panProcessInType.BringToFront()
            MVConfig.lblTempIn.BringToFront()
	
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radCurrentInput.BringToFront()
            MVConfig.radVoltageInput.BringToFront()
	
	        'add tot enable and tot label back to Partial tabs
            MVConfig.panTotEnb.Visible = True
            ' The totalizer-enable panel and label are brought in front of other controls at the
            ' same spot on the setup page.
            MVConfig.panTotEnb.Enabled = True
            MVConfig.panTotEnb.BringToFront()
            MVConfig.lblTotalizer.Visible = True
            MVConfig.lblTotalizer.BringToFront()
	
            'add back level to Partial tabs
            MVConfig.panLevel.Top = 0.5517241379310345 * MVConfig.panSetup.Height  '2010-10-19
            MVConfig.lblLevel.Top = 0.5287356321839081 * MVConfig.panSetup.Height
            ' The level panel is moved for every process meter but shown only when the meter is
            ' not a batch type. For batch process meters it stays hidden from the reset block.
            If MeterType_BATCH() = False Then
                MVConfig.panLevel.Visible = True ' remove for Partial Tabs
                MVConfig.panLevel.Enabled = True
                MVConfig.lblLevel.Visible = True
                MVConfig.lblLevel.BringToFront()
            End If
            ' The totalizer panel is always visible for process meters; whether it is enabled
            ' depends on the TotalMode byte read next.
            MVConfig.panTotalizer.Visible = True
            MVConfig.lblTotalOpts.Visible = True
            'fixed 2012-03-30
            Dim is_batch As Boolean = False
            Dim e As String = "TotalMode"
            Dim dfi As Integer = get_dataframe_index(e)
            ' A nonzero TotalMode byte marks totalizing mode. In that case the totalizer options
            ' are enabled and scale mode 1 is always used, regardless of the level setting.
            Dim t = ActiveData(dfi).ByteValue(0)
            If t <> 0 Then
                is_batch = True
                set_scales(1)
                MVConfig.lblTotalOpts.Enabled = True
                MVConfig.panTotalizer.Enabled = True
            Else  'no tot in proc mode disable totalizer panel
                MVConfig.lblTotalOpts.Enabled = False
                MVConfig.panTotalizer.Enabled = False
                ' Without totalizing, the scale mode comes from the level byte instead. For
                ' example, with TotalMode 0 and ProcLevelMode 3, the totalizer panel is disabled
                ' and set_scales(2) is called.
                e = "ProcLevelMode"
                dfi = get_dataframe_index(e)
                t = ActiveData(dfi).ByteValue(0)
                If t <> 0 Then ' process level so 100%
                    set_scales(2)
                Else
                    set_scales(1)
                End If
            End If
		
		    ' Called once after whichever set_scales path ran above.
		    set_DP_controls() '2011-01-31

            'add function
            MVConfig.panFunction.Visible = True
            MVConfig.panFunction.Enabled = True
            MVConfig.lblFunction.Visible = True
            MVConfig.cboFunction.Enabled = True
		
		    'new water 2011-10-13
            set_GenSettings_frame(0)
			
		    'add batch u/d
            MVConfig.panBatchUpDn.Enabled = True '2011-02-11
            ' For a panUserMenu of 395 by 420, the batch up/down label top is 225, the panel top
            ' is 235 and the panel left is 10.
            MVConfig.panBatchUpDn.Visible = True
            MVConfig.lblBatchUpDn.Visible = True
            MVConfig.lblBatchUpDn.BringToFront() ' checked later
            MVConfig.lblBatchUpDn.Top = 0.569620253164557 * MVConfig.panUserMenu.Height  '2010-10-19
            MVConfig.panBatchUpDn.Top = 0.5949367088607594 * MVConfig.panUserMenu.Height
            MVConfig.panBatchUpDn.Left = 0.023809523809523808 * MVConfig.panUserMenu.Width
            ' The reset-mode caption changes only when the meter is a batch type and TotalMode is
            ' nonzero. Otherwise the caption is left as it was.
            If MeterType_BATCH() And is_batch Then '2011-02-10 add for bad edit process to batch
                MVConfig.lblTotResetMode.Text = "Batch Mode"
            End If

        ElseIf MeterType_PULSE() And (MeterType_DUAL() = False) Then
            'add pulse input type to sig tabs
            MVConfig.panPulseInputType.Visible = True
            ' Pulse meters show the pulse input-type panel at the shared single-channel position,
            ' with the pulse radio button checked.
            MVConfig.panPulseInputType.Enabled = True
            MVConfig.panPulseInputType.BringToFront()
		    MVConfig.panPulseInputType.Left = 0.03355704697986577 * MVConfig.panSetup.Width '2010-10-12
		    MVConfig.panPulseInputType.Top = 0.05747126436781609 * MVConfig.panSetup.Height
            MVConfig.lblTempIn.BringToFront()

            ' The pulse radio is selected on each pass, so the pulse input choice is always the
            ' checked one for this type.
            MVConfig.radPulseIn.Visible = True
            MVConfig.radPulseIn.Visible = True
            MVConfig.radPulseIn.Checked = True

            'add tot enable and tot label back
            MVConfig.panTotEnb.Visible = True
            MVConfig.panTotEnb.Enabled = True
            MVConfig.panTotEnb.BringToFront()
            MVConfig.lblTotalizer.Visible = True
            MVConfig.lblTotalizer.BringToFront()
            
            ' Pulse meters always use scale mode 1; no data byte is read to choose it.
            set_scales(1)
		    'add k-factor
            MVConfig.panKFactor.Visible = True
            MVConfig.panKFactor.Enabled = True
            MVConfig.lblKFactor.Visible = True
		
            'add panTotal
            MVConfig.panTotalizer.Visible = True
            MVConfig.panTotalizer.Enabled = True
            MVConfig.lblTotalOpts.Visible = True
			
		    '2012-06-27 fix
            Dim is_batch As Boolean = False
            Dim e As String = "TotalMode"
            Dim dfi As Integer = get_dataframe_index(e)
            Dim t = ActiveData(dfi).ByteValue(0)
            ' As in the process branch, a nonzero TotalMode byte enables the totalizer options.
            ' Here it does not affect the scale mode.
            If t <> 0 Then
                is_batch = True
                MVConfig.lblTotalOpts.Enabled = True
                MVConfig.panTotalizer.Enabled = True
            Else  'no tot in proc mode or batch Disabled
                MVConfig.lblTotalOpts.Enabled = False
                MVConfig.panTotalizer.Enabled = False
            End If

            set_DP_controls() '2011-01-31
		
            'add function
            MVConfig.lblFunction.Visible = True
            MVConfig.panFunction.Visible = True
            MVConfig.panFunction.Enabled = True
            ' Setting SelectedIndex to 0 requires the function combo to contain at least one item,
            ' otherwise the property setter raises an exception. The combo is then disabled, so
            ' pulse meters always keep the first function.
            MVConfig.cboFunction.SelectedIndex = 0 ' PV2407_2010-05-26
            MVConfig.cboFunction.Enabled = False ' PV2407_2010-05-26
		
		    'new water 2011-10-13
            set_GenSettings_frame(1)
			
		    'add batch u/d
            MVConfig.panBatchUpDn.Enabled = True
            ' Placed at the same position as in the process branch; for a panUserMenu of 395 by
            ' 420, that is top 235 and left 10.
            MVConfig.panBatchUpDn.Visible = True
            MVConfig.lblBatchUpDn.Visible = True
            MVConfig.lblBatchUpDn.BringToFront() ' Checked Later
            MVConfig.lblBatchUpDn.Top = 0.569620253164557 * MVConfig.panUserMenu.Height '2010-10-19
            MVConfig.panBatchUpDn.Top = 0.5949367088607594 * MVConfig.panUserMenu.Height
            MVConfig.panBatchUpDn.Left = 0.023809523809523808 * MVConfig.panUserMenu.Width
            ' The same batch-mode caption rule as in the process branch.
            If MeterType_BATCH() And is_batch Then '2011-02-10 add for bad edit process to batch
                MVConfig.lblTotResetMode.Text = "Batch Mode"
            End If

	    ElseIf MeterType_TEMP() And (MeterType_DUAL() = False) Then			'add temp filter window back for PTTemp
			
            ' Temperature meters show the temperature input-type panel at the shared
            ' single-channel position, together with the temperature decimal-point panel.
            MVConfig.panTempInType.Visible = True '2010-10-12
            MVConfig.panTempInType.Enabled = True
            MVConfig.panTempInType.BringToFront()

            MVConfig.panTempInType.Left = 0.03355704697986577 * MVConfig.panSetup.Width '2010-10-12
            MVConfig.panTempInType.Top = 0.05747126436781609 * MVConfig.panSetup.Height ' 2010-10-12
            MVConfig.lblTempIn.BringToFront()
		
            MVConfig.panTempDP.Visible = True '2010-10-12
            MVConfig.panTempDP.Enabled = True
            MVConfig.lblTempDP.Visible = True
			
            ' The programming page is removed only for temperature meters. The check near the top
            ' of the routine adds it back on the next call for any other type.
            MVConfig.tabConfigure.TabPages.Remove(ProgTab)
            ' The select menu is enlarged to 0.5862 of panAdvProg height, and the output-control
            ' items are moved near its top. For a menu height of 170, the label top is 4, the
            ' panel top is 9 and the tab top is 13. The Static ratio near the top restores the
            ' menu height on later calls.
            MVConfig.panSelectMenu.Height = 0.5862068965517241 * MVConfig.panAdvProg.Height ' 2010-10-12
            MVConfig.lblAoutControl.Top = 0.02531645569620253 * MVConfig.panSelectMenu.Height ' 2010-10-12
            MVConfig.panAoutControl.Top = 0.05063291139240506 * MVConfig.panSelectMenu.Height
            MVConfig.tabMultiAout.Top = 0.0759493670886076 * MVConfig.panSelectMenu.Height
		
		    'new water 2011-10-13
            set_GenSettings_frame(2)


        ElseIf MeterType_DUAL() And Not (MeterType_TOTAL()) Then
            'ON BY DEFAULT for all DUAL
            MVConfig.tabInputType.Visible = True
            ' Dual non-total meters use the input-type tab instead of a single panel. Its height
            ' is 0.269 of panSetup height, which is 117 for a height of 435.
            MVConfig.tabInputType.Enabled = True
            MVConfig.tabInputType.Left = 0.03355704697986577 * MVConfig.panSetup.Width '2010-10-12
            MVConfig.tabInputType.Top = 0.06896551724137931 * MVConfig.panSetup.Height
            MVConfig.tabInputType.Height = 0.2689655172413793 * MVConfig.panSetup.Height '2010-10-12

            'default Linear markers to off for new standard
            MVConfig.linCHAInputType.Visible = False
            MVConfig.linCHBInputType.Visible = False
			
            MVConfig.tabInputType.BringToFront()
            ' The radio tops scale with the tab height. With a tab height of 117, they land at 33
            ' and 56. In the dual process layout, the taller tab of 206 also gives 33 and 56,
            ' because the divisor there is 206.
            MVConfig.radCurrentInput.Top = 33 * MVConfig.tabInputType.Height / 117 ' 2010-10-12
            MVConfig.radVoltageInput.Top = 56 * MVConfig.tabInputType.Height / 117
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radCurrentInput.BringToFront()
            MVConfig.radVoltageInput.BringToFront()
            MVConfig.radCHBCurrentInput.Visible = True
            MVConfig.radCHBCurrentInput.Visible = True
            MVConfig.radCHBVoltageInput.Visible = True
            MVConfig.radCHBVoltageInput.Visible = True '2011-01-31 MAYBE always disable for strain
            
			' On HVI dual meters, all four input radio buttons stay visible but disabled, so the
			' input type is shown but cannot be changed. The reset before the type chain
			' re-enables them for other types.
			If MeterType_DUAL_HVI() Then
                MVConfig.radCurrentInput.Enabled = False
                MVConfig.radVoltageInput.Enabled = False
                MVConfig.radCHBCurrentInput.Enabled = False
                MVConfig.radCHBVoltageInput.Enabled = False
            End If
		
		    ' Dual layouts call set_scales with mode 2 without reading any data byte.
		    set_scales(2) ' so that panels change on firt picks
            set_DP_controls()

            'add function
            MVConfig.tabFunction.Visible = True
            MVConfig.tabFunction.Enabled = True
            MVConfig.tabFunction.Visible = True
            MVConfig.cboFunction.Enabled = True
            MVConfig.cboCHBFunction.Enabled = True
		
		    'new water 2011-10-13
            set_GenSettings_frame(0)

        ElseIf MeterType_DUAL() And MeterType_PROC() Then
            'ON BY DEFAULT for all DUAL
            MVConfig.tabInputType.Visible = True
            ' Dual process meters reach this branch only when the total test is also true, since
            ' non-total duals are taken by the branch above. The input-type tab is taller here,
            ' 0.4736 of panSetup height, which is 206 for a height of 435.
            MVConfig.tabInputType.Enabled = True
            MVConfig.tabInputType.Left = 0.03355704697986577 * MVConfig.panSetup.Width
            MVConfig.tabInputType.Top = 0.06896551724137931 * MVConfig.panSetup.Height
            MVConfig.tabInputType.Height = 0.4735632183908046 * MVConfig.panSetup.Height

            MVConfig.linCHAInputType.Visible = True
            MVConfig.linCHBInputType.Visible = True
			
            MVConfig.tabInputType.BringToFront()
            ' The divisor 206 matches the taller tab. For a tab height of 206, the radios stay at
            ' tops 33 and 56.
            MVConfig.radCurrentInput.Top = 33 * MVConfig.tabInputType.Height / 206
            MVConfig.radVoltageInput.Top = 56 * MVConfig.tabInputType.Height / 206
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radCurrentInput.BringToFront()
            MVConfig.radVoltageInput.BringToFront()
            MVConfig.radCHBCurrentInput.Visible = True
            MVConfig.radCHBCurrentInput.Visible = True
            MVConfig.radCHBVoltageInput.Visible = True
            MVConfig.radCHBVoltageInput.Visible = True '2011-01-31 MAYBE always disable for strain

            'add PressureTemp tot indexes so it is easy to maage
            MVConfig.tabDualTotalizer.Visible = True
            ' The dual totalizer tab is made visible before TotalMode is read. A nonzero byte
            ' enables it and its options label.
            set_scales(2) ' so that panels change on firt picks
            Dim e As String = "TotalMode"
            Dim dfi As Integer = get_dataframe_index(e)
            ' Only the first byte of the TotalMode entry is read, and any nonzero value counts as
            ' totalizing.
            Dim t = ActiveData(dfi).ByteValue(0)
            If t <> 0 Then
                MVConfig.lblTotalOpts.Enabled = True
                MVConfig.tabDualTotalizer.Enabled = True
            Else  'no tot in proc mode disable totalizer panel
                MVConfig.lblTotalOpts.Enabled = False
                MVConfig.panTotalizer.Enabled = False
            End If

            set_DP_controls() '2011-01-31

            'add function
            MVConfig.tabFunction.Visible = True
            MVConfig.tabFunction.Enabled = True
            MVConfig.lblFunction.Visible = True
            MVConfig.cboFunction.Enabled = True
            MVConfig.cboCHBFunction.Enabled = True
		
		    'new water 2011-10-13
            set_GenSettings_frame(0)

            'add batch u/d
            MVConfig.tabBatchUpDn.Enabled = True
            ' The batch up/down tab is placed at 0.5443 of panUserMenu height. For a height of 395
            ' that is 215, with left 10 for a width of 420.
            MVConfig.tabBatchUpDn.Visible = True
            MVConfig.tabBatchUpDn.Top = 0.5443037974683544 * MVConfig.panUserMenu.Height  '2010-10-19
            MVConfig.tabBatchUpDn.Left = 0.023809523809523808 * MVConfig.panUserMenu.Width

	    ElseIf MeterType_DUAL() And MeterType_PULSE() Then
            'ON BY DEFAULT
            MVConfig.tabInputType.Visible = True
            ' Dual pulse meters also reach this branch only when the total test is true and the
            ' process test is false, because of the order of the ElseIf chain.
            MVConfig.tabInputType.Enabled = True
            MVConfig.tabInputType.Left = 0.03355704697986577 * MVConfig.panSetup.Width '2010-10-12
            MVConfig.tabInputType.Top = 0.06896551724137931 * MVConfig.panSetup.Height
            MVConfig.tabInputType.Height = 0.4735632183908046 * MVConfig.panSetup.Height '2010-10-12
            MVConfig.linCHAInputType.Visible = True
            MVConfig.linCHBInputType.Visible = True
			
            MVConfig.tabInputType.BringToFront()
            ' Both channels' pulse radios are shown and checked on each pass.
            MVConfig.radPulseIn.Visible = True
            MVConfig.radPulseIn.Visible = True
            MVConfig.radPulseIn.Checked = True
            MVConfig.radCHBPulseIn.Visible = True
            MVConfig.radCHBPulseIn.Visible = True
            MVConfig.radCHBPulseIn.Checked = True

            ' The quad-mode panel is shown only for dual pulse meters. It is placed below the
            ' input-type tab at 0.5172 of panSetup height, which is 225 for a height of 435.
            MVConfig.panQuadMode.Visible = True
            MVConfig.panQuadMode.Enabled = True
            MVConfig.panQuadMode.Left = 0.03355704697986577 * MVConfig.panSetup.Width
            MVConfig.panQuadMode.Top = 0.5172413793103449 * MVConfig.panSetup.Height

            set_scales(2)

            'add k-factor
            MVConfig.tabKFactor.Visible = True
            MVConfig.tabKFactor.Enabled = True
            MVConfig.lblKFactor.Visible = True
            '2012-05-01
            MVConfig.tabDualTotalizer.Visible = True
            ' A nonzero TotalMode byte enables the dual totalizer tab and its options label; zero
            ' disables both.
            Dim e As String = "TotalMode"
            Dim dfi As Integer = get_dataframe_index(e)
            Dim t = ActiveData(dfi).ByteValue(0)
            If t <> 0 Then
                MVConfig.lblTotalOpts.Enabled = True
                MVConfig.tabDualTotalizer.Enabled = True
            Else  'no tot in proc mode disable totalizer panel
                MVConfig.lblTotalOpts.Enabled = False
                MVConfig.tabDualTotalizer.Enabled = False
            End If

            ' Called after set_scales(2) and the totalizer setup above.
            set_DP_controls() '2011-01-31

            'add function
            MVConfig.tabFunction.Visible = True
            MVConfig.tabFunction.Enabled = True
            MVConfig.lblFunction.Visible = True

		    'new water 2011-10-13
            set_GenSettings_frame(1)
			
            'add batch u/d
            MVConfig.tabBatchUpDn.Enabled = True
            ' Placed at the same position as in the dual process branch, which is top 215 and left
            ' 10 for a panUserMenu of 395 by 420.
            MVConfig.tabBatchUpDn.Visible = True
            MVConfig.tabBatchUpDn.Top = 0.5443037974683544 * MVConfig.panUserMenu.Height  '2010-10-19
            MVConfig.tabBatchUpDn.Left = 0.023809523809523808 * MVConfig.panUserMenu.Width
        End If '2011-09-26

    End Sub


End Module
