Partial Class frmGearLife
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnCalculate = New System.Windows.Forms.Button()
        Me.lblVersionAnalysis = New System.Windows.Forms.Label()
        Me.gbIdentification = New System.Windows.Forms.GroupBox()
        Me.txtCalculationId = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblCalculationId = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblGearLife = New System.Windows.Forms.Label()
        Me.gbPinion = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.chkShavedPinion = New System.Windows.Forms.CheckBox()
        Me.txtSpeed = New System.Windows.Forms.TextBox()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.txtProfileShiftPinion = New System.Windows.Forms.TextBox()
        Me.txtNrOfTeethPinion = New System.Windows.Forms.TextBox()
        Me.lblProfileShiftPinion = New System.Windows.Forms.Label()
        Me.lblNrOfTeethPinion = New System.Windows.Forms.Label()
        Me.gbMaterialP = New System.Windows.Forms.GroupBox()
        Me.chkIdlerPinion = New System.Windows.Forms.CheckBox()
        Me.txtPoissonsPinion = New System.Windows.Forms.TextBox()
        Me.lblPoissonsPinion = New System.Windows.Forms.Label()
        Me.txtElasticModulusP = New System.Windows.Forms.TextBox()
        Me.lblElasticModulusP = New System.Windows.Forms.Label()
        Me.gbStressNrPinion = New System.Windows.Forms.GroupBox()
        Me.txtContactPinion = New System.Windows.Forms.TextBox()
        Me.txtBendPinion = New System.Windows.Forms.TextBox()
        Me.txtYieldPinion = New System.Windows.Forms.TextBox()
        Me.lblContactfPinion = New System.Windows.Forms.Label()
        Me.lblBendPinion = New System.Windows.Forms.Label()
        Me.lblYieldPinion = New System.Windows.Forms.Label()
        Me.cmbMaterialPinion = New System.Windows.Forms.ComboBox()
        Me.txtCoreBHNPinion = New System.Windows.Forms.TextBox()
        Me.lblCoreBhnPinion = New System.Windows.Forms.Label()
        Me.gbGear = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.ChkShavedGear = New System.Windows.Forms.CheckBox()
        Me.gbGearType = New System.Windows.Forms.GroupBox()
        Me.rbRack = New System.Windows.Forms.RadioButton()
        Me.rbInternal = New System.Windows.Forms.RadioButton()
        Me.rbExternal = New System.Windows.Forms.RadioButton()
        Me.txtProfileShiftGear = New System.Windows.Forms.TextBox()
        Me.txtNrOfTeethGear = New System.Windows.Forms.TextBox()
        Me.lblProfileShiftGear = New System.Windows.Forms.Label()
        Me.lblNrOfTeethGear = New System.Windows.Forms.Label()
        Me.gbMaterialG = New System.Windows.Forms.GroupBox()
        Me.chkIdlerGear = New System.Windows.Forms.CheckBox()
        Me.txtPoissonsGear = New System.Windows.Forms.TextBox()
        Me.lblPoissonsRatio = New System.Windows.Forms.Label()
        Me.txtElasticModulusG = New System.Windows.Forms.TextBox()
        Me.lblElasticModulusG = New System.Windows.Forms.Label()
        Me.gbStressNrGear = New System.Windows.Forms.GroupBox()
        Me.txtContactGear = New System.Windows.Forms.TextBox()
        Me.txtBendGear = New System.Windows.Forms.TextBox()
        Me.txtYieldGear = New System.Windows.Forms.TextBox()
        Me.lblContactGear = New System.Windows.Forms.Label()
        Me.lblBendGear = New System.Windows.Forms.Label()
        Me.lblYieldGear = New System.Windows.Forms.Label()
        Me.txtCoreBHNGear = New System.Windows.Forms.TextBox()
        Me.lblCoreBhnGear = New System.Windows.Forms.Label()
        Me.cmbMaterialGear = New System.Windows.Forms.ComboBox()
        Me.gbPinionGearData = New System.Windows.Forms.GroupBox()
        Me.gbDPorModule = New System.Windows.Forms.GroupBox()
        Me.rbModule = New System.Windows.Forms.RadioButton()
        Me.lblSlash = New System.Windows.Forms.Label()
        Me.rbDP = New System.Windows.Forms.RadioButton()
        Me.txtModule = New System.Windows.Forms.TextBox()
        Me.txtDPStub = New System.Windows.Forms.TextBox()
        Me.txtDP = New System.Windows.Forms.TextBox()
        Me.gbSafetyFactor = New System.Windows.Forms.GroupBox()
        Me.rbSFSpecial = New System.Windows.Forms.RadioButton()
        Me.rbSFWindT = New System.Windows.Forms.RadioButton()
        Me.rbSFStandard = New System.Windows.Forms.RadioButton()
        Me.txtSafeSpecial_Bending = New System.Windows.Forms.TextBox()
        Me.gbReliability = New System.Windows.Forms.GroupBox()
        Me.rbFailRate10000 = New System.Windows.Forms.RadioButton()
        Me.rbFailRate1000 = New System.Windows.Forms.RadioButton()
        Me.rbFailRate100 = New System.Windows.Forms.RadioButton()
        Me.gbQuality = New System.Windows.Forms.GroupBox()
        Me.cmbQuality = New System.Windows.Forms.ComboBox()
        Me.chkCrowned = New System.Windows.Forms.CheckBox()
        Me.lblCD = New System.Windows.Forms.Label()
        Me.txtCD = New System.Windows.Forms.TextBox()
        Me.gbCutterTipRadius = New System.Windows.Forms.GroupBox()
        Me.chkStdTipRad = New System.Windows.Forms.CheckBox()
        Me.txtCutterTipRadGear = New System.Windows.Forms.TextBox()
        Me.lblCutterTipRadGear = New System.Windows.Forms.Label()
        Me.txtCutterTipRadPinion = New System.Windows.Forms.TextBox()
        Me.lblCutterTipRadPinion = New System.Windows.Forms.Label()
        Me.txtPower = New System.Windows.Forms.TextBox()
        Me.lblPower = New System.Windows.Forms.Label()
        Me.txtFaceWidth = New System.Windows.Forms.TextBox()
        Me.lblFaceWidth = New System.Windows.Forms.Label()
        Me.gbBevelGears = New System.Windows.Forms.GroupBox()
        Me.gbPinRotDir = New System.Windows.Forms.GroupBox()
        Me.rbPinRotationCWW = New System.Windows.Forms.RadioButton()
        Me.rbPinRotationCW = New System.Windows.Forms.RadioButton()
        Me.gbPinionSpiral = New System.Windows.Forms.GroupBox()
        Me.rbPinSpiralRH = New System.Windows.Forms.RadioButton()
        Me.rbPinSpiralLH = New System.Windows.Forms.RadioButton()
        Me.lblConcaveConvex2 = New System.Windows.Forms.Label()
        Me.lblConcaveConvex0 = New System.Windows.Forms.Label()
        Me.lblConcaveConvex1 = New System.Windows.Forms.Label()
        Me.rbConeDist = New System.Windows.Forms.RadioButton()
        Me.rbModuleDP = New System.Windows.Forms.RadioButton()
        Me.txtConeDist = New System.Windows.Forms.TextBox()
        Me.gbSpiralAngle = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtSpiralAngleSec = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSpiralAngleDeg = New System.Windows.Forms.TextBox()
        Me.txtSpiralAngleMin = New System.Windows.Forms.TextBox()
        Me.gbxShaftAng = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtShaftAngSec = New System.Windows.Forms.TextBox()
        Me.lblSAMin = New System.Windows.Forms.Label()
        Me.lblSADeg = New System.Windows.Forms.Label()
        Me.txtShaftAngDeg = New System.Windows.Forms.TextBox()
        Me.txtShaftAngMin = New System.Windows.Forms.TextBox()
        Me.txtServiceFactorBend = New System.Windows.Forms.TextBox()
        Me.lblServiceFactor = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TechnicalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FAQsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SamplesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sample01ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sample02ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sample03ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutputUnitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglishTorqueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InLbfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FtLbfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MetricTorqueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HoursOfLifeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbMeshTupe = New System.Windows.Forms.GroupBox()
        Me.gbLoading = New System.Windows.Forms.GroupBox()
        Me.rbHPSTC = New System.Windows.Forms.RadioButton()
        Me.rbTip = New System.Windows.Forms.RadioButton()
        Me.rbSpiralBevel = New System.Windows.Forms.RadioButton()
        Me.rbBevel = New System.Windows.Forms.RadioButton()
        Me.rbHelical = New System.Windows.Forms.RadioButton()
        Me.rbSpur = New System.Windows.Forms.RadioButton()
        Me.gbPrint = New System.Windows.Forms.GroupBox()
        Me.chkFactors = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblToothThinning = New System.Windows.Forms.Label()
        Me.txtToothThinning = New System.Windows.Forms.TextBox()
        Me.gbLifeRequired = New System.Windows.Forms.GroupBox()
        Me.txtHoursOfLife = New System.Windows.Forms.TextBox()
        Me.gbSpecialFactors = New System.Windows.Forms.GroupBox()
        Me.txtServiceFactorPitt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtWholeDepthFactor = New System.Windows.Forms.TextBox()
        Me.lblWholeDepth = New System.Windows.Forms.Label()
        Me.gbHelixAngle = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtHelixAngleSec = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtHelixAngleDeg = New System.Windows.Forms.TextBox()
        Me.txtHelixAngleMin = New System.Windows.Forms.TextBox()
        Me.gbPressureAngle = New System.Windows.Forms.GroupBox()
        Me.lblPASec = New System.Windows.Forms.Label()
        Me.txtPressureAngleSec = New System.Windows.Forms.TextBox()
        Me.lblPAMin = New System.Windows.Forms.Label()
        Me.txtPressureAngleMin = New System.Windows.Forms.TextBox()
        Me.txtPressureAngleDeg = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.gbUnits = New System.Windows.Forms.GroupBox()
        Me.rbEnglish = New System.Windows.Forms.RadioButton()
        Me.rbMetric = New System.Windows.Forms.RadioButton()
        Me.btnClearScreen = New System.Windows.Forms.Button()
        Me.btnCylIJTest = New System.Windows.Forms.Button()
        Me.gbTest = New System.Windows.Forms.GroupBox()
        Me.BevelIJTest = New System.Windows.Forms.Button()
        Me.btmIntExtTest = New System.Windows.Forms.Button()
        Me.lblUnits = New System.Windows.Forms.Label()
        Me.gbIdentification.SuspendLayout
        Me.gbPinion.SuspendLayout
        Me.GroupBox8.SuspendLayout
        Me.gbMaterialP.SuspendLayout
        Me.gbStressNrPinion.SuspendLayout
        Me.gbGear.SuspendLayout
        Me.GroupBox9.SuspendLayout
        Me.gbGearType.SuspendLayout
        Me.gbMaterialG.SuspendLayout
        Me.gbStressNrGear.SuspendLayout
        Me.gbPinionGearData.SuspendLayout
        Me.gbDPorModule.SuspendLayout
        Me.gbSafetyFactor.SuspendLayout
        Me.gbReliability.SuspendLayout
        Me.gbQuality.SuspendLayout
        Me.gbCutterTipRadius.SuspendLayout
        Me.gbBevelGears.SuspendLayout
        Me.gbPinRotDir.SuspendLayout
        Me.gbPinionSpiral.SuspendLayout
        Me.gbSpiralAngle.SuspendLayout
        Me.gbxShaftAng.SuspendLayout
        Me.MenuStrip.SuspendLayout
        Me.gbMeshTupe.SuspendLayout
        Me.gbLoading.SuspendLayout
        Me.gbPrint.SuspendLayout
        Me.gbLifeRequired.SuspendLayout
        Me.gbSpecialFactors.SuspendLayout
        Me.gbHelixAngle.SuspendLayout
        Me.gbPressureAngle.SuspendLayout
        Me.gbUnits.SuspendLayout
        Me.gbTest.SuspendLayout
        Me.SuspendLayout
        '
        'btnCalculate
        '
        Me.btnCalculate.BackColor = System.Drawing.Color.Lime
        Me.btnCalculate.Location = New System.Drawing.Point(782, 492)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(80, 30)
        Me.btnCalculate.TabIndex = 14
        Me.btnCalculate.Text = "Calculate"
        Me.btnCalculate.UseVisualStyleBackColor = false
        '
        'lblVersionAnalysis
        '
        Me.lblVersionAnalysis.Location = New System.Drawing.Point(557, 25)
        Me.lblVersionAnalysis.Name = "lblVersionAnalysis"
        Me.lblVersionAnalysis.Size = New System.Drawing.Size(200, 16)
        Me.lblVersionAnalysis.TabIndex = 1
        Me.lblVersionAnalysis.Text = "Version"
        '
        'gbIdentification
        '
        Me.gbIdentification.Controls.Add(Me.txtCalculationId)
        Me.gbIdentification.Controls.Add(Me.txtName)
        Me.gbIdentification.Controls.Add(Me.lblCalculationId)
        Me.gbIdentification.Controls.Add(Me.Label1)
        Me.gbIdentification.Location = New System.Drawing.Point(15, 48)
        Me.gbIdentification.Name = "gbIdentification"
        Me.gbIdentification.Size = New System.Drawing.Size(263, 104)
        Me.gbIdentification.TabIndex = 2
        Me.gbIdentification.TabStop = false
        Me.gbIdentification.Text = "Identification"
        Me.ToolTip1.SetToolTip(Me.gbIdentification, "This will be printed at top of output")
        '
        'txtCalculationId
        '
        Me.txtCalculationId.Location = New System.Drawing.Point(96, 56)
        Me.txtCalculationId.Multiline = true
        Me.txtCalculationId.Name = "txtCalculationId"
        Me.txtCalculationId.Size = New System.Drawing.Size(155, 33)
        Me.txtCalculationId.TabIndex = 2
        Me.txtCalculationId.Text = "Job and mesh description or other identification"
        Me.ToolTip1.SetToolTip(Me.txtCalculationId, "Enter any identification text")
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(96, 24)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(155, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = "Designer's Name"
        Me.ToolTip1.SetToolTip(Me.txtName, "Enter any identification text")
        '
        'lblCalculationId
        '
        Me.lblCalculationId.Location = New System.Drawing.Point(8, 58)
        Me.lblCalculationId.Name = "lblCalculationId"
        Me.lblCalculationId.Size = New System.Drawing.Size(80, 16)
        Me.lblCalculationId.TabIndex = 1
        Me.lblCalculationId.Text = "Calculation ID"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Engineer"
        '
        'lblGearLife
        '
        Me.lblGearLife.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGearLife.Location = New System.Drawing.Point(16, 24)
        Me.lblGearLife.Name = "lblGearLife"
        Me.lblGearLife.Size = New System.Drawing.Size(262, 25)
        Me.lblGearLife.TabIndex = 3
        Me.lblGearLife.Text = "Analyze Gears for Load/Life"
        '
        'gbPinion
        '
        Me.gbPinion.BackColor = System.Drawing.SystemColors.ControlLight
        Me.gbPinion.Controls.Add(Me.GroupBox8)
        Me.gbPinion.Controls.Add(Me.gbMaterialP)
        Me.gbPinion.Location = New System.Drawing.Point(15, 230)
        Me.gbPinion.Name = "gbPinion"
        Me.gbPinion.Size = New System.Drawing.Size(263, 455)
        Me.gbPinion.TabIndex = 4
        Me.gbPinion.TabStop = false
        Me.gbPinion.Text = "Pinion"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkShavedPinion)
        Me.GroupBox8.Controls.Add(Me.txtSpeed)
        Me.GroupBox8.Controls.Add(Me.lblSpeed)
        Me.GroupBox8.Controls.Add(Me.txtProfileShiftPinion)
        Me.GroupBox8.Controls.Add(Me.txtNrOfTeethPinion)
        Me.GroupBox8.Controls.Add(Me.lblProfileShiftPinion)
        Me.GroupBox8.Controls.Add(Me.lblNrOfTeethPinion)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(247, 140)
        Me.GroupBox8.TabIndex = 16
        Me.GroupBox8.TabStop = false
        '
        'chkShavedPinion
        '
        Me.chkShavedPinion.AutoSize = true
        Me.chkShavedPinion.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShavedPinion.Location = New System.Drawing.Point(37, 110)
        Me.chkShavedPinion.Name = "chkShavedPinion"
        Me.chkShavedPinion.Size = New System.Drawing.Size(113, 17)
        Me.chkShavedPinion.TabIndex = 16
        Me.chkShavedPinion.Text = "Shaved or Ground"
        Me.chkShavedPinion.UseVisualStyleBackColor = true
        '
        'txtSpeed
        '
        Me.txtSpeed.Location = New System.Drawing.Point(128, 29)
        Me.txtSpeed.Name = "txtSpeed"
        Me.txtSpeed.Size = New System.Drawing.Size(56, 20)
        Me.txtSpeed.TabIndex = 11
        Me.txtSpeed.Text = "1000"
        Me.txtSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtSpeed, "Operating Speed [RPM]")
        '
        'lblSpeed
        '
        Me.lblSpeed.Location = New System.Drawing.Point(37, 31)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(75, 16)
        Me.lblSpeed.TabIndex = 18
        Me.lblSpeed.Text = "Speed [RPM]"
        Me.ToolTip1.SetToolTip(Me.lblSpeed, "Pinion Speed")
        '
        'txtProfileShiftPinion
        '
        Me.txtProfileShiftPinion.Location = New System.Drawing.Point(128, 79)
        Me.txtProfileShiftPinion.Name = "txtProfileShiftPinion"
        Me.txtProfileShiftPinion.Size = New System.Drawing.Size(48, 20)
        Me.txtProfileShiftPinion.TabIndex = 14
        Me.txtProfileShiftPinion.Text = "0.0"
        Me.txtProfileShiftPinion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNrOfTeethPinion
        '
        Me.txtNrOfTeethPinion.Location = New System.Drawing.Point(128, 53)
        Me.txtNrOfTeethPinion.Name = "txtNrOfTeethPinion"
        Me.txtNrOfTeethPinion.Size = New System.Drawing.Size(40, 20)
        Me.txtNrOfTeethPinion.TabIndex = 12
        Me.txtNrOfTeethPinion.Text = "20"
        Me.txtNrOfTeethPinion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtNrOfTeethPinion, "Number of Pinion Teeth")
        '
        'lblProfileShiftPinion
        '
        Me.lblProfileShiftPinion.Location = New System.Drawing.Point(37, 79)
        Me.lblProfileShiftPinion.Name = "lblProfileShiftPinion"
        Me.lblProfileShiftPinion.Size = New System.Drawing.Size(65, 16)
        Me.lblProfileShiftPinion.TabIndex = 15
        Me.lblProfileShiftPinion.Text = "Profile Shift"
        '
        'lblNrOfTeethPinion
        '
        Me.lblNrOfTeethPinion.Location = New System.Drawing.Point(37, 55)
        Me.lblNrOfTeethPinion.Name = "lblNrOfTeethPinion"
        Me.lblNrOfTeethPinion.Size = New System.Drawing.Size(96, 16)
        Me.lblNrOfTeethPinion.TabIndex = 14
        Me.lblNrOfTeethPinion.Text = "Number of Teeth"
        '
        'gbMaterialP
        '
        Me.gbMaterialP.Controls.Add(Me.chkIdlerPinion)
        Me.gbMaterialP.Controls.Add(Me.txtPoissonsPinion)
        Me.gbMaterialP.Controls.Add(Me.lblPoissonsPinion)
        Me.gbMaterialP.Controls.Add(Me.txtElasticModulusP)
        Me.gbMaterialP.Controls.Add(Me.lblElasticModulusP)
        Me.gbMaterialP.Controls.Add(Me.gbStressNrPinion)
        Me.gbMaterialP.Controls.Add(Me.cmbMaterialPinion)
        Me.gbMaterialP.Controls.Add(Me.txtCoreBHNPinion)
        Me.gbMaterialP.Controls.Add(Me.lblCoreBhnPinion)
        Me.gbMaterialP.Location = New System.Drawing.Point(8, 165)
        Me.gbMaterialP.Name = "gbMaterialP"
        Me.gbMaterialP.Size = New System.Drawing.Size(247, 270)
        Me.gbMaterialP.TabIndex = 0
        Me.gbMaterialP.TabStop = false
        Me.gbMaterialP.Text = "Material"
        '
        'chkIdlerPinion
        '
        Me.chkIdlerPinion.AutoSize = true
        Me.chkIdlerPinion.Location = New System.Drawing.Point(10, 55)
        Me.chkIdlerPinion.Name = "chkIdlerPinion"
        Me.chkIdlerPinion.Size = New System.Drawing.Size(214, 17)
        Me.chkIdlerPinion.TabIndex = 30
        Me.chkIdlerPinion.Text = "Idler or other gear having stress reversal"
        Me.ToolTip1.SetToolTip(Me.chkIdlerPinion, "Check if Pinion is an idler gear or other gear subject to stress reversal"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Bending strength reduced to 70% of standard value if checked.")
        Me.chkIdlerPinion.UseVisualStyleBackColor = true
        '
        'txtPoissonsPinion
        '
        Me.txtPoissonsPinion.Enabled = false
        Me.txtPoissonsPinion.Location = New System.Drawing.Point(130, 240)
        Me.txtPoissonsPinion.Name = "txtPoissonsPinion"
        Me.txtPoissonsPinion.Size = New System.Drawing.Size(64, 20)
        Me.txtPoissonsPinion.TabIndex = 29
        Me.txtPoissonsPinion.Text = "Poissons"
        Me.txtPoissonsPinion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPoissonsPinion
        '
        Me.lblPoissonsPinion.Location = New System.Drawing.Point(50, 242)
        Me.lblPoissonsPinion.Name = "lblPoissonsPinion"
        Me.lblPoissonsPinion.Size = New System.Drawing.Size(80, 16)
        Me.lblPoissonsPinion.TabIndex = 28
        Me.lblPoissonsPinion.Text = "Poisson's Ratio"
        '
        'txtElasticModulusP
        '
        Me.txtElasticModulusP.Enabled = false
        Me.txtElasticModulusP.Location = New System.Drawing.Point(130, 211)
        Me.txtElasticModulusP.Name = "txtElasticModulusP"
        Me.txtElasticModulusP.Size = New System.Drawing.Size(64, 20)
        Me.txtElasticModulusP.TabIndex = 27
        Me.txtElasticModulusP.Text = "Elastic"
        Me.txtElasticModulusP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblElasticModulusP
        '
        Me.lblElasticModulusP.Location = New System.Drawing.Point(17, 208)
        Me.lblElasticModulusP.Name = "lblElasticModulusP"
        Me.lblElasticModulusP.Size = New System.Drawing.Size(105, 26)
        Me.lblElasticModulusP.TabIndex = 26
        Me.lblElasticModulusP.Text = "Modulus of Elasticity [lbf/in^2]"
        '
        'gbStressNrPinion
        '
        Me.gbStressNrPinion.Controls.Add(Me.txtContactPinion)
        Me.gbStressNrPinion.Controls.Add(Me.txtBendPinion)
        Me.gbStressNrPinion.Controls.Add(Me.txtYieldPinion)
        Me.gbStressNrPinion.Controls.Add(Me.lblContactfPinion)
        Me.gbStressNrPinion.Controls.Add(Me.lblBendPinion)
        Me.gbStressNrPinion.Controls.Add(Me.lblYieldPinion)
        Me.gbStressNrPinion.Location = New System.Drawing.Point(11, 90)
        Me.gbStressNrPinion.Name = "gbStressNrPinion"
        Me.gbStressNrPinion.Size = New System.Drawing.Size(224, 88)
        Me.gbStressNrPinion.TabIndex = 17
        Me.gbStressNrPinion.TabStop = false
        Me.gbStressNrPinion.Text = "Stress Numbers"
        '
        'txtContactPinion
        '
        Me.txtContactPinion.Enabled = false
        Me.txtContactPinion.Location = New System.Drawing.Point(120, 64)
        Me.txtContactPinion.Name = "txtContactPinion"
        Me.txtContactPinion.Size = New System.Drawing.Size(64, 20)
        Me.txtContactPinion.TabIndex = 22
        Me.txtContactPinion.Text = "Contact"
        Me.txtContactPinion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBendPinion
        '
        Me.txtBendPinion.Enabled = false
        Me.txtBendPinion.Location = New System.Drawing.Point(120, 40)
        Me.txtBendPinion.Name = "txtBendPinion"
        Me.txtBendPinion.Size = New System.Drawing.Size(64, 20)
        Me.txtBendPinion.TabIndex = 21
        Me.txtBendPinion.Text = "Bend"
        Me.txtBendPinion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtYieldPinion
        '
        Me.txtYieldPinion.Enabled = false
        Me.txtYieldPinion.Location = New System.Drawing.Point(120, 16)
        Me.txtYieldPinion.Name = "txtYieldPinion"
        Me.txtYieldPinion.Size = New System.Drawing.Size(64, 20)
        Me.txtYieldPinion.TabIndex = 20
        Me.txtYieldPinion.Text = "Yield"
        Me.txtYieldPinion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblContactfPinion
        '
        Me.lblContactfPinion.Location = New System.Drawing.Point(40, 64)
        Me.lblContactfPinion.Name = "lblContactfPinion"
        Me.lblContactfPinion.Size = New System.Drawing.Size(56, 16)
        Me.lblContactfPinion.TabIndex = 18
        Me.lblContactfPinion.Text = "Contact"
        '
        'lblBendPinion
        '
        Me.lblBendPinion.Location = New System.Drawing.Point(40, 40)
        Me.lblBendPinion.Name = "lblBendPinion"
        Me.lblBendPinion.Size = New System.Drawing.Size(56, 16)
        Me.lblBendPinion.TabIndex = 17
        Me.lblBendPinion.Text = "Bending"
        '
        'lblYieldPinion
        '
        Me.lblYieldPinion.Location = New System.Drawing.Point(40, 16)
        Me.lblYieldPinion.Name = "lblYieldPinion"
        Me.lblYieldPinion.Size = New System.Drawing.Size(56, 16)
        Me.lblYieldPinion.TabIndex = 16
        Me.lblYieldPinion.Text = "Yield"
        '
        'cmbMaterialPinion
        '
        Me.cmbMaterialPinion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaterialPinion.Location = New System.Drawing.Point(6, 19)
        Me.cmbMaterialPinion.Name = "cmbMaterialPinion"
        Me.cmbMaterialPinion.Size = New System.Drawing.Size(235, 21)
        Me.cmbMaterialPinion.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.cmbMaterialPinion, "Choose pinion material")
        '
        'txtCoreBHNPinion
        '
        Me.txtCoreBHNPinion.Enabled = false
        Me.txtCoreBHNPinion.Location = New System.Drawing.Point(130, 185)
        Me.txtCoreBHNPinion.Name = "txtCoreBHNPinion"
        Me.txtCoreBHNPinion.Size = New System.Drawing.Size(64, 20)
        Me.txtCoreBHNPinion.TabIndex = 25
        Me.txtCoreBHNPinion.Text = "Core BHN"
        Me.txtCoreBHNPinion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCoreBhnPinion
        '
        Me.lblCoreBhnPinion.Location = New System.Drawing.Point(50, 187)
        Me.lblCoreBhnPinion.Name = "lblCoreBhnPinion"
        Me.lblCoreBhnPinion.Size = New System.Drawing.Size(56, 16)
        Me.lblCoreBhnPinion.TabIndex = 24
        Me.lblCoreBhnPinion.Text = "Core BHN"
        '
        'gbGear
        '
        Me.gbGear.BackColor = System.Drawing.SystemColors.ControlLight
        Me.gbGear.Controls.Add(Me.GroupBox9)
        Me.gbGear.Controls.Add(Me.gbMaterialG)
        Me.gbGear.Location = New System.Drawing.Point(290, 230)
        Me.gbGear.Name = "gbGear"
        Me.gbGear.Size = New System.Drawing.Size(263, 455)
        Me.gbGear.TabIndex = 5
        Me.gbGear.TabStop = false
        Me.gbGear.Text = "Gear"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.ChkShavedGear)
        Me.GroupBox9.Controls.Add(Me.gbGearType)
        Me.GroupBox9.Controls.Add(Me.txtProfileShiftGear)
        Me.GroupBox9.Controls.Add(Me.txtNrOfTeethGear)
        Me.GroupBox9.Controls.Add(Me.lblProfileShiftGear)
        Me.GroupBox9.Controls.Add(Me.lblNrOfTeethGear)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(247, 140)
        Me.GroupBox9.TabIndex = 14
        Me.GroupBox9.TabStop = false
        '
        'ChkShavedGear
        '
        Me.ChkShavedGear.AutoSize = true
        Me.ChkShavedGear.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkShavedGear.Location = New System.Drawing.Point(37, 110)
        Me.ChkShavedGear.Name = "ChkShavedGear"
        Me.ChkShavedGear.Size = New System.Drawing.Size(113, 17)
        Me.ChkShavedGear.TabIndex = 17
        Me.ChkShavedGear.Text = "Shaved or Ground"
        Me.ChkShavedGear.UseVisualStyleBackColor = true
        '
        'gbGearType
        '
        Me.gbGearType.Controls.Add(Me.rbRack)
        Me.gbGearType.Controls.Add(Me.rbInternal)
        Me.gbGearType.Controls.Add(Me.rbExternal)
        Me.gbGearType.Location = New System.Drawing.Point(8, 8)
        Me.gbGearType.Name = "gbGearType"
        Me.gbGearType.Size = New System.Drawing.Size(233, 40)
        Me.gbGearType.TabIndex = 19
        Me.gbGearType.TabStop = false
        Me.gbGearType.Text = "Type"
        '
        'rbRack
        '
        Me.rbRack.AutoSize = true
        Me.rbRack.Location = New System.Drawing.Point(170, 16)
        Me.rbRack.Name = "rbRack"
        Me.rbRack.Size = New System.Drawing.Size(51, 17)
        Me.rbRack.TabIndex = 11
        Me.rbRack.TabStop = true
        Me.rbRack.Text = "Rack"
        Me.rbRack.UseVisualStyleBackColor = true
        '
        'rbInternal
        '
        Me.rbInternal.Location = New System.Drawing.Point(91, 16)
        Me.rbInternal.Name = "rbInternal"
        Me.rbInternal.Size = New System.Drawing.Size(60, 16)
        Me.rbInternal.TabIndex = 10
        Me.rbInternal.Text = "Internal"
        '
        'rbExternal
        '
        Me.rbExternal.Checked = true
        Me.rbExternal.Location = New System.Drawing.Point(8, 16)
        Me.rbExternal.Name = "rbExternal"
        Me.rbExternal.Size = New System.Drawing.Size(64, 16)
        Me.rbExternal.TabIndex = 9
        Me.rbExternal.TabStop = true
        Me.rbExternal.Text = "External"
        '
        'txtProfileShiftGear
        '
        Me.txtProfileShiftGear.Location = New System.Drawing.Point(133, 77)
        Me.txtProfileShiftGear.Name = "txtProfileShiftGear"
        Me.txtProfileShiftGear.Size = New System.Drawing.Size(48, 20)
        Me.txtProfileShiftGear.TabIndex = 15
        Me.txtProfileShiftGear.Text = "0.0"
        Me.txtProfileShiftGear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNrOfTeethGear
        '
        Me.txtNrOfTeethGear.Location = New System.Drawing.Point(133, 53)
        Me.txtNrOfTeethGear.Name = "txtNrOfTeethGear"
        Me.txtNrOfTeethGear.Size = New System.Drawing.Size(40, 20)
        Me.txtNrOfTeethGear.TabIndex = 13
        Me.txtNrOfTeethGear.Text = "30"
        Me.txtNrOfTeethGear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblProfileShiftGear
        '
        Me.lblProfileShiftGear.Location = New System.Drawing.Point(37, 79)
        Me.lblProfileShiftGear.Name = "lblProfileShiftGear"
        Me.lblProfileShiftGear.Size = New System.Drawing.Size(72, 16)
        Me.lblProfileShiftGear.TabIndex = 14
        Me.lblProfileShiftGear.Text = "Profile Shift"
        '
        'lblNrOfTeethGear
        '
        Me.lblNrOfTeethGear.Location = New System.Drawing.Point(37, 55)
        Me.lblNrOfTeethGear.Name = "lblNrOfTeethGear"
        Me.lblNrOfTeethGear.Size = New System.Drawing.Size(96, 16)
        Me.lblNrOfTeethGear.TabIndex = 13
        Me.lblNrOfTeethGear.Text = "Number of Teeth"
        Me.ToolTip1.SetToolTip(Me.lblNrOfTeethGear, "Number of Gear teeth")
        '
        'gbMaterialG
        '
        Me.gbMaterialG.Controls.Add(Me.chkIdlerGear)
        Me.gbMaterialG.Controls.Add(Me.txtPoissonsGear)
        Me.gbMaterialG.Controls.Add(Me.lblPoissonsRatio)
        Me.gbMaterialG.Controls.Add(Me.txtElasticModulusG)
        Me.gbMaterialG.Controls.Add(Me.lblElasticModulusG)
        Me.gbMaterialG.Controls.Add(Me.gbStressNrGear)
        Me.gbMaterialG.Controls.Add(Me.txtCoreBHNGear)
        Me.gbMaterialG.Controls.Add(Me.lblCoreBhnGear)
        Me.gbMaterialG.Controls.Add(Me.cmbMaterialGear)
        Me.gbMaterialG.Location = New System.Drawing.Point(8, 165)
        Me.gbMaterialG.Name = "gbMaterialG"
        Me.gbMaterialG.Size = New System.Drawing.Size(247, 270)
        Me.gbMaterialG.TabIndex = 1
        Me.gbMaterialG.TabStop = false
        Me.gbMaterialG.Text = "Material"
        '
        'chkIdlerGear
        '
        Me.chkIdlerGear.AutoSize = true
        Me.chkIdlerGear.Location = New System.Drawing.Point(8, 55)
        Me.chkIdlerGear.Name = "chkIdlerGear"
        Me.chkIdlerGear.Size = New System.Drawing.Size(214, 17)
        Me.chkIdlerGear.TabIndex = 31
        Me.chkIdlerGear.Text = "Idler or other gear having stress reversal"
        Me.ToolTip1.SetToolTip(Me.chkIdlerGear, "Check if Gear is an idler gear or other gear subject to stress reversal."&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Bending strength reduced to 70% of standard value if checked.")
        Me.chkIdlerGear.UseVisualStyleBackColor = true
        '
        'txtPoissonsGear
        '
        Me.txtPoissonsGear.Enabled = false
        Me.txtPoissonsGear.Location = New System.Drawing.Point(126, 240)
        Me.txtPoissonsGear.Name = "txtPoissonsGear"
        Me.txtPoissonsGear.Size = New System.Drawing.Size(64, 20)
        Me.txtPoissonsGear.TabIndex = 16
        Me.txtPoissonsGear.Text = "Poissons"
        Me.txtPoissonsGear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPoissonsRatio
        '
        Me.lblPoissonsRatio.Location = New System.Drawing.Point(44, 242)
        Me.lblPoissonsRatio.Name = "lblPoissonsRatio"
        Me.lblPoissonsRatio.Size = New System.Drawing.Size(80, 16)
        Me.lblPoissonsRatio.TabIndex = 15
        Me.lblPoissonsRatio.Text = "Poisson's Ratio"
        '
        'txtElasticModulusG
        '
        Me.txtElasticModulusG.Enabled = false
        Me.txtElasticModulusG.Location = New System.Drawing.Point(126, 211)
        Me.txtElasticModulusG.Name = "txtElasticModulusG"
        Me.txtElasticModulusG.Size = New System.Drawing.Size(64, 20)
        Me.txtElasticModulusG.TabIndex = 14
        Me.txtElasticModulusG.Text = "Elastic"
        Me.txtElasticModulusG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblElasticModulusG
        '
        Me.lblElasticModulusG.Location = New System.Drawing.Point(17, 208)
        Me.lblElasticModulusG.Name = "lblElasticModulusG"
        Me.lblElasticModulusG.Size = New System.Drawing.Size(105, 26)
        Me.lblElasticModulusG.TabIndex = 13
        Me.lblElasticModulusG.Text = "Modulus of Elasticity [lbf/in^2]"
        '
        'gbStressNrGear
        '
        Me.gbStressNrGear.Controls.Add(Me.txtContactGear)
        Me.gbStressNrGear.Controls.Add(Me.txtBendGear)
        Me.gbStressNrGear.Controls.Add(Me.txtYieldGear)
        Me.gbStressNrGear.Controls.Add(Me.lblContactGear)
        Me.gbStressNrGear.Controls.Add(Me.lblBendGear)
        Me.gbStressNrGear.Controls.Add(Me.lblYieldGear)
        Me.gbStressNrGear.Location = New System.Drawing.Point(7, 90)
        Me.gbStressNrGear.Name = "gbStressNrGear"
        Me.gbStressNrGear.Size = New System.Drawing.Size(224, 88)
        Me.gbStressNrGear.TabIndex = 12
        Me.gbStressNrGear.TabStop = false
        Me.gbStressNrGear.Text = "Stress Numbers"
        '
        'txtContactGear
        '
        Me.txtContactGear.Enabled = false
        Me.txtContactGear.Location = New System.Drawing.Point(120, 64)
        Me.txtContactGear.Name = "txtContactGear"
        Me.txtContactGear.Size = New System.Drawing.Size(64, 20)
        Me.txtContactGear.TabIndex = 16
        Me.txtContactGear.Text = "Contact"
        Me.txtContactGear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBendGear
        '
        Me.txtBendGear.Enabled = false
        Me.txtBendGear.Location = New System.Drawing.Point(120, 40)
        Me.txtBendGear.Name = "txtBendGear"
        Me.txtBendGear.Size = New System.Drawing.Size(64, 20)
        Me.txtBendGear.TabIndex = 15
        Me.txtBendGear.Text = "Bend"
        Me.txtBendGear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtYieldGear
        '
        Me.txtYieldGear.Enabled = false
        Me.txtYieldGear.Location = New System.Drawing.Point(120, 16)
        Me.txtYieldGear.Name = "txtYieldGear"
        Me.txtYieldGear.Size = New System.Drawing.Size(64, 20)
        Me.txtYieldGear.TabIndex = 14
        Me.txtYieldGear.Text = "Yield"
        Me.txtYieldGear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblContactGear
        '
        Me.lblContactGear.Location = New System.Drawing.Point(40, 64)
        Me.lblContactGear.Name = "lblContactGear"
        Me.lblContactGear.Size = New System.Drawing.Size(56, 16)
        Me.lblContactGear.TabIndex = 13
        Me.lblContactGear.Text = "Contact"
        '
        'lblBendGear
        '
        Me.lblBendGear.Location = New System.Drawing.Point(40, 40)
        Me.lblBendGear.Name = "lblBendGear"
        Me.lblBendGear.Size = New System.Drawing.Size(56, 16)
        Me.lblBendGear.TabIndex = 12
        Me.lblBendGear.Text = "Bending"
        '
        'lblYieldGear
        '
        Me.lblYieldGear.Location = New System.Drawing.Point(40, 16)
        Me.lblYieldGear.Name = "lblYieldGear"
        Me.lblYieldGear.Size = New System.Drawing.Size(56, 16)
        Me.lblYieldGear.TabIndex = 11
        Me.lblYieldGear.Text = "Yield"
        '
        'txtCoreBHNGear
        '
        Me.txtCoreBHNGear.Enabled = false
        Me.txtCoreBHNGear.Location = New System.Drawing.Point(126, 185)
        Me.txtCoreBHNGear.Name = "txtCoreBHNGear"
        Me.txtCoreBHNGear.Size = New System.Drawing.Size(64, 20)
        Me.txtCoreBHNGear.TabIndex = 11
        Me.txtCoreBHNGear.Text = "Core BHN"
        Me.txtCoreBHNGear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCoreBhnGear
        '
        Me.lblCoreBhnGear.Location = New System.Drawing.Point(44, 182)
        Me.lblCoreBhnGear.Name = "lblCoreBhnGear"
        Me.lblCoreBhnGear.Size = New System.Drawing.Size(56, 16)
        Me.lblCoreBhnGear.TabIndex = 6
        Me.lblCoreBhnGear.Text = "Core BHN"
        '
        'cmbMaterialGear
        '
        Me.cmbMaterialGear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaterialGear.Location = New System.Drawing.Point(6, 19)
        Me.cmbMaterialGear.Name = "cmbMaterialGear"
        Me.cmbMaterialGear.Size = New System.Drawing.Size(235, 21)
        Me.cmbMaterialGear.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.cmbMaterialGear, "Choose Gear material")
        '
        'gbPinionGearData
        '
        Me.gbPinionGearData.Controls.Add(Me.gbDPorModule)
        Me.gbPinionGearData.Controls.Add(Me.gbSafetyFactor)
        Me.gbPinionGearData.Controls.Add(Me.gbReliability)
        Me.gbPinionGearData.Controls.Add(Me.gbQuality)
        Me.gbPinionGearData.Controls.Add(Me.chkCrowned)
        Me.gbPinionGearData.Controls.Add(Me.lblCD)
        Me.gbPinionGearData.Controls.Add(Me.txtCD)
        Me.gbPinionGearData.Controls.Add(Me.gbCutterTipRadius)
        Me.gbPinionGearData.Controls.Add(Me.txtPower)
        Me.gbPinionGearData.Controls.Add(Me.lblPower)
        Me.gbPinionGearData.Controls.Add(Me.txtFaceWidth)
        Me.gbPinionGearData.Controls.Add(Me.lblFaceWidth)
        Me.gbPinionGearData.Location = New System.Drawing.Point(560, 50)
        Me.gbPinionGearData.Name = "gbPinionGearData"
        Me.gbPinionGearData.Size = New System.Drawing.Size(190, 586)
        Me.gbPinionGearData.TabIndex = 6
        Me.gbPinionGearData.TabStop = false
        Me.gbPinionGearData.Text = "Pinion/Gear Data"
        '
        'gbDPorModule
        '
        Me.gbDPorModule.Controls.Add(Me.rbModule)
        Me.gbDPorModule.Controls.Add(Me.lblSlash)
        Me.gbDPorModule.Controls.Add(Me.rbDP)
        Me.gbDPorModule.Controls.Add(Me.txtModule)
        Me.gbDPorModule.Controls.Add(Me.txtDPStub)
        Me.gbDPorModule.Controls.Add(Me.txtDP)
        Me.gbDPorModule.Location = New System.Drawing.Point(10, 70)
        Me.gbDPorModule.Name = "gbDPorModule"
        Me.gbDPorModule.Size = New System.Drawing.Size(170, 63)
        Me.gbDPorModule.TabIndex = 30
        Me.gbDPorModule.TabStop = false
        '
        'rbModule
        '
        Me.rbModule.AutoSize = true
        Me.rbModule.Checked = true
        Me.rbModule.Location = New System.Drawing.Point(6, 13)
        Me.rbModule.Name = "rbModule"
        Me.rbModule.Size = New System.Drawing.Size(96, 17)
        Me.rbModule.TabIndex = 20
        Me.rbModule.TabStop = true
        Me.rbModule.Text = "Normal Module"
        Me.rbModule.UseVisualStyleBackColor = true
        '
        'lblSlash
        '
        Me.lblSlash.AutoSize = true
        Me.lblSlash.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblSlash.Location = New System.Drawing.Point(129, 37)
        Me.lblSlash.Name = "lblSlash"
        Me.lblSlash.Size = New System.Drawing.Size(13, 20)
        Me.lblSlash.TabIndex = 29
        Me.lblSlash.Text = "/"
        '
        'rbDP
        '
        Me.rbDP.AutoSize = true
        Me.rbDP.Location = New System.Drawing.Point(6, 37)
        Me.rbDP.Name = "rbDP"
        Me.rbDP.Size = New System.Drawing.Size(76, 17)
        Me.rbDP.TabIndex = 21
        Me.rbDP.Text = "Normal DP"
        Me.rbDP.UseVisualStyleBackColor = true
        '
        'txtModule
        '
        Me.txtModule.Location = New System.Drawing.Point(113, 12)
        Me.txtModule.Name = "txtModule"
        Me.txtModule.Size = New System.Drawing.Size(45, 20)
        Me.txtModule.TabIndex = 22
        Me.txtModule.Text = "5"
        Me.txtModule.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDPStub
        '
        Me.txtDPStub.Location = New System.Drawing.Point(139, 37)
        Me.txtDPStub.Name = "txtDPStub"
        Me.txtDPStub.Size = New System.Drawing.Size(24, 20)
        Me.txtDPStub.TabIndex = 24
        '
        'txtDP
        '
        Me.txtDP.Enabled = false
        Me.txtDP.Location = New System.Drawing.Point(88, 37)
        Me.txtDP.Name = "txtDP"
        Me.txtDP.Size = New System.Drawing.Size(37, 20)
        Me.txtDP.TabIndex = 23
        Me.txtDP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbSafetyFactor
        '
        Me.gbSafetyFactor.Controls.Add(Me.rbSFSpecial)
        Me.gbSafetyFactor.Controls.Add(Me.rbSFWindT)
        Me.gbSafetyFactor.Controls.Add(Me.rbSFStandard)
        Me.gbSafetyFactor.Controls.Add(Me.txtSafeSpecial_Bending)
        Me.gbSafetyFactor.Location = New System.Drawing.Point(6, 382)
        Me.gbSafetyFactor.Name = "gbSafetyFactor"
        Me.gbSafetyFactor.Size = New System.Drawing.Size(175, 105)
        Me.gbSafetyFactor.TabIndex = 31
        Me.gbSafetyFactor.TabStop = false
        Me.gbSafetyFactor.Text = "Safety Factors"
        '
        'rbSFSpecial
        '
        Me.rbSFSpecial.AutoSize = true
        Me.rbSFSpecial.Location = New System.Drawing.Point(5, 65)
        Me.rbSFSpecial.Name = "rbSFSpecial"
        Me.rbSFSpecial.Size = New System.Drawing.Size(60, 17)
        Me.rbSFSpecial.TabIndex = 6
        Me.rbSFSpecial.Text = "Special"
        Me.rbSFSpecial.UseVisualStyleBackColor = true
        '
        'rbSFWindT
        '
        Me.rbSFWindT.AutoSize = true
        Me.rbSFWindT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.rbSFWindT.Location = New System.Drawing.Point(5, 40)
        Me.rbSFWindT.Name = "rbSFWindT"
        Me.rbSFWindT.Size = New System.Drawing.Size(171, 17)
        Me.rbSFWindT.TabIndex = 5
        Me.rbSFWindT.Text = "Wind Turbine and Critical Apps"
        Me.rbSFWindT.UseVisualStyleBackColor = true
        '
        'rbSFStandard
        '
        Me.rbSFStandard.AutoSize = true
        Me.rbSFStandard.Checked = true
        Me.rbSFStandard.Location = New System.Drawing.Point(5, 20)
        Me.rbSFStandard.Name = "rbSFStandard"
        Me.rbSFStandard.Size = New System.Drawing.Size(68, 17)
        Me.rbSFStandard.TabIndex = 4
        Me.rbSFStandard.TabStop = true
        Me.rbSFStandard.Text = "Standard"
        Me.rbSFStandard.UseVisualStyleBackColor = true
        '
        'txtSafeSpecial_Bending
        '
        Me.txtSafeSpecial_Bending.Location = New System.Drawing.Point(72, 63)
        Me.txtSafeSpecial_Bending.Name = "txtSafeSpecial_Bending"
        Me.txtSafeSpecial_Bending.Size = New System.Drawing.Size(33, 20)
        Me.txtSafeSpecial_Bending.TabIndex = 0
        Me.txtSafeSpecial_Bending.Text = "1.00"
        Me.txtSafeSpecial_Bending.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbReliability
        '
        Me.gbReliability.Controls.Add(Me.rbFailRate10000)
        Me.gbReliability.Controls.Add(Me.rbFailRate1000)
        Me.gbReliability.Controls.Add(Me.rbFailRate100)
        Me.gbReliability.Location = New System.Drawing.Point(6, 493)
        Me.gbReliability.Name = "gbReliability"
        Me.gbReliability.Size = New System.Drawing.Size(148, 86)
        Me.gbReliability.TabIndex = 30
        Me.gbReliability.TabStop = false
        Me.gbReliability.Text = "Reliability Factor"
        Me.ToolTip1.SetToolTip(Me.gbReliability, "Probability of Premature Failure")
        '
        'rbFailRate10000
        '
        Me.rbFailRate10000.AutoSize = true
        Me.rbFailRate10000.Location = New System.Drawing.Point(6, 63)
        Me.rbFailRate10000.Name = "rbFailRate10000"
        Me.rbFailRate10000.Size = New System.Drawing.Size(108, 17)
        Me.rbFailRate10000.TabIndex = 2
        Me.rbFailRate10000.Text = "(1.50) 1 in 10,000"
        Me.rbFailRate10000.UseVisualStyleBackColor = true
        '
        'rbFailRate1000
        '
        Me.rbFailRate1000.AutoSize = true
        Me.rbFailRate1000.Location = New System.Drawing.Point(6, 41)
        Me.rbFailRate1000.Name = "rbFailRate1000"
        Me.rbFailRate1000.Size = New System.Drawing.Size(99, 17)
        Me.rbFailRate1000.TabIndex = 1
        Me.rbFailRate1000.Text = "(1.25) 1 in 1000"
        Me.rbFailRate1000.UseVisualStyleBackColor = true
        '
        'rbFailRate100
        '
        Me.rbFailRate100.AutoSize = true
        Me.rbFailRate100.Checked = true
        Me.rbFailRate100.Location = New System.Drawing.Point(6, 19)
        Me.rbFailRate100.Name = "rbFailRate100"
        Me.rbFailRate100.Size = New System.Drawing.Size(93, 17)
        Me.rbFailRate100.TabIndex = 0
        Me.rbFailRate100.TabStop = true
        Me.rbFailRate100.Text = "(1.00) 1 in 100"
        Me.rbFailRate100.UseVisualStyleBackColor = true
        '
        'gbQuality
        '
        Me.gbQuality.Controls.Add(Me.cmbQuality)
        Me.gbQuality.Location = New System.Drawing.Point(10, 140)
        Me.gbQuality.Name = "gbQuality"
        Me.gbQuality.Size = New System.Drawing.Size(149, 52)
        Me.gbQuality.TabIndex = 27
        Me.gbQuality.TabStop = false
        Me.gbQuality.Text = "Quality"
        '
        'cmbQuality
        '
        Me.cmbQuality.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQuality.FormattingEnabled = true
        Me.cmbQuality.Location = New System.Drawing.Point(16, 24)
        Me.cmbQuality.Name = "cmbQuality"
        Me.cmbQuality.Size = New System.Drawing.Size(120, 21)
        Me.cmbQuality.TabIndex = 25
        '
        'chkCrowned
        '
        Me.chkCrowned.AutoSize = true
        Me.chkCrowned.Location = New System.Drawing.Point(96, 22)
        Me.chkCrowned.Name = "chkCrowned"
        Me.chkCrowned.Size = New System.Drawing.Size(68, 17)
        Me.chkCrowned.TabIndex = 20
        Me.chkCrowned.Text = "Crowned"
        Me.chkCrowned.UseVisualStyleBackColor = true
        '
        'lblCD
        '
        Me.lblCD.Location = New System.Drawing.Point(7, 241)
        Me.lblCD.Name = "lblCD"
        Me.lblCD.Size = New System.Drawing.Size(110, 26)
        Me.lblCD.TabIndex = 23
        Me.lblCD.Text = "Non-Standard "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Center Distance [mm]"
        '
        'txtCD
        '
        Me.txtCD.Location = New System.Drawing.Point(120, 244)
        Me.txtCD.Name = "txtCD"
        Me.txtCD.Size = New System.Drawing.Size(40, 20)
        Me.txtCD.TabIndex = 30
        '
        'gbCutterTipRadius
        '
        Me.gbCutterTipRadius.Controls.Add(Me.chkStdTipRad)
        Me.gbCutterTipRadius.Controls.Add(Me.txtCutterTipRadGear)
        Me.gbCutterTipRadius.Controls.Add(Me.lblCutterTipRadGear)
        Me.gbCutterTipRadius.Controls.Add(Me.txtCutterTipRadPinion)
        Me.gbCutterTipRadius.Controls.Add(Me.lblCutterTipRadPinion)
        Me.gbCutterTipRadius.Location = New System.Drawing.Point(7, 273)
        Me.gbCutterTipRadius.Name = "gbCutterTipRadius"
        Me.gbCutterTipRadius.Size = New System.Drawing.Size(148, 103)
        Me.gbCutterTipRadius.TabIndex = 16
        Me.gbCutterTipRadius.TabStop = false
        Me.gbCutterTipRadius.Text = "Cutter Tip Radii [mm]"
        '
        'chkStdTipRad
        '
        Me.chkStdTipRad.AutoSize = true
        Me.chkStdTipRad.Checked = true
        Me.chkStdTipRad.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStdTipRad.Location = New System.Drawing.Point(15, 26)
        Me.chkStdTipRad.Name = "chkStdTipRad"
        Me.chkStdTipRad.Size = New System.Drawing.Size(90, 17)
        Me.chkStdTipRad.TabIndex = 33
        Me.chkStdTipRad.Text = "Std. Tip Radii"
        Me.chkStdTipRad.UseVisualStyleBackColor = true
        '
        'txtCutterTipRadGear
        '
        Me.txtCutterTipRadGear.Location = New System.Drawing.Point(88, 75)
        Me.txtCutterTipRadGear.Name = "txtCutterTipRadGear"
        Me.txtCutterTipRadGear.Size = New System.Drawing.Size(40, 20)
        Me.txtCutterTipRadGear.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.txtCutterTipRadGear, "Edge radius of cutting tool")
        '
        'lblCutterTipRadGear
        '
        Me.lblCutterTipRadGear.AutoSize = true
        Me.lblCutterTipRadGear.Location = New System.Drawing.Point(12, 78)
        Me.lblCutterTipRadGear.Name = "lblCutterTipRadGear"
        Me.lblCutterTipRadGear.Size = New System.Drawing.Size(30, 13)
        Me.lblCutterTipRadGear.TabIndex = 10
        Me.lblCutterTipRadGear.Text = "Gear"
        Me.ToolTip1.SetToolTip(Me.lblCutterTipRadGear, "Edge radius of cutting tool")
        '
        'txtCutterTipRadPinion
        '
        Me.txtCutterTipRadPinion.Location = New System.Drawing.Point(88, 49)
        Me.txtCutterTipRadPinion.Name = "txtCutterTipRadPinion"
        Me.txtCutterTipRadPinion.Size = New System.Drawing.Size(40, 20)
        Me.txtCutterTipRadPinion.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.txtCutterTipRadPinion, "Edge radius of cutting tool")
        '
        'lblCutterTipRadPinion
        '
        Me.lblCutterTipRadPinion.AutoSize = true
        Me.lblCutterTipRadPinion.Location = New System.Drawing.Point(12, 52)
        Me.lblCutterTipRadPinion.Name = "lblCutterTipRadPinion"
        Me.lblCutterTipRadPinion.Size = New System.Drawing.Size(36, 13)
        Me.lblCutterTipRadPinion.TabIndex = 8
        Me.lblCutterTipRadPinion.Text = "Pinion"
        Me.ToolTip1.SetToolTip(Me.lblCutterTipRadPinion, "Edge radius of cutting tool")
        '
        'txtPower
        '
        Me.txtPower.Location = New System.Drawing.Point(120, 209)
        Me.txtPower.Name = "txtPower"
        Me.txtPower.Size = New System.Drawing.Size(40, 20)
        Me.txtPower.TabIndex = 29
        Me.txtPower.Text = "1"
        Me.txtPower.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPower
        '
        Me.lblPower.Location = New System.Drawing.Point(7, 211)
        Me.lblPower.Name = "lblPower"
        Me.lblPower.Size = New System.Drawing.Size(72, 16)
        Me.lblPower.TabIndex = 8
        Me.lblPower.Text = "Power [kW]"
        Me.ToolTip1.SetToolTip(Me.lblPower, "Operating Power")
        '
        'txtFaceWidth
        '
        Me.txtFaceWidth.Location = New System.Drawing.Point(110, 48)
        Me.txtFaceWidth.Name = "txtFaceWidth"
        Me.txtFaceWidth.Size = New System.Drawing.Size(60, 20)
        Me.txtFaceWidth.TabIndex = 21
        Me.txtFaceWidth.Text = "25"
        Me.txtFaceWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblFaceWidth
        '
        Me.lblFaceWidth.Location = New System.Drawing.Point(6, 50)
        Me.lblFaceWidth.Name = "lblFaceWidth"
        Me.lblFaceWidth.Size = New System.Drawing.Size(88, 16)
        Me.lblFaceWidth.TabIndex = 0
        Me.lblFaceWidth.Text = "Face Width [mm]"
        '
        'gbBevelGears
        '
        Me.gbBevelGears.Controls.Add(Me.gbPinRotDir)
        Me.gbBevelGears.Controls.Add(Me.gbPinionSpiral)
        Me.gbBevelGears.Controls.Add(Me.lblConcaveConvex2)
        Me.gbBevelGears.Controls.Add(Me.lblConcaveConvex0)
        Me.gbBevelGears.Controls.Add(Me.lblConcaveConvex1)
        Me.gbBevelGears.Controls.Add(Me.rbConeDist)
        Me.gbBevelGears.Controls.Add(Me.rbModuleDP)
        Me.gbBevelGears.Controls.Add(Me.txtConeDist)
        Me.gbBevelGears.Controls.Add(Me.gbSpiralAngle)
        Me.gbBevelGears.Controls.Add(Me.gbxShaftAng)
        Me.gbBevelGears.Location = New System.Drawing.Point(755, 50)
        Me.gbBevelGears.Name = "gbBevelGears"
        Me.gbBevelGears.Size = New System.Drawing.Size(150, 368)
        Me.gbBevelGears.TabIndex = 15
        Me.gbBevelGears.TabStop = false
        Me.gbBevelGears.Text = "Bevel Gears"
        '
        'gbPinRotDir
        '
        Me.gbPinRotDir.Controls.Add(Me.rbPinRotationCWW)
        Me.gbPinRotDir.Controls.Add(Me.rbPinRotationCW)
        Me.gbPinRotDir.Location = New System.Drawing.Point(9, 322)
        Me.gbPinRotDir.Name = "gbPinRotDir"
        Me.gbPinRotDir.Size = New System.Drawing.Size(135, 40)
        Me.gbPinRotDir.TabIndex = 36
        Me.gbPinRotDir.TabStop = false
        Me.gbPinRotDir.Text = "Pinion Rotation"
        '
        'rbPinRotationCWW
        '
        Me.rbPinRotationCWW.AutoSize = true
        Me.rbPinRotationCWW.Location = New System.Drawing.Point(60, 16)
        Me.rbPinRotationCWW.Name = "rbPinRotationCWW"
        Me.rbPinRotationCWW.Size = New System.Drawing.Size(50, 17)
        Me.rbPinRotationCWW.TabIndex = 3
        Me.rbPinRotationCWW.Text = "CCW"
        Me.rbPinRotationCWW.UseVisualStyleBackColor = true
        '
        'rbPinRotationCW
        '
        Me.rbPinRotationCW.AutoSize = true
        Me.rbPinRotationCW.Checked = true
        Me.rbPinRotationCW.Location = New System.Drawing.Point(8, 16)
        Me.rbPinRotationCW.Name = "rbPinRotationCW"
        Me.rbPinRotationCW.Size = New System.Drawing.Size(43, 17)
        Me.rbPinRotationCW.TabIndex = 2
        Me.rbPinRotationCW.TabStop = true
        Me.rbPinRotationCW.Text = "CW"
        Me.rbPinRotationCW.UseVisualStyleBackColor = true
        '
        'gbPinionSpiral
        '
        Me.gbPinionSpiral.Controls.Add(Me.rbPinSpiralRH)
        Me.gbPinionSpiral.Controls.Add(Me.rbPinSpiralLH)
        Me.gbPinionSpiral.Location = New System.Drawing.Point(6, 269)
        Me.gbPinionSpiral.Name = "gbPinionSpiral"
        Me.gbPinionSpiral.Size = New System.Drawing.Size(135, 40)
        Me.gbPinionSpiral.TabIndex = 35
        Me.gbPinionSpiral.TabStop = false
        Me.gbPinionSpiral.Text = "Pinion Spiral"
        '
        'rbPinSpiralRH
        '
        Me.rbPinSpiralRH.AutoSize = true
        Me.rbPinSpiralRH.Location = New System.Drawing.Point(60, 16)
        Me.rbPinSpiralRH.Name = "rbPinSpiralRH"
        Me.rbPinSpiralRH.Size = New System.Drawing.Size(41, 17)
        Me.rbPinSpiralRH.TabIndex = 1
        Me.rbPinSpiralRH.Text = "RH"
        Me.rbPinSpiralRH.UseVisualStyleBackColor = true
        '
        'rbPinSpiralLH
        '
        Me.rbPinSpiralLH.AutoSize = true
        Me.rbPinSpiralLH.Checked = true
        Me.rbPinSpiralLH.Location = New System.Drawing.Point(8, 16)
        Me.rbPinSpiralLH.Name = "rbPinSpiralLH"
        Me.rbPinSpiralLH.Size = New System.Drawing.Size(39, 17)
        Me.rbPinSpiralLH.TabIndex = 0
        Me.rbPinSpiralLH.TabStop = true
        Me.rbPinSpiralLH.Text = "LH"
        Me.rbPinSpiralLH.UseVisualStyleBackColor = true
        '
        'lblConcaveConvex2
        '
        Me.lblConcaveConvex2.AutoSize = true
        Me.lblConcaveConvex2.Location = New System.Drawing.Point(12, 162)
        Me.lblConcaveConvex2.Name = "lblConcaveConvex2"
        Me.lblConcaveConvex2.Size = New System.Drawing.Size(80, 13)
        Me.lblConcaveConvex2.TabIndex = 33
        Me.lblConcaveConvex2.Text = "Pinion is driving"
        '
        'lblConcaveConvex0
        '
        Me.lblConcaveConvex0.AutoSize = true
        Me.lblConcaveConvex0.Location = New System.Drawing.Point(30, 130)
        Me.lblConcaveConvex0.Name = "lblConcaveConvex0"
        Me.lblConcaveConvex0.Size = New System.Drawing.Size(60, 13)
        Me.lblConcaveConvex0.TabIndex = 34
        Me.lblConcaveConvex0.Text = "Spiral is LH"
        '
        'lblConcaveConvex1
        '
        Me.lblConcaveConvex1.AutoSize = true
        Me.lblConcaveConvex1.Location = New System.Drawing.Point(12, 146)
        Me.lblConcaveConvex1.Name = "lblConcaveConvex1"
        Me.lblConcaveConvex1.Size = New System.Drawing.Size(91, 13)
        Me.lblConcaveConvex1.TabIndex = 32
        Me.lblConcaveConvex1.Text = "Pinion is concave"
        '
        'rbConeDist
        '
        Me.rbConeDist.AutoSize = true
        Me.rbConeDist.Checked = true
        Me.rbConeDist.Location = New System.Drawing.Point(9, 215)
        Me.rbConeDist.Name = "rbConeDist"
        Me.rbConeDist.Size = New System.Drawing.Size(95, 17)
        Me.rbConeDist.TabIndex = 25
        Me.rbConeDist.TabStop = true
        Me.rbConeDist.Text = "Cone Distance"
        Me.rbConeDist.UseVisualStyleBackColor = true
        '
        'rbModuleDP
        '
        Me.rbModuleDP.AutoSize = true
        Me.rbModuleDP.Location = New System.Drawing.Point(10, 192)
        Me.rbModuleDP.Name = "rbModuleDP"
        Me.rbModuleDP.Size = New System.Drawing.Size(80, 17)
        Me.rbModuleDP.TabIndex = 24
        Me.rbModuleDP.TabStop = true
        Me.rbModuleDP.Text = "Module/DP"
        Me.rbModuleDP.UseVisualStyleBackColor = true
        '
        'txtConeDist
        '
        Me.txtConeDist.Location = New System.Drawing.Point(27, 238)
        Me.txtConeDist.Name = "txtConeDist"
        Me.txtConeDist.Size = New System.Drawing.Size(60, 20)
        Me.txtConeDist.TabIndex = 22
        Me.txtConeDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbSpiralAngle
        '
        Me.gbSpiralAngle.BackColor = System.Drawing.SystemColors.Control
        Me.gbSpiralAngle.Controls.Add(Me.Label12)
        Me.gbSpiralAngle.Controls.Add(Me.txtSpiralAngleSec)
        Me.gbSpiralAngle.Controls.Add(Me.Label7)
        Me.gbSpiralAngle.Controls.Add(Me.Label8)
        Me.gbSpiralAngle.Controls.Add(Me.txtSpiralAngleDeg)
        Me.gbSpiralAngle.Controls.Add(Me.txtSpiralAngleMin)
        Me.gbSpiralAngle.Location = New System.Drawing.Point(9, 72)
        Me.gbSpiralAngle.Name = "gbSpiralAngle"
        Me.gbSpiralAngle.Size = New System.Drawing.Size(126, 47)
        Me.gbSpiralAngle.TabIndex = 10
        Me.gbSpiralAngle.TabStop = false
        Me.gbSpiralAngle.Text = "Spiral Angle"
        '
        'Label12
        '
        Me.Label12.AutoSize = true
        Me.Label12.Location = New System.Drawing.Point(115, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(12, 13)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = """"
        '
        'txtSpiralAngleSec
        '
        Me.txtSpiralAngleSec.Location = New System.Drawing.Point(92, 19)
        Me.txtSpiralAngleSec.Name = "txtSpiralAngleSec"
        Me.txtSpiralAngleSec.Size = New System.Drawing.Size(22, 20)
        Me.txtSpiralAngleSec.TabIndex = 4
        Me.txtSpiralAngleSec.Text = "0"
        Me.txtSpiralAngleSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Location = New System.Drawing.Point(80, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(9, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "'"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(45, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "o"
        '
        'txtSpiralAngleDeg
        '
        Me.txtSpiralAngleDeg.Location = New System.Drawing.Point(6, 19)
        Me.txtSpiralAngleDeg.Name = "txtSpiralAngleDeg"
        Me.txtSpiralAngleDeg.Size = New System.Drawing.Size(40, 20)
        Me.txtSpiralAngleDeg.TabIndex = 1
        Me.txtSpiralAngleDeg.Text = "35"
        Me.txtSpiralAngleDeg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSpiralAngleMin
        '
        Me.txtSpiralAngleMin.Location = New System.Drawing.Point(59, 19)
        Me.txtSpiralAngleMin.Name = "txtSpiralAngleMin"
        Me.txtSpiralAngleMin.Size = New System.Drawing.Size(22, 20)
        Me.txtSpiralAngleMin.TabIndex = 0
        Me.txtSpiralAngleMin.Text = "0"
        Me.txtSpiralAngleMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbxShaftAng
        '
        Me.gbxShaftAng.BackColor = System.Drawing.SystemColors.Control
        Me.gbxShaftAng.Controls.Add(Me.Label11)
        Me.gbxShaftAng.Controls.Add(Me.txtShaftAngSec)
        Me.gbxShaftAng.Controls.Add(Me.lblSAMin)
        Me.gbxShaftAng.Controls.Add(Me.lblSADeg)
        Me.gbxShaftAng.Controls.Add(Me.txtShaftAngDeg)
        Me.gbxShaftAng.Controls.Add(Me.txtShaftAngMin)
        Me.gbxShaftAng.Location = New System.Drawing.Point(6, 19)
        Me.gbxShaftAng.Name = "gbxShaftAng"
        Me.gbxShaftAng.Size = New System.Drawing.Size(126, 47)
        Me.gbxShaftAng.TabIndex = 3
        Me.gbxShaftAng.TabStop = false
        Me.gbxShaftAng.Text = "Shaft Angle"
        '
        'Label11
        '
        Me.Label11.AutoSize = true
        Me.Label11.Location = New System.Drawing.Point(115, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(12, 13)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = """"
        '
        'txtShaftAngSec
        '
        Me.txtShaftAngSec.Location = New System.Drawing.Point(92, 19)
        Me.txtShaftAngSec.Name = "txtShaftAngSec"
        Me.txtShaftAngSec.Size = New System.Drawing.Size(22, 20)
        Me.txtShaftAngSec.TabIndex = 4
        Me.txtShaftAngSec.Text = "0"
        Me.txtShaftAngSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSAMin
        '
        Me.lblSAMin.AutoSize = true
        Me.lblSAMin.Location = New System.Drawing.Point(80, 13)
        Me.lblSAMin.Name = "lblSAMin"
        Me.lblSAMin.Size = New System.Drawing.Size(9, 13)
        Me.lblSAMin.TabIndex = 3
        Me.lblSAMin.Text = "'"
        '
        'lblSADeg
        '
        Me.lblSADeg.AutoSize = true
        Me.lblSADeg.Location = New System.Drawing.Point(45, 13)
        Me.lblSADeg.Name = "lblSADeg"
        Me.lblSADeg.Size = New System.Drawing.Size(13, 13)
        Me.lblSADeg.TabIndex = 2
        Me.lblSADeg.Text = "o"
        '
        'txtShaftAngDeg
        '
        Me.txtShaftAngDeg.Location = New System.Drawing.Point(6, 19)
        Me.txtShaftAngDeg.Name = "txtShaftAngDeg"
        Me.txtShaftAngDeg.Size = New System.Drawing.Size(40, 20)
        Me.txtShaftAngDeg.TabIndex = 1
        Me.txtShaftAngDeg.Text = "90"
        Me.txtShaftAngDeg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtShaftAngMin
        '
        Me.txtShaftAngMin.Location = New System.Drawing.Point(59, 19)
        Me.txtShaftAngMin.Name = "txtShaftAngMin"
        Me.txtShaftAngMin.Size = New System.Drawing.Size(22, 20)
        Me.txtShaftAngMin.TabIndex = 0
        Me.txtShaftAngMin.Text = "0"
        Me.txtShaftAngMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtServiceFactorBend
        '
        Me.txtServiceFactorBend.BackColor = System.Drawing.Color.Red
        Me.txtServiceFactorBend.Location = New System.Drawing.Point(90, 67)
        Me.txtServiceFactorBend.Name = "txtServiceFactorBend"
        Me.txtServiceFactorBend.Size = New System.Drawing.Size(40, 20)
        Me.txtServiceFactorBend.TabIndex = 9
        Me.txtServiceFactorBend.Text = "1.0"
        Me.txtServiceFactorBend.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtServiceFactorBend.Visible = false
        '
        'lblServiceFactor
        '
        Me.lblServiceFactor.AutoSize = true
        Me.lblServiceFactor.ForeColor = System.Drawing.Color.Red
        Me.lblServiceFactor.Location = New System.Drawing.Point(6, 64)
        Me.lblServiceFactor.Name = "lblServiceFactor"
        Me.lblServiceFactor.Size = New System.Drawing.Size(79, 26)
        Me.lblServiceFactor.TabIndex = 8
        Me.lblServiceFactor.Text = "Service Factor "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Bending"
        Me.lblServiceFactor.Visible = false
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "txt"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Red
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(782, 532)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = false
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem, Me.SamplesToolStripMenuItem, Me.OptionsToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1054, 24)
        Me.MenuStrip.TabIndex = 16
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.SaveAsToolStripMenuItem.Text = "SaveAs"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TechnicalToolStripMenuItem, Me.FAQsToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'TechnicalToolStripMenuItem
        '
        Me.TechnicalToolStripMenuItem.Name = "TechnicalToolStripMenuItem"
        Me.TechnicalToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.TechnicalToolStripMenuItem.Text = "Technical"
        '
        'FAQsToolStripMenuItem
        '
        Me.FAQsToolStripMenuItem.Name = "FAQsToolStripMenuItem"
        Me.FAQsToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.FAQsToolStripMenuItem.Text = "FAQs"
        '
        'SamplesToolStripMenuItem
        '
        Me.SamplesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Sample01ToolStripMenuItem, Me.Sample02ToolStripMenuItem, Me.Sample03ToolStripMenuItem})
        Me.SamplesToolStripMenuItem.Name = "SamplesToolStripMenuItem"
        Me.SamplesToolStripMenuItem.Size = New System.Drawing.Size(63, 20)
        Me.SamplesToolStripMenuItem.Text = "Samples"
        '
        'Sample01ToolStripMenuItem
        '
        Me.Sample01ToolStripMenuItem.Name = "Sample01ToolStripMenuItem"
        Me.Sample01ToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.Sample01ToolStripMenuItem.Text = "Sample01"
        '
        'Sample02ToolStripMenuItem
        '
        Me.Sample02ToolStripMenuItem.Name = "Sample02ToolStripMenuItem"
        Me.Sample02ToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.Sample02ToolStripMenuItem.Text = "Sample02"
        '
        'Sample03ToolStripMenuItem
        '
        Me.Sample03ToolStripMenuItem.Name = "Sample03ToolStripMenuItem"
        Me.Sample03ToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.Sample03ToolStripMenuItem.Text = "Sample03"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OutputUnitsToolStripMenuItem, Me.HoursOfLifeToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'OutputUnitsToolStripMenuItem
        '
        Me.OutputUnitsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnglishTorqueToolStripMenuItem, Me.MetricTorqueToolStripMenuItem})
        Me.OutputUnitsToolStripMenuItem.Name = "OutputUnitsToolStripMenuItem"
        Me.OutputUnitsToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.OutputUnitsToolStripMenuItem.Text = "Output Units"
        '
        'EnglishTorqueToolStripMenuItem
        '
        Me.EnglishTorqueToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InLbfToolStripMenuItem, Me.FtLbfToolStripMenuItem})
        Me.EnglishTorqueToolStripMenuItem.Name = "EnglishTorqueToolStripMenuItem"
        Me.EnglishTorqueToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.EnglishTorqueToolStripMenuItem.Text = "English Torque"
        '
        'InLbfToolStripMenuItem
        '
        Me.InLbfToolStripMenuItem.Checked = true
        Me.InLbfToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.InLbfToolStripMenuItem.Name = "InLbfToolStripMenuItem"
        Me.InLbfToolStripMenuItem.Size = New System.Drawing.Size(101, 22)
        Me.InLbfToolStripMenuItem.Text = "in lbf"
        '
        'FtLbfToolStripMenuItem
        '
        Me.FtLbfToolStripMenuItem.Name = "FtLbfToolStripMenuItem"
        Me.FtLbfToolStripMenuItem.Size = New System.Drawing.Size(101, 22)
        Me.FtLbfToolStripMenuItem.Text = "ft lbf"
        '
        'MetricTorqueToolStripMenuItem
        '
        Me.MetricTorqueToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NMToolStripMenuItem})
        Me.MetricTorqueToolStripMenuItem.Name = "MetricTorqueToolStripMenuItem"
        Me.MetricTorqueToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.MetricTorqueToolStripMenuItem.Text = "Metric Torque"
        '
        'NMToolStripMenuItem
        '
        Me.NMToolStripMenuItem.Checked = true
        Me.NMToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NMToolStripMenuItem.Name = "NMToolStripMenuItem"
        Me.NMToolStripMenuItem.Size = New System.Drawing.Size(97, 22)
        Me.NMToolStripMenuItem.Text = "N M"
        '
        'HoursOfLifeToolStripMenuItem
        '
        Me.HoursOfLifeToolStripMenuItem.Name = "HoursOfLifeToolStripMenuItem"
        Me.HoursOfLifeToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.HoursOfLifeToolStripMenuItem.Text = "Hours of Life"
        '
        'gbMeshTupe
        '
        Me.gbMeshTupe.Controls.Add(Me.gbLoading)
        Me.gbMeshTupe.Controls.Add(Me.rbSpiralBevel)
        Me.gbMeshTupe.Controls.Add(Me.rbBevel)
        Me.gbMeshTupe.Controls.Add(Me.rbHelical)
        Me.gbMeshTupe.Controls.Add(Me.rbSpur)
        Me.gbMeshTupe.Location = New System.Drawing.Point(291, 70)
        Me.gbMeshTupe.Name = "gbMeshTupe"
        Me.gbMeshTupe.Size = New System.Drawing.Size(263, 84)
        Me.gbMeshTupe.TabIndex = 17
        Me.gbMeshTupe.TabStop = false
        Me.gbMeshTupe.Text = "Mesh Type"
        '
        'gbLoading
        '
        Me.gbLoading.Controls.Add(Me.rbHPSTC)
        Me.gbLoading.Controls.Add(Me.rbTip)
        Me.gbLoading.Location = New System.Drawing.Point(168, 13)
        Me.gbLoading.Name = "gbLoading"
        Me.gbLoading.Size = New System.Drawing.Size(69, 60)
        Me.gbLoading.TabIndex = 4
        Me.gbLoading.TabStop = false
        Me.gbLoading.Text = "Loading"
        '
        'rbHPSTC
        '
        Me.rbHPSTC.AutoSize = true
        Me.rbHPSTC.Checked = true
        Me.rbHPSTC.Location = New System.Drawing.Point(6, 37)
        Me.rbHPSTC.Name = "rbHPSTC"
        Me.rbHPSTC.Size = New System.Drawing.Size(61, 17)
        Me.rbHPSTC.TabIndex = 8
        Me.rbHPSTC.TabStop = true
        Me.rbHPSTC.Text = "HPSTC"
        Me.rbHPSTC.UseVisualStyleBackColor = true
        '
        'rbTip
        '
        Me.rbTip.AutoSize = true
        Me.rbTip.Location = New System.Drawing.Point(6, 16)
        Me.rbTip.Name = "rbTip"
        Me.rbTip.Size = New System.Drawing.Size(40, 17)
        Me.rbTip.TabIndex = 7
        Me.rbTip.Text = "Tip"
        Me.rbTip.UseVisualStyleBackColor = true
        '
        'rbSpiralBevel
        '
        Me.rbSpiralBevel.AutoSize = true
        Me.rbSpiralBevel.Location = New System.Drawing.Point(79, 42)
        Me.rbSpiralBevel.Name = "rbSpiralBevel"
        Me.rbSpiralBevel.Size = New System.Drawing.Size(81, 17)
        Me.rbSpiralBevel.TabIndex = 6
        Me.rbSpiralBevel.Text = "Spiral Bevel"
        Me.rbSpiralBevel.UseVisualStyleBackColor = true
        '
        'rbBevel
        '
        Me.rbBevel.AutoSize = true
        Me.rbBevel.Location = New System.Drawing.Point(79, 21)
        Me.rbBevel.Name = "rbBevel"
        Me.rbBevel.Size = New System.Drawing.Size(91, 17)
        Me.rbBevel.TabIndex = 5
        Me.rbBevel.Text = "Straight Bevel"
        Me.rbBevel.UseVisualStyleBackColor = true
        '
        'rbHelical
        '
        Me.rbHelical.AutoSize = true
        Me.rbHelical.Location = New System.Drawing.Point(14, 42)
        Me.rbHelical.Name = "rbHelical"
        Me.rbHelical.Size = New System.Drawing.Size(57, 17)
        Me.rbHelical.TabIndex = 4
        Me.rbHelical.Text = "Helical"
        Me.rbHelical.UseVisualStyleBackColor = true
        '
        'rbSpur
        '
        Me.rbSpur.AutoSize = true
        Me.rbSpur.Checked = true
        Me.rbSpur.Location = New System.Drawing.Point(15, 21)
        Me.rbSpur.Name = "rbSpur"
        Me.rbSpur.Size = New System.Drawing.Size(47, 17)
        Me.rbSpur.TabIndex = 3
        Me.rbSpur.TabStop = true
        Me.rbSpur.Text = "Spur"
        Me.rbSpur.UseVisualStyleBackColor = true
        '
        'gbPrint
        '
        Me.gbPrint.Controls.Add(Me.chkFactors)
        Me.gbPrint.Location = New System.Drawing.Point(761, 432)
        Me.gbPrint.Name = "gbPrint"
        Me.gbPrint.Size = New System.Drawing.Size(135, 45)
        Me.gbPrint.TabIndex = 18
        Me.gbPrint.TabStop = false
        Me.gbPrint.Text = "Print"
        '
        'chkFactors
        '
        Me.chkFactors.AutoSize = true
        Me.chkFactors.Checked = true
        Me.chkFactors.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFactors.Location = New System.Drawing.Point(6, 20)
        Me.chkFactors.Name = "chkFactors"
        Me.chkFactors.Size = New System.Drawing.Size(95, 17)
        Me.chkFactors.TabIndex = 1
        Me.chkFactors.Text = "AGMA Factors"
        Me.chkFactors.UseVisualStyleBackColor = true
        '
        'lblToothThinning
        '
        Me.lblToothThinning.AutoSize = true
        Me.lblToothThinning.ForeColor = System.Drawing.Color.Red
        Me.lblToothThinning.Location = New System.Drawing.Point(6, 138)
        Me.lblToothThinning.Name = "lblToothThinning"
        Me.lblToothThinning.Size = New System.Drawing.Size(82, 26)
        Me.lblToothThinning.TabIndex = 16
        Me.lblToothThinning.Text = "Tooth Thinning "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"(for Backlash)"
        Me.ToolTip1.SetToolTip(Me.lblToothThinning, "Tooth Thinning for Backlash")
        Me.lblToothThinning.Visible = false
        '
        'txtToothThinning
        '
        Me.txtToothThinning.BackColor = System.Drawing.Color.Red
        Me.txtToothThinning.Location = New System.Drawing.Point(90, 141)
        Me.txtToothThinning.Name = "txtToothThinning"
        Me.txtToothThinning.Size = New System.Drawing.Size(40, 20)
        Me.txtToothThinning.TabIndex = 15
        Me.txtToothThinning.Text = "0.0"
        Me.txtToothThinning.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtToothThinning, "Total Backlash")
        Me.txtToothThinning.Visible = false
        '
        'gbLifeRequired
        '
        Me.gbLifeRequired.BackColor = System.Drawing.SystemColors.Control
        Me.gbLifeRequired.Controls.Add(Me.txtHoursOfLife)
        Me.gbLifeRequired.Location = New System.Drawing.Point(81, 177)
        Me.gbLifeRequired.Name = "gbLifeRequired"
        Me.gbLifeRequired.Size = New System.Drawing.Size(110, 47)
        Me.gbLifeRequired.TabIndex = 28
        Me.gbLifeRequired.TabStop = false
        Me.gbLifeRequired.Text = "Life Required [hrs.]"
        Me.ToolTip1.SetToolTip(Me.gbLifeRequired, "Change Life required using Options tab")
        '
        'txtHoursOfLife
        '
        Me.txtHoursOfLife.Location = New System.Drawing.Point(15, 19)
        Me.txtHoursOfLife.Name = "txtHoursOfLife"
        Me.txtHoursOfLife.Size = New System.Drawing.Size(66, 20)
        Me.txtHoursOfLife.TabIndex = 1
        Me.txtHoursOfLife.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbSpecialFactors
        '
        Me.gbSpecialFactors.Controls.Add(Me.txtServiceFactorPitt)
        Me.gbSpecialFactors.Controls.Add(Me.Label4)
        Me.gbSpecialFactors.Controls.Add(Me.lblToothThinning)
        Me.gbSpecialFactors.Controls.Add(Me.txtServiceFactorBend)
        Me.gbSpecialFactors.Controls.Add(Me.txtToothThinning)
        Me.gbSpecialFactors.Controls.Add(Me.lblServiceFactor)
        Me.gbSpecialFactors.Controls.Add(Me.txtWholeDepthFactor)
        Me.gbSpecialFactors.Controls.Add(Me.lblWholeDepth)
        Me.gbSpecialFactors.Location = New System.Drawing.Point(910, 50)
        Me.gbSpecialFactors.Name = "gbSpecialFactors"
        Me.gbSpecialFactors.Size = New System.Drawing.Size(141, 172)
        Me.gbSpecialFactors.TabIndex = 19
        Me.gbSpecialFactors.TabStop = false
        Me.gbSpecialFactors.Text = "Special Factors"
        '
        'txtServiceFactorPitt
        '
        Me.txtServiceFactorPitt.BackColor = System.Drawing.Color.Red
        Me.txtServiceFactorPitt.Location = New System.Drawing.Point(90, 104)
        Me.txtServiceFactorPitt.Name = "txtServiceFactorPitt"
        Me.txtServiceFactorPitt.Size = New System.Drawing.Size(40, 20)
        Me.txtServiceFactorPitt.TabIndex = 18
        Me.txtServiceFactorPitt.Text = "1.0"
        Me.txtServiceFactorPitt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtServiceFactorPitt.Visible = false
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(6, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 26)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Service Factor "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Pitting"
        Me.Label4.Visible = false
        '
        'txtWholeDepthFactor
        '
        Me.txtWholeDepthFactor.BackColor = System.Drawing.Color.Red
        Me.txtWholeDepthFactor.Location = New System.Drawing.Point(90, 30)
        Me.txtWholeDepthFactor.Name = "txtWholeDepthFactor"
        Me.txtWholeDepthFactor.Size = New System.Drawing.Size(40, 20)
        Me.txtWholeDepthFactor.TabIndex = 14
        Me.txtWholeDepthFactor.Text = "0.0"
        Me.txtWholeDepthFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtWholeDepthFactor.Visible = false
        '
        'lblWholeDepth
        '
        Me.lblWholeDepth.AutoSize = true
        Me.lblWholeDepth.ForeColor = System.Drawing.Color.Red
        Me.lblWholeDepth.Location = New System.Drawing.Point(6, 27)
        Me.lblWholeDepth.Name = "lblWholeDepth"
        Me.lblWholeDepth.Size = New System.Drawing.Size(73, 26)
        Me.lblWholeDepth.TabIndex = 13
        Me.lblWholeDepth.Text = "Whole Depth "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Factor"
        Me.lblWholeDepth.Visible = false
        '
        'gbHelixAngle
        '
        Me.gbHelixAngle.BackColor = System.Drawing.SystemColors.Control
        Me.gbHelixAngle.Controls.Add(Me.Label9)
        Me.gbHelixAngle.Controls.Add(Me.txtHelixAngleSec)
        Me.gbHelixAngle.Controls.Add(Me.Label5)
        Me.gbHelixAngle.Controls.Add(Me.Label6)
        Me.gbHelixAngle.Controls.Add(Me.txtHelixAngleDeg)
        Me.gbHelixAngle.Controls.Add(Me.txtHelixAngleMin)
        Me.gbHelixAngle.Location = New System.Drawing.Point(422, 153)
        Me.gbHelixAngle.Name = "gbHelixAngle"
        Me.gbHelixAngle.Size = New System.Drawing.Size(132, 47)
        Me.gbHelixAngle.TabIndex = 20
        Me.gbHelixAngle.TabStop = false
        Me.gbHelixAngle.Text = "Helix Angle"
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Location = New System.Drawing.Point(115, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(12, 13)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = """"
        '
        'txtHelixAngleSec
        '
        Me.txtHelixAngleSec.Location = New System.Drawing.Point(92, 19)
        Me.txtHelixAngleSec.Name = "txtHelixAngleSec"
        Me.txtHelixAngleSec.Size = New System.Drawing.Size(22, 20)
        Me.txtHelixAngleSec.TabIndex = 29
        Me.txtHelixAngleSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Location = New System.Drawing.Point(80, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(9, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "'"
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Location = New System.Drawing.Point(45, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "o"
        '
        'txtHelixAngleDeg
        '
        Me.txtHelixAngleDeg.Location = New System.Drawing.Point(6, 19)
        Me.txtHelixAngleDeg.Name = "txtHelixAngleDeg"
        Me.txtHelixAngleDeg.Size = New System.Drawing.Size(40, 20)
        Me.txtHelixAngleDeg.TabIndex = 27
        Me.txtHelixAngleDeg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHelixAngleMin
        '
        Me.txtHelixAngleMin.Location = New System.Drawing.Point(59, 19)
        Me.txtHelixAngleMin.Name = "txtHelixAngleMin"
        Me.txtHelixAngleMin.Size = New System.Drawing.Size(22, 20)
        Me.txtHelixAngleMin.TabIndex = 28
        Me.txtHelixAngleMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbPressureAngle
        '
        Me.gbPressureAngle.BackColor = System.Drawing.SystemColors.Control
        Me.gbPressureAngle.Controls.Add(Me.lblPASec)
        Me.gbPressureAngle.Controls.Add(Me.txtPressureAngleSec)
        Me.gbPressureAngle.Controls.Add(Me.lblPAMin)
        Me.gbPressureAngle.Controls.Add(Me.txtPressureAngleMin)
        Me.gbPressureAngle.Controls.Add(Me.txtPressureAngleDeg)
        Me.gbPressureAngle.Controls.Add(Me.Label10)
        Me.gbPressureAngle.Location = New System.Drawing.Point(291, 155)
        Me.gbPressureAngle.Name = "gbPressureAngle"
        Me.gbPressureAngle.Size = New System.Drawing.Size(128, 44)
        Me.gbPressureAngle.TabIndex = 21
        Me.gbPressureAngle.TabStop = false
        Me.gbPressureAngle.Text = "Normal Pressure Angle"
        '
        'lblPASec
        '
        Me.lblPASec.AutoSize = true
        Me.lblPASec.Location = New System.Drawing.Point(110, 11)
        Me.lblPASec.Name = "lblPASec"
        Me.lblPASec.Size = New System.Drawing.Size(12, 13)
        Me.lblPASec.TabIndex = 31
        Me.lblPASec.Text = """"
        '
        'txtPressureAngleSec
        '
        Me.txtPressureAngleSec.Location = New System.Drawing.Point(91, 19)
        Me.txtPressureAngleSec.Name = "txtPressureAngleSec"
        Me.txtPressureAngleSec.Size = New System.Drawing.Size(20, 20)
        Me.txtPressureAngleSec.TabIndex = 30
        Me.txtPressureAngleSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPAMin
        '
        Me.lblPAMin.AutoSize = true
        Me.lblPAMin.Location = New System.Drawing.Point(81, 11)
        Me.lblPAMin.Name = "lblPAMin"
        Me.lblPAMin.Size = New System.Drawing.Size(9, 13)
        Me.lblPAMin.TabIndex = 29
        Me.lblPAMin.Text = "'"
        '
        'txtPressureAngleMin
        '
        Me.txtPressureAngleMin.Location = New System.Drawing.Point(62, 19)
        Me.txtPressureAngleMin.Name = "txtPressureAngleMin"
        Me.txtPressureAngleMin.Size = New System.Drawing.Size(20, 20)
        Me.txtPressureAngleMin.TabIndex = 28
        Me.txtPressureAngleMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPressureAngleDeg
        '
        Me.txtPressureAngleDeg.Location = New System.Drawing.Point(5, 19)
        Me.txtPressureAngleDeg.Name = "txtPressureAngleDeg"
        Me.txtPressureAngleDeg.Size = New System.Drawing.Size(40, 20)
        Me.txtPressureAngleDeg.TabIndex = 27
        Me.txtPressureAngleDeg.Text = "20.0"
        Me.txtPressureAngleDeg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Location = New System.Drawing.Point(44, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(13, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "o"
        '
        'Label13
        '
        Me.Label13.AutoSize = true
        Me.Label13.Location = New System.Drawing.Point(13, 700)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(169, 13)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Copyright © 2010 BelmeRia, Inc."
        '
        'gbUnits
        '
        Me.gbUnits.Controls.Add(Me.rbEnglish)
        Me.gbUnits.Controls.Add(Me.rbMetric)
        Me.gbUnits.Location = New System.Drawing.Point(291, 27)
        Me.gbUnits.Name = "gbUnits"
        Me.gbUnits.Size = New System.Drawing.Size(262, 37)
        Me.gbUnits.TabIndex = 23
        Me.gbUnits.TabStop = false
        Me.gbUnits.Text = "Units"
        '
        'rbEnglish
        '
        Me.rbEnglish.AutoSize = true
        Me.rbEnglish.Location = New System.Drawing.Point(44, 11)
        Me.rbEnglish.Name = "rbEnglish"
        Me.rbEnglish.Size = New System.Drawing.Size(59, 17)
        Me.rbEnglish.TabIndex = 17
        Me.rbEnglish.TabStop = true
        Me.rbEnglish.Text = "English"
        Me.rbEnglish.UseVisualStyleBackColor = true
        '
        'rbMetric
        '
        Me.rbMetric.AutoSize = true
        Me.rbMetric.Location = New System.Drawing.Point(153, 11)
        Me.rbMetric.Name = "rbMetric"
        Me.rbMetric.Size = New System.Drawing.Size(54, 17)
        Me.rbMetric.TabIndex = 16
        Me.rbMetric.TabStop = true
        Me.rbMetric.Text = "Metric"
        Me.rbMetric.UseVisualStyleBackColor = true
        '
        'btnClearScreen
        '
        Me.btnClearScreen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.btnClearScreen.Location = New System.Drawing.Point(794, 667)
        Me.btnClearScreen.Name = "btnClearScreen"
        Me.btnClearScreen.Size = New System.Drawing.Size(56, 38)
        Me.btnClearScreen.TabIndex = 24
        Me.btnClearScreen.Text = "Clear Screen"
        Me.btnClearScreen.UseVisualStyleBackColor = false
        '
        'btnCylIJTest
        '
        Me.btnCylIJTest.Location = New System.Drawing.Point(8, 17)
        Me.btnCylIJTest.Name = "btnCylIJTest"
        Me.btnCylIJTest.Size = New System.Drawing.Size(54, 36)
        Me.btnCylIJTest.TabIndex = 25
        Me.btnCylIJTest.Text = "Cyl IJ Test"
        Me.btnCylIJTest.UseVisualStyleBackColor = true
        '
        'gbTest
        '
        Me.gbTest.Controls.Add(Me.BevelIJTest)
        Me.gbTest.Controls.Add(Me.btmIntExtTest)
        Me.gbTest.Controls.Add(Me.btnCylIJTest)
        Me.gbTest.Location = New System.Drawing.Point(560, 642)
        Me.gbTest.Name = "gbTest"
        Me.gbTest.Size = New System.Drawing.Size(208, 63)
        Me.gbTest.TabIndex = 26
        Me.gbTest.TabStop = false
        Me.gbTest.Text = "Test"
        '
        'BevelIJTest
        '
        Me.BevelIJTest.Location = New System.Drawing.Point(68, 17)
        Me.BevelIJTest.Name = "BevelIJTest"
        Me.BevelIJTest.Size = New System.Drawing.Size(54, 36)
        Me.BevelIJTest.TabIndex = 30
        Me.BevelIJTest.Text = "Bevel IJ Test"
        Me.BevelIJTest.UseVisualStyleBackColor = true
        '
        'btmIntExtTest
        '
        Me.btmIntExtTest.Location = New System.Drawing.Point(128, 17)
        Me.btmIntExtTest.Name = "btmIntExtTest"
        Me.btmIntExtTest.Size = New System.Drawing.Size(73, 36)
        Me.btmIntExtTest.TabIndex = 29
        Me.btmIntExtTest.Text = "Cyl Int/Ext Test"
        Me.btmIntExtTest.UseVisualStyleBackColor = true
        '
        'lblUnits
        '
        Me.lblUnits.AutoSize = true
        Me.lblUnits.Location = New System.Drawing.Point(314, 208)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(172, 13)
        Me.lblUnits.TabIndex = 27
        Me.lblUnits.Text = "Linear Dimensions are in millimeters"
        '
        'frmGearLife
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1054, 726)
        Me.Controls.Add(Me.gbLifeRequired)
        Me.Controls.Add(Me.lblUnits)
        Me.Controls.Add(Me.gbTest)
        Me.Controls.Add(Me.btnClearScreen)
        Me.Controls.Add(Me.gbUnits)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.gbPressureAngle)
        Me.Controls.Add(Me.gbHelixAngle)
        Me.Controls.Add(Me.gbSpecialFactors)
        Me.Controls.Add(Me.gbPrint)
        Me.Controls.Add(Me.gbMeshTupe)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.gbPinionGearData)
        Me.Controls.Add(Me.gbGear)
        Me.Controls.Add(Me.gbPinion)
        Me.Controls.Add(Me.lblGearLife)
        Me.Controls.Add(Me.gbIdentification)
        Me.Controls.Add(Me.gbBevelGears)
        Me.Controls.Add(Me.lblVersionAnalysis)
        Me.Controls.Add(Me.btnCalculate)
        Me.Controls.Add(Me.MenuStrip)
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frmGearLife"
        Me.Text = "Gear Analysis"
        Me.gbIdentification.ResumeLayout(false)
        Me.gbIdentification.PerformLayout
        Me.gbPinion.ResumeLayout(false)
        Me.GroupBox8.ResumeLayout(false)
        Me.GroupBox8.PerformLayout
        Me.gbMaterialP.ResumeLayout(false)
        Me.gbMaterialP.PerformLayout
        Me.gbStressNrPinion.ResumeLayout(false)
        Me.gbStressNrPinion.PerformLayout
        Me.gbGear.ResumeLayout(false)
        Me.GroupBox9.ResumeLayout(false)
        Me.GroupBox9.PerformLayout
        Me.gbGearType.ResumeLayout(false)
        Me.gbGearType.PerformLayout
        Me.gbMaterialG.ResumeLayout(false)
        Me.gbMaterialG.PerformLayout
        Me.gbStressNrGear.ResumeLayout(false)
        Me.gbStressNrGear.PerformLayout
        Me.gbPinionGearData.ResumeLayout(false)
        Me.gbPinionGearData.PerformLayout
        Me.gbDPorModule.ResumeLayout(false)
        Me.gbDPorModule.PerformLayout
        Me.gbSafetyFactor.ResumeLayout(false)
        Me.gbSafetyFactor.PerformLayout
        Me.gbReliability.ResumeLayout(false)
        Me.gbReliability.PerformLayout
        Me.gbQuality.ResumeLayout(false)
        Me.gbCutterTipRadius.ResumeLayout(false)
        Me.gbCutterTipRadius.PerformLayout
        Me.gbBevelGears.ResumeLayout(false)
        Me.gbBevelGears.PerformLayout
        Me.gbPinRotDir.ResumeLayout(false)
        Me.gbPinRotDir.PerformLayout
        Me.gbPinionSpiral.ResumeLayout(false)
        Me.gbPinionSpiral.PerformLayout
        Me.gbSpiralAngle.ResumeLayout(false)
        Me.gbSpiralAngle.PerformLayout
        Me.gbxShaftAng.ResumeLayout(false)
        Me.gbxShaftAng.PerformLayout
        Me.MenuStrip.ResumeLayout(false)
        Me.MenuStrip.PerformLayout
        Me.gbMeshTupe.ResumeLayout(false)
        Me.gbMeshTupe.PerformLayout
        Me.gbLoading.ResumeLayout(false)
        Me.gbLoading.PerformLayout
        Me.gbPrint.ResumeLayout(false)
        Me.gbPrint.PerformLayout
        Me.gbLifeRequired.ResumeLayout(false)
        Me.gbLifeRequired.PerformLayout
        Me.gbSpecialFactors.ResumeLayout(false)
        Me.gbSpecialFactors.PerformLayout
        Me.gbHelixAngle.ResumeLayout(false)
        Me.gbHelixAngle.PerformLayout
        Me.gbPressureAngle.ResumeLayout(false)
        Me.gbPressureAngle.PerformLayout
        Me.gbUnits.ResumeLayout(false)
        Me.gbUnits.PerformLayout
        Me.gbTest.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

End Class
