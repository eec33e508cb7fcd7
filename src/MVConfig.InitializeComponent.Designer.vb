Partial Class MVConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadConfigFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadDefaultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveDefaultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChangeMeterTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtConfigStatus = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabConfigure = New System.Windows.Forms.TabControl()
        Me.Setup = New System.Windows.Forms.TabPage()
        Me.lblSetupTab = New System.Windows.Forms.Label()
        Me.panSetup = New System.Windows.Forms.Panel()
        Me.panQuadMode = New System.Windows.Forms.Panel()
        Me.cboQuadMode = New System.Windows.Forms.ComboBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.lblTempIn = New System.Windows.Forms.Label()
        Me.tabAoutScale = New System.Windows.Forms.TabControl()
        Me.tabCH1Scale = New System.Windows.Forms.TabPage()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.tabCH2Scale = New System.Windows.Forms.TabPage()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.txtCH2AoutOutput_2 = New System.Windows.Forms.TextBox()
        Me.txtCH2AoutOutput_1 = New System.Windows.Forms.TextBox()
        Me.txtCH2AoutDisp_2 = New System.Windows.Forms.TextBox()
        Me.txtCH2AoutDisp_1 = New System.Windows.Forms.TextBox()
        Me.tabCH3Scale = New System.Windows.Forms.TabPage()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.txtCH3AoutOutput_2 = New System.Windows.Forms.TextBox()
        Me.txtCH3AoutOutput_1 = New System.Windows.Forms.TextBox()
        Me.txtCH3AoutDisp_2 = New System.Windows.Forms.TextBox()
        Me.txtCH3AoutDisp_1 = New System.Windows.Forms.TextBox()
        Me.tabInputType = New System.Windows.Forms.TabControl()
        Me.tabCHAInput = New System.Windows.Forms.TabPage()
        Me.panCHARadTot = New System.Windows.Forms.Panel()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.ShapeContainer5 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.linCHAInputType = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.tabCHBInput = New System.Windows.Forms.TabPage()
        Me.radCHBPulseIn = New System.Windows.Forms.RadioButton()
        Me.panCHBRadTot = New System.Windows.Forms.Panel()
        Me.radCHBTotalDisable = New System.Windows.Forms.RadioButton()
        Me.radCHBTotalEnable = New System.Windows.Forms.RadioButton()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.radCHBCurrentInput = New System.Windows.Forms.RadioButton()
        Me.radCHBVoltageInput = New System.Windows.Forms.RadioButton()
        Me.ShapeContainer6 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.linCHBInputType = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.panLevel = New System.Windows.Forms.Panel()
        Me.radLevelDis = New System.Windows.Forms.RadioButton()
        Me.radLevelEnb = New System.Windows.Forms.RadioButton()
        Me.panStrainInputType = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.radRatioOff = New System.Windows.Forms.RadioButton()
        Me.radRatioOn = New System.Windows.Forms.RadioButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.radBipolar = New System.Windows.Forms.RadioButton()
        Me.radUnipolar = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboStarinRange = New System.Windows.Forms.ComboBox()
        Me.lblTempDP = New System.Windows.Forms.Label()
        Me.panProcessInType = New System.Windows.Forms.Panel()
        Me.radVoltageInput = New System.Windows.Forms.RadioButton()
        Me.radCurrentInput = New System.Windows.Forms.RadioButton()
        Me.panTotEnb = New System.Windows.Forms.Panel()
        Me.radTotalDisable = New System.Windows.Forms.RadioButton()
        Me.radTotalEnable = New System.Windows.Forms.RadioButton()
        Me.panTempDP = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboTempDP = New System.Windows.Forms.ComboBox()
        Me.panPulseInputType = New System.Windows.Forms.Panel()
        Me.radPulseIn = New System.Windows.Forms.RadioButton()
        Me.lblLevel = New System.Windows.Forms.Label()
        Me.lblTotalizer = New System.Windows.Forms.Label()
        Me.lblAoutScale = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.panManRelay = New System.Windows.Forms.Label()
        Me.panManControl = New System.Windows.Forms.Panel()
        Me.butForceAuto = New System.Windows.Forms.Button()
        Me.butForceManual = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.panManRelays = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.panManAout = New System.Windows.Forms.Panel()
        Me.lblAoutMan = New System.Windows.Forms.Label()
        Me.Label177 = New System.Windows.Forms.Label()
        Me.txtManAout = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboReset = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.panDisplay = New System.Windows.Forms.Panel()
        Me.tabUnits = New System.Windows.Forms.TabControl()
        Me.tabCHAUnits = New System.Windows.Forms.TabPage()
        Me.txtCHAGTotalUnits = New System.Windows.Forms.TextBox()
        Me.txtCHATotalUnits = New System.Windows.Forms.TextBox()
        Me.txtEngUnits = New System.Windows.Forms.TextBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.tabCHBUnits = New System.Windows.Forms.TabPage()
        Me.txtCHBUnits = New System.Windows.Forms.TextBox()
        Me.txtCHBGTotalUnits = New System.Windows.Forms.TextBox()
        Me.txtCHBTotalUnits = New System.Windows.Forms.TextBox()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.tabCHCUnits = New System.Windows.Forms.TabPage()
        Me.txtCHCUnits = New System.Windows.Forms.TextBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.lblCHCUnits = New System.Windows.Forms.Label()
        Me.lblCHBUnits = New System.Windows.Forms.Label()
        Me.cboUnits = New System.Windows.Forms.ComboBox()
        Me.lblDisplayIntensity = New System.Windows.Forms.Label()
        Me.lblEngUnits = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cboDisplayIntensity = New System.Windows.Forms.ComboBox()
        Me.cboSmallDisplay = New System.Windows.Forms.ComboBox()
        Me.cboMainDisplay = New System.Windows.Forms.ComboBox()
        Me.panTempInType = New System.Windows.Forms.Panel()
        Me.radTCType = New System.Windows.Forms.RadioButton()
        Me.radRTDType = New System.Windows.Forms.RadioButton()
        Me.cboRTDType = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboDegC_F = New System.Windows.Forms.ComboBox()
        Me.lblSensorType = New System.Windows.Forms.Label()
        Me.cboTCType = New System.Windows.Forms.ComboBox()
        Me.panInfo = New System.Windows.Forms.Panel()
        Me.txtSfwrID = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtSerNum = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtSfwrRev = New System.Windows.Forms.TextBox()
        Me.panAoutScale = New System.Windows.Forms.Panel()
        Me.txtAoutOutput_2 = New System.Windows.Forms.TextBox()
        Me.txtAoutDisp_2 = New System.Windows.Forms.TextBox()
        Me.txtAoutOutput_1 = New System.Windows.Forms.TextBox()
        Me.txtAoutDisp_1 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Programming = New System.Windows.Forms.TabPage()
        Me.lblProgTab = New System.Windows.Forms.Label()
        Me.panProg = New System.Windows.Forms.Panel()
        Me.tabKFactor = New System.Windows.Forms.TabControl()
        Me.tabCHAKFact = New System.Windows.Forms.TabPage()
        Me.lblCHAMeterinUserCal = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.tabCHBKFact = New System.Windows.Forms.TabPage()
        Me.lblCHBMeterinUserCal = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.radCHBSelKFactMode = New System.Windows.Forms.RadioButton()
        Me.radCHBSelScaleMode = New System.Windows.Forms.RadioButton()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtCHBKFactor = New System.Windows.Forms.TextBox()
        Me.lblKFactor = New System.Windows.Forms.Label()
        Me.tabDualTotalizer = New System.Windows.Forms.TabControl()
        Me.tabCHATotal = New System.Windows.Forms.TabPage()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.lblCHATotResetMode = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.ShapeContainer3 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.tabCHBTotal = New System.Windows.Forms.TabPage()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtCHBGTotalDelay = New System.Windows.Forms.TextBox()
        Me.txtCHBGTotalConvFact = New System.Windows.Forms.TextBox()
        Me.cboCHBGTotalResetMode = New System.Windows.Forms.ComboBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.txtCHBTotalDelay = New System.Windows.Forms.TextBox()
        Me.txtCHBTotalConvFact = New System.Windows.Forms.TextBox()
        Me.cboCHBTotalResetMode = New System.Windows.Forms.ComboBox()
        Me.cboCHBTotalTimeBase = New System.Windows.Forms.ComboBox()
        Me.ShapeContainer4 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lblTotalOpts = New System.Windows.Forms.Label()
        Me.lblScale = New System.Windows.Forms.Label()
        Me.panKFactor = New System.Windows.Forms.Panel()
        Me.txtKFactor = New System.Windows.Forms.TextBox()
        Me.radSelKFactMode = New System.Windows.Forms.RadioButton()
        Me.radSelScaleMode = New System.Windows.Forms.RadioButton()
        Me.lblMeterinUserCal = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.panTotalizer = New System.Windows.Forms.Panel()
        Me.txtGTotalDelay = New System.Windows.Forms.TextBox()
        Me.txtGTotalConvFact = New System.Windows.Forms.TextBox()
        Me.txtTotalDelay = New System.Windows.Forms.TextBox()
        Me.txtTotalConvFact = New System.Windows.Forms.TextBox()
        Me.cboGTotalResetMode = New System.Windows.Forms.ComboBox()
        Me.cboGTotalTimeBase = New System.Windows.Forms.ComboBox()
        Me.cboTotalResetMode = New System.Windows.Forms.ComboBox()
        Me.cboTotalTimeBase = New System.Windows.Forms.ComboBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.lblTotResetMode = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.panScale = New System.Windows.Forms.Panel()
        Me.lblDP = New System.Windows.Forms.Label()
        Me.tabDP = New System.Windows.Forms.TabControl()
        Me.tabCHADP = New System.Windows.Forms.TabPage()
        Me.tabCHBDP = New System.Windows.Forms.TabPage()
        Me.lblCHBDP3 = New System.Windows.Forms.Label()
        Me.lblCHBDP2 = New System.Windows.Forms.Label()
        Me.lblCHBDP1 = New System.Windows.Forms.Label()
        Me.cboCHBRateDP = New System.Windows.Forms.ComboBox()
        Me.cboCHBGrandTotalDP = New System.Windows.Forms.ComboBox()
        Me.cboCHBTotalDP = New System.Windows.Forms.ComboBox()
        Me.tacCHCDP = New System.Windows.Forms.TabPage()
        Me.cboCHCDP = New System.Windows.Forms.ComboBox()
        Me.lblCHBNumbPoints = New System.Windows.Forms.Label()
        Me.cboNumCHBPoints = New System.Windows.Forms.ComboBox()
        Me.dgvPrimaryScale = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvPV2Scale = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvPV2VScale = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panDP = New System.Windows.Forms.Panel()
        Me.lblDP3 = New System.Windows.Forms.Label()
        Me.lblDP2 = New System.Windows.Forms.Label()
        Me.lblDP1 = New System.Windows.Forms.Label()
        Me.cboGrandTotalDP = New System.Windows.Forms.ComboBox()
        Me.cboTotalDP = New System.Windows.Forms.ComboBox()
        Me.cboRateDP = New System.Windows.Forms.ComboBox()
        Me.cboPV2DP = New System.Windows.Forms.ComboBox()
        Me.dgvPriVScale = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblPV2NumbPoints = New System.Windows.Forms.Label()
        Me.lblPV2Scale = New System.Windows.Forms.Label()
        Me.lblPriScale = New System.Windows.Forms.Label()
        Me.cboNumPV2Points = New System.Windows.Forms.ComboBox()
        Me.lblPVRateNumbPoints = New System.Windows.Forms.Label()
        Me.cboNumPriPoints = New System.Windows.Forms.ComboBox()
        Me.panExcel = New System.Windows.Forms.Panel()
        Me.butExcelImport = New System.Windows.Forms.Button()
        Me.butExcelExport = New System.Windows.Forms.Button()
        Me.lblRelayTab = New System.Windows.Forms.TabPage()
        Me.tabRelays = New System.Windows.Forms.TabControl()
        Me.Relays_1_4 = New System.Windows.Forms.TabPage()
        Me.Relays_5_8 = New System.Windows.Forms.TabPage()
        Me.AdvFeatures = New System.Windows.Forms.TabPage()
        Me.lblAdvancedTab = New System.Windows.Forms.Label()
        Me.panAdvProg = New System.Windows.Forms.Panel()
        Me.tabGenSettings = New System.Windows.Forms.TabControl()
        Me.tabCHAGenSet = New System.Windows.Forms.TabPage()
        Me.tabCHBGenSet = New System.Windows.Forms.TabPage()
        Me.radCHBHighSpeed = New System.Windows.Forms.RadioButton()
        Me.txtCHBFilterValue = New System.Windows.Forms.TextBox()
        Me.lblCHBFilterValue = New System.Windows.Forms.Label()
        Me.lblCHBCutoff = New System.Windows.Forms.Label()
        Me.txtCHBBypass = New System.Windows.Forms.TextBox()
        Me.txtCHBCutoff = New System.Windows.Forms.TextBox()
        Me.lblCHBBypass = New System.Windows.Forms.Label()
        Me.butSetFactDefs = New System.Windows.Forms.Button()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.lblSelect = New System.Windows.Forms.Label()
        Me.panSelectMenu = New System.Windows.Forms.Panel()
        Me.tabFunction = New System.Windows.Forms.TabControl()
        Me.tabCHAFunction = New System.Windows.Forms.TabPage()
        Me.lblCHAExponent = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblCHALength = New System.Windows.Forms.Label()
        Me.lblCHADiameter = New System.Windows.Forms.Label()
        Me.tabCHBFunction = New System.Windows.Forms.TabPage()
        Me.chkCHBInchCm = New System.Windows.Forms.CheckBox()
        Me.lblCHBExponent = New System.Windows.Forms.Label()
        Me.txtCHBExponent = New System.Windows.Forms.TextBox()
        Me.cboCHBFunction = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.lblCHBLength = New System.Windows.Forms.Label()
        Me.txtCHBLength = New System.Windows.Forms.TextBox()
        Me.lblCHBDiameter = New System.Windows.Forms.Label()
        Me.txtCHBDiameter = New System.Windows.Forms.TextBox()
        Me.tabMath = New System.Windows.Forms.TabPage()
        Me.txtFactor = New System.Windows.Forms.TextBox()
        Me.txtAdder = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cboMath = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.tabMultiAout = New System.Windows.Forms.TabControl()
        Me.tabAOutCh1 = New System.Windows.Forms.TabPage()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.tabAOutCh2 = New System.Windows.Forms.TabPage()
        Me.chkCH2Break = New System.Windows.Forms.CheckBox()
        Me.txtCH2AoutBreak = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.cboCH2AoutSource = New System.Windows.Forms.ComboBox()
        Me.tabAOutCh3 = New System.Windows.Forms.TabPage()
        Me.chkCh3Break = New System.Windows.Forms.CheckBox()
        Me.txtCH3AoutBreak = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cboCH3AoutSource = New System.Windows.Forms.ComboBox()
        Me.lblAoutControl = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.panAoutControl = New System.Windows.Forms.Panel()
        Me.txtAoutBreak = New System.Windows.Forms.TextBox()
        Me.chkBreak = New System.Windows.Forms.CheckBox()
        Me.cboAoutSource = New System.Windows.Forms.ComboBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtAoutMin = New System.Windows.Forms.TextBox()
        Me.txtAoutMax = New System.Windows.Forms.TextBox()
        Me.txtAoutURange = New System.Windows.Forms.TextBox()
        Me.txtAoutORange = New System.Windows.Forms.TextBox()
        Me.lblFunction = New System.Windows.Forms.Label()
        Me.panFunction = New System.Windows.Forms.Panel()
        Me.cboFunction = New System.Windows.Forms.ComboBox()
        Me.txtLength = New System.Windows.Forms.TextBox()
        Me.txtExponent = New System.Windows.Forms.TextBox()
        Me.txtDiameter = New System.Windows.Forms.TextBox()
        Me.chkInchCm = New System.Windows.Forms.CheckBox()
        Me.lblExponent = New System.Windows.Forms.Label()
        Me.Label184 = New System.Windows.Forms.Label()
        Me.lblLength = New System.Windows.Forms.Label()
        Me.lblDiameter = New System.Windows.Forms.Label()
        Me.panGenSettings = New System.Windows.Forms.Panel()
        Me.lblCutoff = New System.Windows.Forms.Label()
        Me.lblBypass = New System.Windows.Forms.Label()
        Me.lblFilterValue = New System.Windows.Forms.Label()
        Me.radHighSpeed = New System.Windows.Forms.RadioButton()
        Me.txtCutoff = New System.Windows.Forms.TextBox()
        Me.txtBypass = New System.Windows.Forms.TextBox()
        Me.txtFilterValue = New System.Windows.Forms.TextBox()
        Me.lblHighGate = New System.Windows.Forms.Label()
        Me.cboRounding = New System.Windows.Forms.ComboBox()
        Me.txtHighGate = New System.Windows.Forms.TextBox()
        Me.lblRounding = New System.Windows.Forms.Label()
        Me.lblLowGate = New System.Windows.Forms.Label()
        Me.lblRTDTotal = New System.Windows.Forms.Label()
        Me.txtLowGate = New System.Windows.Forms.TextBox()
        Me.txtRTDTotal = New System.Windows.Forms.TextBox()
        Me.lblAdjust = New System.Windows.Forms.Label()
        Me.txtAdjust = New System.Windows.Forms.TextBox()
        Me.panUserMenu = New System.Windows.Forms.Panel()
        Me.tabBatchUpDn = New System.Windows.Forms.TabControl()
        Me.tabCHAUpDown = New System.Windows.Forms.TabPage()
        Me.panCHAGTotalUpDn = New System.Windows.Forms.Panel()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.panCHATotalUpDn = New System.Windows.Forms.Panel()
        Me.lblCHATCountStart = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.tabCHBUpDown = New System.Windows.Forms.TabPage()
        Me.tabCHBGTotalUpDn = New System.Windows.Forms.Panel()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.txtCHBGTCountDownStart = New System.Windows.Forms.TextBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.radCHBGTotalCountDown = New System.Windows.Forms.RadioButton()
        Me.radCHBGTotalCountUp = New System.Windows.Forms.RadioButton()
        Me.tabCHBTotalUpDn = New System.Windows.Forms.Panel()
        Me.txtCHBTCountDownStart = New System.Windows.Forms.TextBox()
        Me.lblCHBTCountStart = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.radCHBTotalCountDown = New System.Windows.Forms.RadioButton()
        Me.radCHBTotalCountUp = New System.Windows.Forms.RadioButton()
        Me.panBatchUpDn = New System.Windows.Forms.Panel()
        Me.panGTotalUpDn = New System.Windows.Forms.Panel()
        Me.radGTotalCountDown = New System.Windows.Forms.RadioButton()
        Me.radGTotalCountUp = New System.Windows.Forms.RadioButton()
        Me.txtGTCountDownStart = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.panTotalUpDn = New System.Windows.Forms.Panel()
        Me.radTotalCountDown = New System.Windows.Forms.RadioButton()
        Me.radTotalCountUp = New System.Windows.Forms.RadioButton()
        Me.txtTCountDownStart = New System.Windows.Forms.TextBox()
        Me.lblTCountStart = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label196 = New System.Windows.Forms.Label()
        Me.lblBatchUpDn = New System.Windows.Forms.Label()
        Me.panDigOut = New System.Windows.Forms.Panel()
        Me.panAZPTSelect = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.cboTareMode = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtProgTare = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtAZThreshold = New System.Windows.Forms.TextBox()
        Me.radAZOff = New System.Windows.Forms.RadioButton()
        Me.radAZOn = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.panDigIn = New System.Windows.Forms.Panel()
        Me.Label205 = New System.Windows.Forms.Label()
        Me.panFuncKey = New System.Windows.Forms.Panel()
        Me.AdvFeatures_2 = New System.Windows.Forms.TabPage()
        Me.lblUserInput = New System.Windows.Forms.Label()
        Me.panUser = New System.Windows.Forms.Panel()
        Me.Label178 = New System.Windows.Forms.Label()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label191 = New System.Windows.Forms.Label()
        Me.ComboBox21 = New System.Windows.Forms.ComboBox()
        Me.Label192 = New System.Windows.Forms.Label()
        Me.Label193 = New System.Windows.Forms.Label()
        Me.Label194 = New System.Windows.Forms.Label()
        Me.Label195 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.butGetMeterData = New System.Windows.Forms.Button()
        Me.butSendMeterData = New System.Windows.Forms.Button()
        Me.butExit = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.ttpConfig = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDataFileName = New System.Windows.Forms.TextBox()
        Me.PrintMVConfig = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialogMVConfig = New System.Windows.Forms.PrintDialog()
        Me.txtGridDummy = New System.Windows.Forms.TextBox()
        Me.tmrStatusTO = New System.Windows.Forms.Timer(Me.components)
        Me.tmrGPDelay = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.tabConfigure.SuspendLayout()
        Me.Setup.SuspendLayout()
        Me.panSetup.SuspendLayout()
        Me.panQuadMode.SuspendLayout()
        Me.tabAoutScale.SuspendLayout()
        Me.tabCH1Scale.SuspendLayout()
        Me.tabCH2Scale.SuspendLayout()
        Me.tabCH3Scale.SuspendLayout()
        Me.tabInputType.SuspendLayout()
        Me.tabCHAInput.SuspendLayout()
        Me.tabCHBInput.SuspendLayout()
        Me.panCHBRadTot.SuspendLayout()
        Me.panLevel.SuspendLayout()
        Me.panStrainInputType.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.panProcessInType.SuspendLayout()
        Me.panTotEnb.SuspendLayout()
        Me.panTempDP.SuspendLayout()
        Me.panPulseInputType.SuspendLayout()
        Me.panManControl.SuspendLayout()
        Me.panManRelays.SuspendLayout()
        Me.panManAout.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.panDisplay.SuspendLayout()
        Me.tabUnits.SuspendLayout()
        Me.tabCHAUnits.SuspendLayout()
        Me.tabCHBUnits.SuspendLayout()
        Me.tabCHCUnits.SuspendLayout()
        Me.panTempInType.SuspendLayout()
        Me.panInfo.SuspendLayout()
        Me.panAoutScale.SuspendLayout()
        Me.Programming.SuspendLayout()
        Me.panProg.SuspendLayout()
        Me.tabKFactor.SuspendLayout()
        Me.tabCHAKFact.SuspendLayout()
        Me.tabCHBKFact.SuspendLayout()
        Me.tabDualTotalizer.SuspendLayout()
        Me.tabCHATotal.SuspendLayout()
        Me.tabCHBTotal.SuspendLayout()
        Me.panKFactor.SuspendLayout()
        Me.panTotalizer.SuspendLayout()
        Me.panScale.SuspendLayout()
        Me.tabDP.SuspendLayout()
        Me.tabCHBDP.SuspendLayout()
        Me.tacCHCDP.SuspendLayout()
        CType(Me.dgvPrimaryScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPV2Scale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPV2VScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDP.SuspendLayout()
        CType(Me.dgvPriVScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panExcel.SuspendLayout()
        Me.lblRelayTab.SuspendLayout()
        Me.tabRelays.SuspendLayout()
        Me.AdvFeatures.SuspendLayout()
        Me.panAdvProg.SuspendLayout()
        Me.tabGenSettings.SuspendLayout()
        Me.tabCHBGenSet.SuspendLayout()
        Me.panSelectMenu.SuspendLayout()
        Me.tabFunction.SuspendLayout()
        Me.tabCHAFunction.SuspendLayout()
        Me.tabCHBFunction.SuspendLayout()
        Me.tabMath.SuspendLayout()
        Me.tabMultiAout.SuspendLayout()
        Me.tabAOutCh1.SuspendLayout()
        Me.tabAOutCh2.SuspendLayout()
        Me.tabAOutCh3.SuspendLayout()
        Me.panAoutControl.SuspendLayout()
        Me.panFunction.SuspendLayout()
        Me.panGenSettings.SuspendLayout()
        Me.panUserMenu.SuspendLayout()
        Me.tabBatchUpDn.SuspendLayout()
        Me.tabCHAUpDown.SuspendLayout()
        Me.panCHAGTotalUpDn.SuspendLayout()
        Me.panCHATotalUpDn.SuspendLayout()
        Me.tabCHBUpDown.SuspendLayout()
        Me.tabCHBGTotalUpDn.SuspendLayout()
        Me.tabCHBTotalUpDn.SuspendLayout()
        Me.panBatchUpDn.SuspendLayout()
        Me.panGTotalUpDn.SuspendLayout()
        Me.panTotalUpDn.SuspendLayout()
        Me.panAZPTSelect.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.AdvFeatures_2.SuspendLayout()
        Me.panUser.SuspendLayout()
        Me.Panel22.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolStripMenuItem2, Me.ToolStripMenuItem1, Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(815, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReadConfigFileToolStripMenuItem, Me.SaveConfigurationToolStripMenuItem, Me.LoadDefaultsToolStripMenuItem, Me.SaveDefaultsToolStripMenuItem, Me.ToolStripSeparator1, Me.ChangeMeterTypeToolStripMenuItem, Me.ToolStripSeparator2, Me.PrintConfigurationToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ReadConfigFileToolStripMenuItem
        '
        Me.ReadConfigFileToolStripMenuItem.Name = "ReadConfigFileToolStripMenuItem"
        Me.ReadConfigFileToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ReadConfigFileToolStripMenuItem.Text = "Load Configuration"
        '
        'SaveConfigurationToolStripMenuItem
        '
        Me.SaveConfigurationToolStripMenuItem.Name = "SaveConfigurationToolStripMenuItem"
        Me.SaveConfigurationToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.SaveConfigurationToolStripMenuItem.Text = "Save Configuration"
        '
        'LoadDefaultsToolStripMenuItem
        '
        Me.LoadDefaultsToolStripMenuItem.Name = "LoadDefaultsToolStripMenuItem"
        Me.LoadDefaultsToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.LoadDefaultsToolStripMenuItem.Text = "Load Defaults"
        '
        'SaveDefaultsToolStripMenuItem
        '
        Me.SaveDefaultsToolStripMenuItem.Name = "SaveDefaultsToolStripMenuItem"
        Me.SaveDefaultsToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.SaveDefaultsToolStripMenuItem.Text = "Save Defaults"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(175, 6)
        '
        'ChangeMeterTypeToolStripMenuItem
        '
        Me.ChangeMeterTypeToolStripMenuItem.Name = "ChangeMeterTypeToolStripMenuItem"
        Me.ChangeMeterTypeToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ChangeMeterTypeToolStripMenuItem.Text = "Change Meter Type"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(175, 6)
        '
        'PrintConfigurationToolStripMenuItem
        '
        Me.PrintConfigurationToolStripMenuItem.Name = "PrintConfigurationToolStripMenuItem"
        Me.PrintConfigurationToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.PrintConfigurationToolStripMenuItem.Text = "Print Configuration"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ExitToolStripMenuItem.Text = "Exit Program"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(62, 20)
        Me.ToolStripMenuItem2.Text = "Monitor"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(81, 20)
        Me.ToolStripMenuItem1.Text = "Connection"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'txtConfigStatus
        '
        Me.txtConfigStatus.Location = New System.Drawing.Point(210, 553)
        Me.txtConfigStatus.Name = "txtConfigStatus"
        Me.txtConfigStatus.ReadOnly = True
        Me.txtConfigStatus.Size = New System.Drawing.Size(280, 20)
        Me.txtConfigStatus.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(155, 560)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Status"
        '
        'tabConfigure
        '
        Me.tabConfigure.Controls.Add(Me.Setup)
        Me.tabConfigure.Controls.Add(Me.Programming)
        Me.tabConfigure.Controls.Add(Me.lblRelayTab)
        Me.tabConfigure.Controls.Add(Me.AdvFeatures)
        Me.tabConfigure.Controls.Add(Me.AdvFeatures_2)
        Me.tabConfigure.ItemSize = New System.Drawing.Size(100, 18)
        Me.tabConfigure.Location = New System.Drawing.Point(12, 29)
        Me.tabConfigure.Name = "tabConfigure"
        Me.tabConfigure.SelectedIndex = 0
        Me.tabConfigure.ShowToolTips = True
        Me.tabConfigure.Size = New System.Drawing.Size(795, 490)
        Me.tabConfigure.TabIndex = 3
        '
        'Setup
        '
        Me.Setup.BackColor = System.Drawing.SystemColors.Control
        Me.Setup.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Setup.Controls.Add(Me.lblSetupTab)
        Me.Setup.Controls.Add(Me.panSetup)
        Me.Setup.Location = New System.Drawing.Point(4, 22)
        Me.Setup.Name = "Setup"
        Me.Setup.Padding = New System.Windows.Forms.Padding(3)
        Me.Setup.Size = New System.Drawing.Size(787, 464)
        Me.Setup.TabIndex = 0
        Me.Setup.Text = "Setup"
        '
        'lblSetupTab
        '
        Me.lblSetupTab.AutoSize = True
        Me.lblSetupTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetupTab.Location = New System.Drawing.Point(31, 6)
        Me.lblSetupTab.Name = "lblSetupTab"
        Me.lblSetupTab.Size = New System.Drawing.Size(94, 16)
        Me.lblSetupTab.TabIndex = 7
        Me.lblSetupTab.Text = "PDxxx Setup"
        '
        'panSetup
        '
        Me.panSetup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panSetup.Controls.Add(Me.panQuadMode)
        Me.panSetup.Controls.Add(Me.lblTempIn)
        Me.panSetup.Controls.Add(Me.tabAoutScale)
        Me.panSetup.Controls.Add(Me.tabInputType)
        Me.panSetup.Controls.Add(Me.panLevel)
        Me.panSetup.Controls.Add(Me.panStrainInputType)
        Me.panSetup.Controls.Add(Me.lblTempDP)
        Me.panSetup.Controls.Add(Me.panProcessInType)
        Me.panSetup.Controls.Add(Me.panTotEnb)
        Me.panSetup.Controls.Add(Me.panTempDP)
        Me.panSetup.Controls.Add(Me.panPulseInputType)
        Me.panSetup.Controls.Add(Me.lblLevel)
        Me.panSetup.Controls.Add(Me.lblTotalizer)
        Me.panSetup.Controls.Add(Me.lblAoutScale)
        Me.panSetup.Controls.Add(Me.lblInfo)
        Me.panSetup.Controls.Add(Me.panManRelay)
        Me.panSetup.Controls.Add(Me.panManControl)
        Me.panSetup.Controls.Add(Me.Panel3)
        Me.panSetup.Controls.Add(Me.Label20)
        Me.panSetup.Controls.Add(Me.panDisplay)
        Me.panSetup.Controls.Add(Me.panTempInType)
        Me.panSetup.Controls.Add(Me.panInfo)
        Me.panSetup.Controls.Add(Me.panAoutScale)
        Me.panSetup.Location = New System.Drawing.Point(20, 15)
        Me.panSetup.Name = "panSetup"
        Me.panSetup.Size = New System.Drawing.Size(745, 435)
        Me.panSetup.TabIndex = 6
        '
        'panQuadMode
        '
        Me.panQuadMode.BackColor = System.Drawing.SystemColors.Control
        Me.panQuadMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panQuadMode.Controls.Add(Me.cboQuadMode)
        Me.panQuadMode.Controls.Add(Me.Label56)
        Me.panQuadMode.Enabled = False
        Me.panQuadMode.Location = New System.Drawing.Point(481, 230)
        Me.panQuadMode.Name = "panQuadMode"
        Me.panQuadMode.Size = New System.Drawing.Size(138, 75)
        Me.panQuadMode.TabIndex = 44
        Me.panQuadMode.Visible = False
        '
        'cboQuadMode
        '
        Me.cboQuadMode.FormattingEnabled = True
        Me.cboQuadMode.Items.AddRange(New Object() {"Dual", "UD_AB", "UD_AI", "UD_BI", "UD_ABI", "Quad 1", "Quad 2", "Quad 4"})
        Me.cboQuadMode.Location = New System.Drawing.Point(30, 39)
        Me.cboQuadMode.Name = "cboQuadMode"
        Me.cboQuadMode.Size = New System.Drawing.Size(71, 21)
        Me.cboQuadMode.TabIndex = 1
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(35, 19)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(63, 13)
        Me.Label56.TabIndex = 0
        Me.Label56.Text = "Quad Mode"
        '
        'lblTempIn
        '
        Me.lblTempIn.AutoSize = True
        Me.lblTempIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempIn.Location = New System.Drawing.Point(35, 15)
        Me.lblTempIn.Name = "lblTempIn"
        Me.lblTempIn.Size = New System.Drawing.Size(68, 13)
        Me.lblTempIn.TabIndex = 23
        Me.lblTempIn.Text = "Input Type"
        '
        'tabAoutScale
        '
        Me.tabAoutScale.Controls.Add(Me.tabCH1Scale)
        Me.tabAoutScale.Controls.Add(Me.tabCH2Scale)
        Me.tabAoutScale.Controls.Add(Me.tabCH3Scale)
        Me.tabAoutScale.Location = New System.Drawing.Point(195, 286)
        Me.tabAoutScale.Name = "tabAoutScale"
        Me.tabAoutScale.SelectedIndex = 0
        Me.tabAoutScale.Size = New System.Drawing.Size(280, 120)
        Me.tabAoutScale.TabIndex = 43
        '
        'tabCH1Scale
        '
        Me.tabCH1Scale.BackColor = System.Drawing.SystemColors.Control
        Me.tabCH1Scale.Controls.Add(Me.Label98)
        Me.tabCH1Scale.Controls.Add(Me.Label99)
        Me.tabCH1Scale.Controls.Add(Me.Label100)
        Me.tabCH1Scale.Controls.Add(Me.Label101)
        Me.tabCH1Scale.Controls.Add(Me.Label102)
        Me.tabCH1Scale.Controls.Add(Me.Label103)
        Me.tabCH1Scale.Location = New System.Drawing.Point(4, 22)
        Me.tabCH1Scale.Name = "tabCH1Scale"
        Me.tabCH1Scale.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCH1Scale.Size = New System.Drawing.Size(272, 94)
        Me.tabCH1Scale.TabIndex = 0
        Me.tabCH1Scale.Text = "Ch 1"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.Location = New System.Drawing.Point(132, 52)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(78, 13)
        Me.Label98.TabIndex = 19
        Me.Label98.Text = "Output 2 Value"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.Location = New System.Drawing.Point(132, 7)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(78, 13)
        Me.Label99.TabIndex = 18
        Me.Label99.Text = "Output 1 Value"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label100.Location = New System.Drawing.Point(27, 52)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(80, 13)
        Me.Label100.TabIndex = 17
        Me.Label100.Text = "Display 2 Value"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label101.Location = New System.Drawing.Point(27, 7)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(80, 13)
        Me.Label101.TabIndex = 16
        Me.Label101.Text = "Display 1 Value"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label102.Location = New System.Drawing.Point(222, 72)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(28, 16)
        Me.Label102.TabIndex = 15
        Me.Label102.Text = "mA"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.Location = New System.Drawing.Point(222, 27)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(28, 16)
        Me.Label103.TabIndex = 14
        Me.Label103.Text = "mA"
        '
        'tabCH2Scale
        '
        Me.tabCH2Scale.BackColor = System.Drawing.SystemColors.Control
        Me.tabCH2Scale.Controls.Add(Me.Label86)
        Me.tabCH2Scale.Controls.Add(Me.Label87)
        Me.tabCH2Scale.Controls.Add(Me.Label88)
        Me.tabCH2Scale.Controls.Add(Me.Label89)
        Me.tabCH2Scale.Controls.Add(Me.Label90)
        Me.tabCH2Scale.Controls.Add(Me.Label91)
        Me.tabCH2Scale.Controls.Add(Me.txtCH2AoutOutput_2)
        Me.tabCH2Scale.Controls.Add(Me.txtCH2AoutOutput_1)
        Me.tabCH2Scale.Controls.Add(Me.txtCH2AoutDisp_2)
        Me.tabCH2Scale.Controls.Add(Me.txtCH2AoutDisp_1)
        Me.tabCH2Scale.Location = New System.Drawing.Point(4, 22)
        Me.tabCH2Scale.Name = "tabCH2Scale"
        Me.tabCH2Scale.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCH2Scale.Size = New System.Drawing.Size(272, 94)
        Me.tabCH2Scale.TabIndex = 1
        Me.tabCH2Scale.Text = "Ch 2"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.Location = New System.Drawing.Point(132, 52)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(78, 13)
        Me.Label86.TabIndex = 19
        Me.Label86.Text = "Output 2 Value"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label87.Location = New System.Drawing.Point(132, 7)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(78, 13)
        Me.Label87.TabIndex = 18
        Me.Label87.Text = "Output 1 Value"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.Location = New System.Drawing.Point(27, 52)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(80, 13)
        Me.Label88.TabIndex = 17
        Me.Label88.Text = "Display 2 Value"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.Location = New System.Drawing.Point(27, 7)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(80, 13)
        Me.Label89.TabIndex = 16
        Me.Label89.Text = "Display 1 Value"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label90.Location = New System.Drawing.Point(222, 72)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(28, 16)
        Me.Label90.TabIndex = 15
        Me.Label90.Text = "mA"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.Location = New System.Drawing.Point(222, 27)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(28, 16)
        Me.Label91.TabIndex = 14
        Me.Label91.Text = "mA"
        '
        'txtCH2AoutOutput_2
        '
        Me.txtCH2AoutOutput_2.Location = New System.Drawing.Point(132, 67)
        Me.txtCH2AoutOutput_2.Name = "txtCH2AoutOutput_2"
        Me.txtCH2AoutOutput_2.Size = New System.Drawing.Size(80, 20)
        Me.txtCH2AoutOutput_2.TabIndex = 13
        '
        'txtCH2AoutOutput_1
        '
        Me.txtCH2AoutOutput_1.Location = New System.Drawing.Point(132, 22)
        Me.txtCH2AoutOutput_1.Name = "txtCH2AoutOutput_1"
        Me.txtCH2AoutOutput_1.Size = New System.Drawing.Size(80, 20)
        Me.txtCH2AoutOutput_1.TabIndex = 12
        '
        'txtCH2AoutDisp_2
        '
        Me.txtCH2AoutDisp_2.Location = New System.Drawing.Point(27, 67)
        Me.txtCH2AoutDisp_2.Name = "txtCH2AoutDisp_2"
        Me.txtCH2AoutDisp_2.Size = New System.Drawing.Size(80, 20)
        Me.txtCH2AoutDisp_2.TabIndex = 11
        '
        'txtCH2AoutDisp_1
        '
        Me.txtCH2AoutDisp_1.AcceptsReturn = True
        Me.txtCH2AoutDisp_1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtCH2AoutDisp_1.Location = New System.Drawing.Point(27, 22)
        Me.txtCH2AoutDisp_1.Name = "txtCH2AoutDisp_1"
        Me.txtCH2AoutDisp_1.Size = New System.Drawing.Size(80, 20)
        Me.txtCH2AoutDisp_1.TabIndex = 10
        '
        'tabCH3Scale
        '
        Me.tabCH3Scale.BackColor = System.Drawing.SystemColors.Control
        Me.tabCH3Scale.Controls.Add(Me.Label92)
        Me.tabCH3Scale.Controls.Add(Me.Label93)
        Me.tabCH3Scale.Controls.Add(Me.Label94)
        Me.tabCH3Scale.Controls.Add(Me.Label95)
        Me.tabCH3Scale.Controls.Add(Me.Label96)
        Me.tabCH3Scale.Controls.Add(Me.Label97)
        Me.tabCH3Scale.Controls.Add(Me.txtCH3AoutOutput_2)
        Me.tabCH3Scale.Controls.Add(Me.txtCH3AoutOutput_1)
        Me.tabCH3Scale.Controls.Add(Me.txtCH3AoutDisp_2)
        Me.tabCH3Scale.Controls.Add(Me.txtCH3AoutDisp_1)
        Me.tabCH3Scale.Location = New System.Drawing.Point(4, 22)
        Me.tabCH3Scale.Name = "tabCH3Scale"
        Me.tabCH3Scale.Size = New System.Drawing.Size(272, 94)
        Me.tabCH3Scale.TabIndex = 2
        Me.tabCH3Scale.Text = "Ch 3"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.Location = New System.Drawing.Point(132, 52)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(78, 13)
        Me.Label92.TabIndex = 19
        Me.Label92.Text = "Output 2 Value"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.Location = New System.Drawing.Point(132, 7)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(78, 13)
        Me.Label93.TabIndex = 18
        Me.Label93.Text = "Output 1 Value"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.Location = New System.Drawing.Point(27, 52)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(80, 13)
        Me.Label94.TabIndex = 17
        Me.Label94.Text = "Display 2 Value"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.Location = New System.Drawing.Point(27, 7)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(80, 13)
        Me.Label95.TabIndex = 16
        Me.Label95.Text = "Display 1 Value"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.Location = New System.Drawing.Point(222, 72)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(28, 16)
        Me.Label96.TabIndex = 15
        Me.Label96.Text = "mA"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.Location = New System.Drawing.Point(222, 27)
        Me.Label97.Name = "Label97"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()

    End Sub
End Class
