Partial Class frmGearDimensions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblIdentification = New System.Windows.Forms.Label()
        Me.txtCalculationID = New System.Windows.Forms.TextBox()
        Me.lblDimensionVersion = New System.Windows.Forms.Label()
        Me.lblUnits = New System.Windows.Forms.Label()
        Me.gbUnits = New System.Windows.Forms.GroupBox()
        Me.rbEnglish = New System.Windows.Forms.RadioButton()
        Me.rbMetric = New System.Windows.Forms.RadioButton()
        Me.gbCalculationType = New System.Windows.Forms.GroupBox()
        Me.rbNewPinionGear = New System.Windows.Forms.RadioButton()
        Me.rbMateExistingPinion = New System.Windows.Forms.RadioButton()
        Me.rbMateExistingGear = New System.Windows.Forms.RadioButton()
        Me.rbExistPinionGear = New System.Windows.Forms.RadioButton()
        Me.gbGearSystem = New System.Windows.Forms.GroupBox()
        Me.rbModule = New System.Windows.Forms.RadioButton()
        Me.txtModule = New System.Windows.Forms.TextBox()
        Me.rbDiametralPitch = New System.Windows.Forms.RadioButton()
        Me.txtDiametralPitch = New System.Windows.Forms.TextBox()
        Me.lblSlash = New System.Windows.Forms.Label()
        Me.txtDiametralPitchStub = New System.Windows.Forms.TextBox()
        Me.rbCircularPitchMm = New System.Windows.Forms.RadioButton()
        Me.txtCircularPitchMM = New System.Windows.Forms.TextBox()
        Me.rbCircularPitchIn = New System.Windows.Forms.RadioButton()
        Me.txtCircularPitchIN = New System.Windows.Forms.TextBox()
        Me.gbPressureAngle = New System.Windows.Forms.GroupBox()
        Me.txtPressureAngleDeg = New System.Windows.Forms.TextBox()
        Me.lblPADeg = New System.Windows.Forms.Label()
        Me.txtPressureAngleMin = New System.Windows.Forms.TextBox()
        Me.lblPAMin = New System.Windows.Forms.Label()
        Me.txtPressureAngleSec = New System.Windows.Forms.TextBox()
        Me.lblPASec = New System.Windows.Forms.Label()
        Me.gbGearMesh = New System.Windows.Forms.GroupBox()
        Me.rbExternalGear = New System.Windows.Forms.RadioButton()
        Me.rbInternalGear = New System.Windows.Forms.RadioButton()
        Me.rbRack = New System.Windows.Forms.RadioButton()
        Me.gbGearType = New System.Windows.Forms.GroupBox()
        Me.rbSpur = New System.Windows.Forms.RadioButton()
        Me.rbHelical = New System.Windows.Forms.RadioButton()
        Me.gbHelixAngle = New System.Windows.Forms.GroupBox()
        Me.gbHelixAngleDeg = New System.Windows.Forms.GroupBox()
        Me.txtHelixAngleDeg = New System.Windows.Forms.TextBox()
        Me.gbHelixAngleMin = New System.Windows.Forms.GroupBox()
        Me.txtHelixAngleMin = New System.Windows.Forms.TextBox()
        Me.gbHelixAngleSec = New System.Windows.Forms.GroupBox()
        Me.txtHelixAngleSec = New System.Windows.Forms.TextBox()
        Me.chkCalculateHelixAngle = New System.Windows.Forms.CheckBox()
        Me.gbPinionHand = New System.Windows.Forms.GroupBox()
        Me.rbRightHand = New System.Windows.Forms.RadioButton()
        Me.rbLeftHand = New System.Windows.Forms.RadioButton()
        Me.gbAGMAStandards = New System.Windows.Forms.GroupBox()
        Me.rbAGMA2000 = New System.Windows.Forms.RadioButton()
        Me.rbAGMA2015 = New System.Windows.Forms.RadioButton()
        Me.rbISOStandards = New System.Windows.Forms.RadioButton()
        Me.rbDIN3963 = New System.Windows.Forms.RadioButton()
        Me.gbBacklash = New System.Windows.Forms.GroupBox()
        Me.rbBacklashBC = New System.Windows.Forms.RadioButton()
        Me.rbBacklashCD = New System.Windows.Forms.RadioButton()
        Me.rbBacklashD = New System.Windows.Forms.RadioButton()
        Me.rbBacklashF = New System.Windows.Forms.RadioButton()
        Me.rbBacklashG = New System.Windows.Forms.RadioButton()
        Me.rbBacklashStandard = New System.Windows.Forms.RadioButton()
        Me.rbBacklashReduced = New System.Windows.Forms.RadioButton()
        Me.rbBacklashSpecial = New System.Windows.Forms.RadioButton()
        Me.gbSpecialBacklash = New System.Windows.Forms.GroupBox()
        Me.lblMinimumBacklash = New System.Windows.Forms.Label()
        Me.txtSpecialBklashMin = New System.Windows.Forms.TextBox()
        Me.lblMaximumBacklash = New System.Windows.Forms.Label()
        Me.txtSpecialBklashMax = New System.Windows.Forms.TextBox()
        Me.gbCenterDistance = New System.Windows.Forms.GroupBox()
        Me.rbStandardCD = New System.Windows.Forms.RadioButton()
        Me.rbNonStandardCD = New System.Windows.Forms.RadioButton()
        Me.txtNonStandardCD = New System.Windows.Forms.TextBox()
        Me.rbCalculateCD = New System.Windows.Forms.RadioButton()
        Me.gbLacr = New System.Windows.Forms.GroupBox()
        Me.rbStdCr = New System.Windows.Forms.RadioButton()
        Me.rbLACR = New System.Windows.Forms.RadioButton()
        Me.btnCalculateDimensions = New System.Windows.Forms.Button()
        Me.btnClearScreen = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.gbPinion = New System.Windows.Forms.GroupBox()
        Me.lblPartNumberP = New System.Windows.Forms.Label()
        Me.txtPartNumberP = New System.Windows.Forms.TextBox()
        Me.lblNTeethP = New System.Windows.Forms.Label()
        Me.txtNTeethP = New System.Windows.Forms.TextBox()
        Me.lblFaceWidthP = New System.Windows.Forms.Label()
        Me.txtFaceWidthP = New System.Windows.Forms.TextBox()
        Me.lblQualityP = New System.Windows.Forms.Label()
        Me.cmbQualityP = New System.Windows.Forms.ComboBox()
        Me.gbParametersP = New System.Windows.Forms.GroupBox()
        Me.lblProfileShiftP = New System.Windows.Forms.Label()
        Me.rbUnspecifiedProfileShiftP = New System.Windows.Forms.RadioButton()
        Me.rbSpecifiedProfileShiftP = New System.Windows.Forms.RadioButton()
        Me.txtSpecifiedProfileShiftP = New System.Windows.Forms.TextBox()
        Me.rbStandardProfileShiftP = New System.Windows.Forms.RadioButton()
        Me.rbPrefProfileShiftESP = New System.Windows.Forms.RadioButton()
        Me.rbPrefProfileShiftEBP = New System.Windows.Forms.RadioButton()
        Me.lblExistingMeasurementsP = New System.Windows.Forms.Label()
        Me.rbBallDimensionP = New System.Windows.Forms.RadioButton()
        Me.gbBallDimensionsP = New System.Windows.Forms.GroupBox()
        Me.lblDimensionOverBallsP = New System.Windows.Forms.Label()
        Me.txtDimensionOverPinsExistingP = New System.Windows.Forms.TextBox()
        Me.lblBallDiaP = New System.Windows.Forms.Label()
        Me.txtBallDiaKnownP = New System.Windows.Forms.TextBox()
        Me.rbBaseTanDimensionKnownP = New System.Windows.Forms.RadioButton()
        Me.gbBaseTanDimensionsP = New System.Windows.Forms.GroupBox()
        Me.lblBaseTanDimenP = New System.Windows.Forms.Label()
        Me.txtBaseTangentKnownP = New System.Windows.Forms.TextBox()
        Me.lblTeethSpannedP = New System.Windows.Forms.Label()
        Me.txtKnownTeethSpannedP = New System.Windows.Forms.TextBox()
        Me.gbCrownP = New System.Windows.Forms.GroupBox()
        Me.rbNoCrownP = New System.Windows.Forms.RadioButton()
        Me.rbCrownDefaultP = New System.Windows.Forms.RadioButton()
        Me.rbCrownSpecialP = New System.Windows.Forms.RadioButton()
        Me.lblPinionCrownMin = New System.Windows.Forms.Label()
        Me.txtCrownMinP = New System.Windows.Forms.TextBox()
        Me.lblPinionCrownMax = New System.Windows.Forms.Label()
        Me.txtCrownMaxP = New System.Windows.Forms.TextBox()
        Me.lblCrownUnitP = New System.Windows.Forms.Label()
        Me.gbInspectionP = New System.Windows.Forms.GroupBox()
        Me.chkInspectionBallDiaP = New System.Windows.Forms.CheckBox()
        Me.txtInspectionBallDiameterP = New System.Windows.Forms.TextBox()
        Me.chkInspectionBaseTanTeethSpannedP = New System.Windows.Forms.CheckBox()
        Me.txtInspTeethSpannedP = New System.Windows.Forms.TextBox()
        Me.gbTolForP = New System.Windows.Forms.GroupBox()
        Me.txtDia1P = New System.Windows.Forms.TextBox()
        Me.txtDia2P = New System.Windows.Forms.TextBox()
        Me.gbAddendumP = New System.Windows.Forms.GroupBox()
        Me.txtHCRAddendumP = New System.Windows.Forms.TextBox()
        Me.gbGear = New System.Windows.Forms.GroupBox()
        Me.lblPartNumberG = New System.Windows.Forms.Label()
        Me.txtPartNumberG = New System.Windows.Forms.TextBox()
        Me.lblNTeethG = New System.Windows.Forms.Label()
        Me.txtNTeethG = New System.Windows.Forms.TextBox()
        Me.lblFaceWidthG = New System.Windows.Forms.Label()
        Me.txtFaceWidthG = New System.Windows.Forms.TextBox()
        Me.lblQualityG = New System.Windows.Forms.Label()
        Me.cmbQualityG = New System.Windows.Forms.ComboBox()
        Me.gbParametersG = New System.Windows.Forms.GroupBox()
        Me.lblProfileShiftG = New System.Windows.Forms.Label()
        Me.rbUnspecifiedProfileShiftG = New System.Windows.Forms.RadioButton()
        Me.rbSpecifiedProfileShiftG = New System.Windows.Forms.RadioButton()
        Me.txtSpecifiedProfileShiftG = New System.Windows.Forms.TextBox()
        Me.rbStandardProfileShiftG = New System.Windows.Forms.RadioButton()
        Me.rbPrefProfileShiftESG = New System.Windows.Forms.RadioButton()
        Me.rbPrefProfileShiftEBG = New System.Windows.Forms.RadioButton()
        Me.lblExistingMeasurementsG = New System.Windows.Forms.Label()
        Me.rbBallDimensionG = New System.Windows.Forms.RadioButton()
        Me.gbBallDimensionsG = New System.Windows.Forms.GroupBox()
        Me.lblDimensionOverBallsG = New System.Windows.Forms.Label()
        Me.txtDimensionOverPinsExistingG = New System.Windows.Forms.TextBox()
        Me.lblBallDiaG = New System.Windows.Forms.Label()
        Me.txtBallDiaKnownG = New System.Windows.Forms.TextBox()
        Me.rbBaseTanDimensionKnownG = New System.Windows.Forms.RadioButton()
        Me.gbBaseTanDimensionsG = New System.Windows.Forms.GroupBox()
        Me.lblBaseTanDimenG = New System.Windows.Forms.Label()
        Me.txtBaseTangentKnownG = New System.Windows.Forms.TextBox()
        Me.lblTeethSpannedG = New System.Windows.Forms.Label()
        Me.txtKnownTeethSpannedG = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbNoCrownG = New System.Windows.Forms.RadioButton()
        Me.rbCrownDefaultG = New System.Windows.Forms.RadioButton()
        Me.rbCrownSpecialG = New System.Windows.Forms.RadioButton()
        Me.lblGearCrownMin = New System.Windows.Forms.Label()
        Me.txtCrownMinG = New System.Windows.Forms.TextBox()
        Me.lblGearCrownMax = New System.Windows.Forms.Label()
        Me.txtCrownMaxG = New System.Windows.Forms.TextBox()
        Me.lblCrownUnitG = New System.Windows.Forms.Label()
        Me.gbInspectionG = New System.Windows.Forms.GroupBox()
        Me.chkInspectionBallDiaG = New System.Windows.Forms.CheckBox()
        Me.txtInspectionBallDiameterG = New System.Windows.Forms.TextBox()
        Me.chkInspectionBaseTanTeethSpannedG = New System.Windows.Forms.CheckBox()
        Me.txtInspTeethSpannedG = New System.Windows.Forms.TextBox()
        Me.gbTolForG = New System.Windows.Forms.GroupBox()
        Me.txtDia1G = New System.Windows.Forms.TextBox()
        Me.txtDia2G = New System.Windows.Forms.TextBox()
        Me.gbAddendumG = New System.Windows.Forms.GroupBox()
        Me.txtHCRAddendumG = New System.Windows.Forms.TextBox()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.mnuGearDimensions = New System.Windows.Forms.MenuStrip()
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
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.gbUnits.SuspendLayout()
        Me.gbCalculationType.SuspendLayout()
        Me.gbGearSystem.SuspendLayout()
        Me.gbPressureAngle.SuspendLayout()
        Me.gbGearMesh.SuspendLayout()
        Me.gbGearType.SuspendLayout()
        Me.gbHelixAngle.SuspendLayout()
        Me.gbHelixAngleDeg.SuspendLayout()
        Me.gbHelixAngleMin.SuspendLayout()
        Me.gbHelixAngleSec.SuspendLayout()
        Me.gbPinionHand.SuspendLayout()
        Me.gbAGMAStandards.SuspendLayout()
        Me.gbBacklash.SuspendLayout()
        Me.gbSpecialBacklash.SuspendLayout()
        Me.gbCenterDistance.SuspendLayout()
        Me.gbLacr.SuspendLayout()
        Me.gbPinion.SuspendLayout()
        Me.gbParametersP.SuspendLayout()
        Me.gbBallDimensionsP.SuspendLayout()
        Me.gbBaseTanDimensionsP.SuspendLayout()
        Me.gbCrownP.SuspendLayout()
        Me.gbInspectionP.SuspendLayout()
        Me.gbTolForP.SuspendLayout()
        Me.gbAddendumP.SuspendLayout()
        Me.gbGear.SuspendLayout()
        Me.gbParametersG.SuspendLayout()
        Me.gbBallDimensionsG.SuspendLayout()
        Me.gbBaseTanDimensionsG.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gbInspectionG.SuspendLayout()
        Me.gbTolForG.SuspendLayout()
        Me.gbAddendumG.SuspendLayout()
        Me.mnuGearDimensions.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(10, 34)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(60, 16)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "Engineer"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(75, 30)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(170, 20)
        Me.txtName.TabIndex = 2
        '
        'lblIdentification
        '
        Me.lblIdentification.Location = New System.Drawing.Point(260, 34)
        Me.lblIdentification.Name = "lblIdentification"
        Me.lblIdentification.Size = New System.Drawing.Size(85, 16)
        Me.lblIdentification.TabIndex = 3
        Me.lblIdentification.Text = "Calculation ID"
        '
        'txtCalculationID
        '
        Me.txtCalculationID.Location = New System.Drawing.Point(350, 30)
        Me.txtCalculationID.Name = "txtCalculationID"
        Me.txtCalculationID.Size = New System.Drawing.Size(230, 20)
        Me.txtCalculationID.TabIndex = 4
        '
        'lblDimensionVersion
        '
        Me.lblDimensionVersion.Location = New System.Drawing.Point(600, 34)
        Me.lblDimensionVersion.Name = "lblDimensionVersion"
        Me.lblDimensionVersion.Size = New System.Drawing.Size(160, 16)
        Me.lblDimensionVersion.TabIndex = 5
        Me.lblDimensionVersion.Text = "Version"
        '
        'lblUnits
        '
        Me.lblUnits.Location = New System.Drawing.Point(780, 32)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(230, 18)
        Me.lblUnits.TabIndex = 6
        Me.lblUnits.Text = "Linear dimensions are in millimeters"
        '
        'gbUnits
        '
        Me.gbUnits.Controls.Add(Me.rbEnglish)
        Me.gbUnits.Controls.Add(Me.rbMetric)
        Me.gbUnits.Location = New System.Drawing.Point(1020, 26)
        Me.gbUnits.Name = "gbUnits"
        Me.gbUnits.Size = New System.Drawing.Size(150, 42)
        Me.gbUnits.TabIndex = 7
        Me.gbUnits.Text = "Units"
        Me.gbUnits.Visible = False
        '
        'rbEnglish
        '
        Me.rbEnglish.Location = New System.Drawing.Point(8, 16)
        Me.rbEnglish.Name = "rbEnglish"
        Me.rbEnglish.Size = New System.Drawing.Size(70, 20)
        Me.rbEnglish.TabIndex = 0
        Me.rbEnglish.Text = "English"
        '
        'rbMetric
        '
        Me.rbMetric.Location = New System.Drawing.Point(78, 16)
        Me.rbMetric.Name = "rbMetric"
        Me.rbMetric.Size = New System.Drawing.Size(65, 20)
        Me.rbMetric.TabIndex = 1
        Me.rbMetric.Text = "Metric"
        '
        'gbCalculationType
        '
        Me.gbCalculationType.Controls.Add(Me.rbNewPinionGear)
        Me.gbCalculationType.Controls.Add(Me.rbMateExistingPinion)
        Me.gbCalculationType.Controls.Add(Me.rbMateExistingGear)
        Me.gbCalculationType.Controls.Add(Me.rbExistPinionGear)
        Me.gbCalculationType.Location = New System.Drawing.Point(10, 60)
        Me.gbCalculationType.Name = "gbCalculationType"
        Me.gbCalculationType.Size = New System.Drawing.Size(240, 105)
        Me.gbCalculationType.TabIndex = 8
        Me.gbCalculationType.Text = "Calculation"
        '
        'rbNewPinionGear
        '
        Me.rbNewPinionGear.Location = New System.Drawing.Point(10, 18)
        Me.rbNewPinionGear.Name = "rbNewPinionGear"
        Me.rbNewPinionGear.Size = New System.Drawing.Size(225, 20)
        Me.rbNewPinionGear.TabIndex = 0
        Me.rbNewPinionGear.Text = "New pinion and gear"
        '
        'rbMateExistingPinion
        '
        Me.rbMateExistingPinion.Location = New System.Drawing.Point(10, 38)
        Me.rbMateExistingPinion.Name = "rbMateExistingPinion"
        Me.rbMateExistingPinion.Size = New System.Drawing.Size(225, 20)
        Me.rbMateExistingPinion.TabIndex = 1
        Me.rbMateExistingPinion.Text = "New gear to mate existing pinion"
        '
        'rbMateExistingGear
        '
        Me.rbMateExistingGear.Location = New System.Drawing.Point(10, 58)
        Me.rbMateExistingGear.Name = "rbMateExistingGear"
        Me.rbMateExistingGear.Size = New System.Drawing.Size(225, 20)
        Me.rbMateExistingGear.TabIndex = 2
        Me.rbMateExistingGear.Text = "New pinion to mate existing gear"
        '
        'rbExistPinionGear
        '
        Me.rbExistPinionGear.Location = New System.Drawing.Point(10, 78)
        Me.rbExistPinionGear.Name = "rbExistPinionGear"
        Me.rbExistPinionGear.Size = New System.Drawing.Size(225, 20)
        Me.rbExistPinionGear.TabIndex = 3
        Me.rbExistPinionGear.Text = "Existing pinion and gear"
        '
        'gbGearSystem
        '
        Me.gbGearSystem.Controls.Add(Me.rbModule)
        Me.gbGearSystem.Controls.Add(Me.txtModule)
        Me.gbGearSystem.Controls.Add(Me.rbDiametralPitch)
        Me.gbGearSystem.Controls.Add(Me.txtDiametralPitch)
        Me.gbGearSystem.Controls.Add(Me.lblSlash)
        Me.gbGearSystem.Controls.Add(Me.txtDiametralPitchStub)
        Me.gbGearSystem.Controls.Add(Me.rbCircularPitchMm)
        Me.gbGearSystem.Controls.Add(Me.txtCircularPitchMM)
        Me.gbGearSystem.Controls.Add(Me.rbCircularPitchIn)
        Me.gbGearSystem.Controls.Add(Me.txtCircularPitchIN)
        Me.gbGearSystem.Location = New System.Drawing.Point(10, 170)
        Me.gbGearSystem.Name = "gbGearSystem"
        Me.gbGearSystem.Size = New System.Drawing.Size(240, 120)
        Me.gbGearSystem.TabIndex = 9
        Me.gbGearSystem.Text = "Gear System"
        '
        'rbModule
        '
        Me.rbModule.Location = New System.Drawing.Point(10, 18)
        Me.rbModule.Name = "rbModule"
        Me.rbModule.Size = New System.Drawing.Size(135, 20)
        Me.rbModule.TabIndex = 0
        Me.rbModule.Text = "Module"
        '
        'txtModule
        '
        Me.txtModule.Location = New System.Drawing.Point(150, 18)
        Me.txtModule.Name = "txtModule"
        Me.txtModule.Size = New System.Drawing.Size(60, 20)
        Me.txtModule.TabIndex = 1
        '
        'rbDiametralPitch
        '
        Me.rbDiametralPitch.Location = New System.Drawing.Point(10, 42)
        Me.rbDiametralPitch.Name = "rbDiametralPitch"
        Me.rbDiametralPitch.Size = New System.Drawing.Size(135, 20)
        Me.rbDiametralPitch.TabIndex = 2
        Me.rbDiametralPitch.Text = "Diametral Pitch"
        '
        'txtDiametralPitch
        '
        Me.txtDiametralPitch.Location = New System.Drawing.Point(150, 42)
        Me.txtDiametralPitch.Name = "txtDiametralPitch"
        Me.txtDiametralPitch.Size = New System.Drawing.Size(45, 20)
        Me.txtDiametralPitch.TabIndex = 3
        '
        'lblSlash
        '
        Me.lblSlash.Location = New System.Drawing.Point(196, 45)
        Me.lblSlash.Name = "lblSlash"
        Me.lblSlash.Size = New System.Drawing.Size(8, 16)
        Me.lblSlash.TabIndex = 4
        Me.lblSlash.Text = "/"
        Me.lblSlash.Visible = False
        '
        'txtDiametralPitchStub
        '
        Me.txtDiametralPitchStub.Location = New System.Drawing.Point(205, 42)
        Me.txtDiametralPitchStub.Name = "txtDiametralPitchStub"
        Me.txtDiametralPitchStub.Size = New System.Drawing.Size(30, 20)
        Me.txtDiametralPitchStub.TabIndex = 5
        Me.txtDiametralPitchStub.Visible = False
        '
        'rbCircularPitchMm
        '
        Me.rbCircularPitchMm.Location = New System.Drawing.Point(10, 66)
        Me.rbCircularPitchMm.Name = "rbCircularPitchMm"
        Me.rbCircularPitchMm.Size = New System.Drawing.Size(135, 20)
        Me.rbCircularPitchMm.TabIndex = 6
        Me.rbCircularPitchMm.Text = "Circular Pitch mm"
        '
        'txtCircularPitchMM
        '
        Me.txtCircularPitchMM.Location = New System.Drawing.Point(150, 66)
        Me.txtCircularPitchMM.Name = "txtCircularPitchMM"
        Me.txtCircularPitchMM.Size = New System.Drawing.Size(60, 20)
        Me.txtCircularPitchMM.TabIndex = 7
        '
        'rbCircularPitchIn
        '
        Me.rbCircularPitchIn.Location = New System.Drawing.Point(10, 90)
        Me.rbCircularPitchIn.Name = "rbCircularPitchIn"
        Me.rbCircularPitchIn.Size = New System.Drawing.Size(135, 20)
        Me.rbCircularPitchIn.TabIndex = 8
        Me.rbCircularPitchIn.Text = "Circular Pitch in"
        '
        'txtCircularPitchIN
        '
        Me.txtCircularPitchIN.Location = New System.Drawing.Point(150, 90)
        Me.txtCircularPitchIN.Name = "txtCircularPitchIN"
        Me.txtCircularPitchIN.Size = New System.Drawing.Size(60, 20)
        Me.txtCircularPitchIN.TabIndex = 9
        '
        'gbPressureAngle
        '
        Me.gbPressureAngle.Controls.Add(Me.txtPressureAngleDeg)
        Me.gbPressureAngle.Controls.Add(Me.lblPADeg)
        Me.gbPressureAngle.Controls.Add(Me.txtPressureAngleMin)
        Me.gbPressureAngle.Controls.Add(Me.lblPAMin)
        Me.gbPressureAngle.Controls.Add(Me.txtPressureAngleSec)
        Me.gbPressureAngle.Controls.Add(Me.lblPASec)
        Me.gbPressureAngle.Location = New System.Drawing.Point(10, 295)
        Me.gbPressureAngle.Name = "gbPressureAngle"
        Me.gbPressureAngle.Size = New System.Drawing.Size(240, 48)
        Me.gbPressureAngle.TabIndex = 10
        Me.gbPressureAngle.Text = "Normal Pressure Angle"
        '
        'txtPressureAngleDeg
        '
        Me.txtPressureAngleDeg.Location = New System.Drawing.Point(10, 18)
        Me.txtPressureAngleDeg.Name = "txtPressureAngleDeg"
        Me.txtPressureAngleDeg.Size = New System.Drawing.Size(40, 20)
        Me.txtPressureAngleDeg.TabIndex = 0
        Me.txtPressureAngleDeg.Text = "20"
        '
        'lblPADeg
        '
        Me.lblPADeg.Location = New System.Drawing.Point(52, 20)
        Me.lblPADeg.Name = "lblPADeg"
        Me.lblPADeg.Size = New System.Drawing.Size(15, 16)
        Me.lblPADeg.TabIndex = 1
        Me.lblPADeg.Text = "°"
        '
        'txtPressureAngleMin
        '
        Me.txtPressureAngleMin.Location = New System.Drawing.Point(75, 18)
        Me.txtPressureAngleMin.Name = "txtPressureAngleMin"
        Me.txtPressureAngleMin.Size = New System.Drawing.Size(40, 20)
        Me.txtPressureAngleMin.TabIndex = 2
        Me.txtPressureAngleMin.Text = "0"
        '
        'lblPAMin
        '
        Me.lblPAMin.Location = New System.Drawing.Point(117, 20)
        Me.lblPAMin.Name = "lblPAMin"
        Me.lblPAMin.Size = New System.Drawing.Size(15, 16)
        Me.lblPAMin.TabIndex = 3
        Me.lblPAMin.Text = "'"
        '
        'txtPressureAngleSec
        '
        Me.txtPressureAngleSec.Location = New System.Drawing.Point(140, 18)
        Me.txtPressureAngleSec.Name = "txtPressureAngleSec"
        Me.txtPressureAngleSec.Size = New System.Drawing.Size(40, 20)
        Me.txtPressureAngleSec.TabIndex = 4
        Me.txtPressureAngleSec.Text = "0"
        '
        'lblPASec
        '
        Me.lblPASec.Location = New System.Drawing.Point(182, 20)
        Me.lblPASec.Name = "lblPASec"
        Me.lblPASec.Size = New System.Drawing.Size(15, 16)
        Me.lblPASec.TabIndex = 5
        Me.lblPASec.Text = """"
        '
        'gbGearMesh
        '
        Me.gbGearMesh.Controls.Add(Me.rbExternalGear)
        Me.gbGearMesh.Controls.Add(Me.rbInternalGear)
        Me.gbGearMesh.Controls.Add(Me.rbRack)
        Me.gbGearMesh.Location = New System.Drawing.Point(10, 348)
        Me.gbGearMesh.Name = "gbGearMesh"
        Me.gbGearMesh.Size = New System.Drawing.Size(240, 85)
        Me.gbGearMesh.TabIndex = 11
        Me.gbGearMesh.Text = "Gear Mesh"
        '
        'rbExternalGear
        '
        Me.rbExternalGear.Location = New System.Drawing.Point(10, 18)
        Me.rbExternalGear.Name = "rbExternalGear"
        Me.rbExternalGear.Size = New System.Drawing.Size(210, 20)
        Me.rbExternalGear.TabIndex = 0
        Me.rbExternalGear.Text = "External"
        '
        'rbInternalGear
        '
        Me.rbInternalGear.Location = New System.Drawing.Point(10, 38)
        Me.rbInternalGear.Name = "rbInternalGear"
        Me.rbInternalGear.Size = New System.Drawing.Size(210, 20)
        Me.rbInternalGear.TabIndex = 1
        Me.rbInternalGear.Text = "Internal"
        '
        'rbRack
        '
        Me.rbRack.Location = New System.Drawing.Point(10, 58)
        Me.rbRack.Name = "rbRack"
        Me.rbRack.Size = New System.Drawing.Size(210, 20)
        Me.rbRack.TabIndex = 2
        Me.rbRack.Text = "Rack"
        '
        'gbGearType
        '
        Me.gbGearType.Controls.Add(Me.rbSpur)
        Me.gbGearType.Controls.Add(Me.rbHelical)
        Me.gbGearType.Location = New System.Drawing.Point(10, 438)
        Me.gbGearType.Name = "gbGearType"
        Me.gbGearType.Size = New System.Drawing.Size(240, 45)
        Me.gbGearType.TabIndex = 12
        Me.gbGearType.Text = "Gear Type"
        '
        'rbSpur
        '
        Me.rbSpur.Location = New System.Drawing.Point(10, 18)
        Me.rbSpur.Name = "rbSpur"
        Me.rbSpur.Size = New System.Drawing.Size(80, 20)
        Me.rbSpur.TabIndex = 0
        Me.rbSpur.Text = "Spur"
        '
        'rbHelical
        '
        Me.rbHelical.Location = New System.Drawing.Point(100, 18)
        Me.rbHelical.Name = "rbHelical"
        Me.rbHelical.Size = New System.Drawing.Size(80, 20)
        Me.rbHelical.TabIndex = 1
        Me.rbHelical.Text = "Helical"
        '
        'gbHelixAngle
        '
        Me.gbHelixAngle.Controls.Add(Me.gbHelixAngleDeg)
        Me.gbHelixAngle.Controls.Add(Me.gbHelixAngleMin)
        Me.gbHelixAngle.Controls.Add(Me.gbHelixAngleSec)
        Me.gbHelixAngle.Controls.Add(Me.chkCalculateHelixAngle)
        Me.gbHelixAngle.Controls.Add(Me.gbPinionHand)
        Me.gbHelixAngle.Location = New System.Drawing.Point(10, 488)
        Me.gbHelixAngle.Name = "gbHelixAngle"
        Me.gbHelixAngle.Size = New System.Drawing.Size(240, 140)
        Me.gbHelixAngle.TabIndex = 13
        Me.gbHelixAngle.Text = "Helix Angle"
        Me.gbHelixAngle.Visible = False
        '
        'gbHelixAngleDeg
        '
        Me.gbHelixAngleDeg.Controls.Add(Me.txtHelixAngleDeg)
        Me.gbHelixAngleDeg.Location = New System.Drawing.Point(8, 16)
        Me.gbHelixAngleDeg.Name = "gbHelixAngleDeg"
        Me.gbHelixAngleDeg.Size = New System.Drawing.Size(70, 42)
        Me.gbHelixAngleDeg.TabIndex = 0
        Me.gbHelixAngleDeg.Text = "Deg"
        '
        'txtHelixAngleDeg
        '
        Me.txtHelixAngleDeg.Location = New System.Drawing.Point(8, 16)
        Me.txtHelixAngleDeg.Name = "txtHelixAngleDeg"
        Me.txtHelixAngleDeg.Size = New System.Drawing.Size(52, 20)
        Me.txtHelixAngleDeg.TabIndex = 0
        '
        'gbHelixAngleMin
        '
        Me.gbHelixAngleMin.Controls.Add(Me.txtHelixAngleMin)
        Me.gbHelixAngleMin.Location = New System.Drawing.Point(84, 16)
        Me.gbHelixAngleMin.Name = "gbHelixAngleMin"
        Me.gbHelixAngleMin.Size = New System.Drawing.Size(70, 42)
        Me.gbHelixAngleMin.TabIndex = 1
        Me.gbHelixAngleMin.Text = "Min"
        '
        'txtHelixAngleMin
        '
        Me.txtHelixAngleMin.Location = New System.Drawing.Point(8, 16)
        Me.txtHelixAngleMin.Name = "txtHelixAngleMin"
        Me.txtHelixAngleMin.Size = New System.Drawing.Size(52, 20)
        Me.txtHelixAngleMin.TabIndex = 0
        '
        'gbHelixAngleSec
        '
        Me.gbHelixAngleSec.Controls.Add(Me.txtHelixAngleSec)
        Me.gbHelixAngleSec.Location = New System.Drawing.Point(160, 16)
        Me.gbHelixAngleSec.Name = "gbHelixAngleSec"
        Me.gbHelixAngleSec.Size = New System.Drawing.Size(70, 42)
        Me.gbHelixAngleSec.TabIndex = 2
        Me.gbHelixAngleSec.Text = "Sec"
        '
        'txtHelixAngleSec
        '
        Me.txtHelixAngleSec.Location = New System.Drawing.Point(8, 16)
        Me.txtHelixAngleSec.Name = "txtHelixAngleSec"
        Me.txtHelixAngleSec.Size = New System.Drawing.Size(52, 20)
        Me.txtHelixAngleSec.TabIndex = 0
        '
        'chkCalculateHelixAngle
        '
        Me.chkCalculateHelixAngle.Location = New System.Drawing.Point(10, 62)
        Me.chkCalculateHelixAngle.Name = "chkCalculateHelixAngle"
        Me.chkCalculateHelixAngle.Size = New System.Drawing.Size(225, 20)
        Me.chkCalculateHelixAngle.TabIndex = 3
        Me.chkCalculateHelixAngle.Text = "Calculate from center distance"
        Me.chkCalculateHelixAngle.Visible = False
        '
        'gbPinionHand
        '
        Me.gbPinionHand.Controls.Add(Me.rbRightHand)
        Me.gbPinionHand.Controls.Add(Me.rbLeftHand)
        Me.gbPinionHand.Location = New System.Drawing.Point(8, 86)
        Me.gbPinionHand.Name = "gbPinionHand"
        Me.gbPinionHand.Size = New System.Drawing.Size(222, 44)
        Me.gbPinionHand.TabIndex = 4
        Me.gbPinionHand.Text = "Pinion Hand"
        '
        'rbRightHand
        '
        Me.rbRightHand.Location = New System.Drawing.Point(10, 16)
        Me.rbRightHand.Name = "rbRightHand"
        Me.rbRightHand.Size = New System.Drawing.Size(90, 20)
        Me.rbRightHand.TabIndex = 0
        Me.rbRightHand.Text = "Right"
        '
        'rbLeftHand
        '
        Me.rbLeftHand.Location = New System.Drawing.Point(110, 16)
        Me.rbLeftHand.Name = "rbLeftHand"
        Me.rbLeftHand.Size = New System.Drawing.Size(90, 20)
        Me.rbLeftHand.TabIndex = 1
        Me.rbLeftHand.Text = "Left"
        '
        'gbAGMAStandards
        '
        Me.gbAGMAStandards.Controls.Add(Me.rbAGMA2000)
        Me.gbAGMAStandards.Controls.Add(Me.rbAGMA2015)
        Me.gbAGMAStandards.Controls.Add(Me.rbISOStandards)
        Me.gbAGMAStandards.Controls.Add(Me.rbDIN3963)
        Me.gbAGMAStandards.Location = New System.Drawing.Point(260, 60)
        Me.gbAGMAStandards.Name = "gbAGMAStandards"
        Me.gbAGMAStandards.Size = New System.Drawing.Size(230, 105)
        Me.gbAGMAStandards.TabIndex = 14
        Me.gbAGMAStandards.Text = "Quality Standard"
        '
        'rbAGMA2000
        '
        Me.rbAGMA2000.Location = New System.Drawing.Point(10, 18)
        Me.rbAGMA2000.Name = "rbAGMA2000"
        Me.rbAGMA2000.Size = New System.Drawing.Size(210, 20)
        Me.rbAGMA2000.TabIndex = 0
        Me.rbAGMA2000.Text = "AGMA 2000"
        '
        'rbAGMA2015
        '
        Me.rbAGMA2015.Location = New System.Drawing.Point(10, 38)
        Me.rbAGMA2015.Name = "rbAGMA2015"
        Me.rbAGMA2015.Size = New System.Drawing.Size(210, 20)
        Me.rbAGMA2015.TabIndex = 1
        Me.rbAGMA2015.Text = "AGMA 2015"
        '
        'rbISOStandards
        '
        Me.rbISOStandards.Location = New System.Drawing.Point(10, 58)
        Me.rbISOStandards.Name = "rbISOStandards"
        Me.rbISOStandards.Size = New System.Drawing.Size(210, 20)
        Me.rbISOStandards.TabIndex = 2
        Me.rbISOStandards.Text = "ISO"
        '
        'rbDIN3963
        '
        Me.rbDIN3963.Location = New System.Drawing.Point(10, 78)
        Me.rbDIN3963.Name = "rbDIN3963"
        Me.rbDIN3963.Size = New System.Drawing.Size(210, 20)
        Me.rbDIN3963.TabIndex = 3
        Me.rbDIN3963.Text = "DIN 3963"
        '
        'gbBacklash
        '
        Me.gbBacklash.Controls.Add(Me.rbBacklashBC)
        Me.gbBacklash.Controls.Add(Me.rbBacklashCD)
        Me.gbBacklash.Controls.Add(Me.rbBacklashD)
        Me.gbBacklash.Controls.Add(Me.rbBacklashF)
        Me.gbBacklash.Controls.Add(Me.rbBacklashG)
        Me.gbBacklash.Controls.Add(Me.rbBacklashStandard)
        Me.gbBacklash.Controls.Add(Me.rbBacklashReduced)
        Me.gbBacklash.Controls.Add(Me.rbBacklashSpecial)
        Me.gbBacklash.Controls.Add(Me.gbSpecialBacklash)
        Me.gbBacklash.Location = New System.Drawing.Point(260, 170)
        Me.gbBacklash.Name = "gbBacklash"
        Me.gbBacklash.Size = New System.Drawing.Size(230, 200)
        Me.gbBacklash.TabIndex = 15
        Me.gbBacklash.Text = "Backlash"
        '
        'rbBacklashBC
        '
        Me.rbBacklashBC.Location = New System.Drawing.Point(10, 18)
        Me.rbBacklashBC.Name = "rbBacklashBC"
        Me.rbBacklashBC.Size = New System.Drawing.Size(80, 20)
        Me.rbBacklashBC.TabIndex = 0
        Me.rbBacklashBC.Text = "BC"
        '
        'rbBacklashCD
        '
        Me.rbBacklashCD.Location = New System.Drawing.Point(10, 38)
        Me.rbBacklashCD.Name = "rbBacklashCD"
        Me.rbBacklashCD.Size = New System.Drawing.Size(80, 20)
        Me.rbBacklashCD.TabIndex = 1
        Me.rbBacklashCD.Text = "CD"
        '
        'rbBacklashD
        '
        Me.rbBacklashD.Location = New System.Drawing.Point(10, 58)
        Me.rbBacklashD.Name = "rbBacklashD"
        Me.rbBacklashD.Size = New System.Drawing.Size(80, 20)
        Me.rbBacklashD.TabIndex = 2
        Me.rbBacklashD.Text = "D"
        '
        'rbBacklashF
        '
        Me.rbBacklashF.Location = New System.Drawing.Point(10, 78)
        Me.rbBacklashF.Name = "rbBacklashF"
        Me.rbBacklashF.Size = New System.Drawing.Size(80, 20)
        Me.rbBacklashF.TabIndex = 3
        Me.rbBacklashF.Text = "F"
        '
        'rbBacklashG
        '
        Me.rbBacklashG.Location = New System.Drawing.Point(10, 98)
        Me.rbBacklashG.Name = "rbBacklashG"
        Me.rbBacklashG.Size = New System.Drawing.Size(80, 20)
        Me.rbBacklashG.TabIndex = 4
        Me.rbBacklashG.Text = "G"
        '
        'rbBacklashStandard
        '
        Me.rbBacklashStandard.Location = New System.Drawing.Point(110, 18)
        Me.rbBacklashStandard.Name = "rbBacklashStandard"
        Me.rbBacklashStandard.Size = New System.Drawing.Size(110, 20)
        Me.rbBacklashStandard.TabIndex = 5
        Me.rbBacklashStandard.Text = "Standard"
        '
        'rbBacklashReduced
        '
        Me.rbBacklashReduced.Location = New System.Drawing.Point(110, 38)
        Me.rbBacklashReduced.Name = "rbBacklashReduced"
        Me.rbBacklashReduced.Size = New System.Drawing.Size(110, 20)
        Me.rbBacklashReduced.TabIndex = 6
        Me.rbBacklashReduced.Text = "Reduced"
        '
        'rbBacklashSpecial
        '
        Me.rbBacklashSpecial.Location = New System.Drawing.Point(110, 58)
        Me.rbBacklashSpecial.Name = "rbBacklashSpecial"
        Me.rbBacklashSpecial.Size = New System.Drawing.Size(110, 20)
        Me.rbBacklashSpecial.TabIndex = 7
        Me.rbBacklashSpecial.Text = "Special"
        '
        'gbSpecialBacklash
        '
        Me.gbSpecialBacklash.Controls.Add(Me.lblMinimumBacklash)
        Me.gbSpecialBacklash.Controls.Add(Me.txtSpecialBklashMin)
        Me.gbSpecialBacklash.Controls.Add(Me.lblMaximumBacklash)
        Me.gbSpecialBacklash.Controls.Add(Me.txtSpecialBklashMax)
        Me.gbSpecialBacklash.Location = New System.Drawing.Point(8, 122)
        Me.gbSpecialBacklash.Name = "gbSpecialBacklash"
        Me.gbSpecialBacklash.Size = New System.Drawing.Size(214, 70)
        Me.gbSpecialBacklash.TabIndex = 8
        Me.gbSpecialBacklash.Text = "Special Backlash"
        Me.gbSpecialBacklash.Visible = False
        '
        'lblMinimumBacklash
        '
        Me.lblMinimumBacklash.Location = New System.Drawing.Point(8, 20)
        Me.lblMinimumBacklash.Name = "lblMinimumBacklash"
        Me.lblMinimumBacklash.Size = New System.Drawing.Size(70, 16)
        Me.lblMinimumBacklash.TabIndex = 0
        Me.lblMinimumBacklash.Text = "Minimum"
        '
        'txtSpecialBklashMin
        '
        Me.txtSpecialBklashMin.Location = New System.Drawing.Point(85, 18)
        Me.txtSpecialBklashMin.Name = "txtSpecialBklashMin"
        Me.txtSpecialBklashMin.Size = New System.Drawing.Size(70, 20)
        Me.txtSpecialBklashMin.TabIndex = 1
        '
        'lblMaximumBacklash
        '
        Me.lblMaximumBacklash.Location = New System.Drawing.Point(8, 44)
        Me.lblMaximumBacklash.Name = "lblMaximumBacklash"
        Me.lblMaximumBacklash.Size = New System.Drawing.Size(70, 16)
        Me.lblMaximumBacklash.TabIndex = 2
        Me.lblMaximumBacklash.Text = "Maximum"
        '
        'txtSpecialBklashMax
        '
        Me.txtSpecialBklashMax.Location = New System.Drawing.Point(85, 42)
        Me.txtSpecialBklashMax.Name = "txtSpecialBklashMax"
        Me.txtSpecialBklashMax.Size = New System.Drawing.Size(70, 20)
        Me.txtSpecialBklashMax.TabIndex = 3
        '
        'gbCenterDistance
        '
        Me.gbCenterDistance.Controls.Add(Me.rbStandardCD)
        Me.gbCenterDistance.Controls.Add(Me.rbNonStandardCD)
        Me.gbCenterDistance.Controls.Add(Me.txtNonStandardCD)
        Me.gbCenterDistance.Controls.Add(Me.rbCalculateCD)
        Me.gbCenterDistance.Location = New System.Drawing.Point(260, 375)
        Me.gbCenterDistance.Name = "gbCenterDistance"
        Me.gbCenterDistance.Size = New System.Drawing.Size(230, 90)
        Me.gbCenterDistance.TabIndex = 16
        Me.gbCenterDistance.Text = "Center Distance"
        '
        'rbStandardCD
        '
        Me.rbStandardCD.Location = New System.Drawing.Point(10, 18)
        Me.rbStandardCD.Name = "rbStandardCD"
        Me.rbStandardCD.Size = New System.Drawing.Size(110, 20)
        Me.rbStandardCD.TabIndex = 0
        Me.rbStandardCD.Text = "Standard"
        '
        'rbNonStandardCD
        '
        Me.rbNonStandardCD.Location = New System.Drawing.Point(10, 40)
        Me.rbNonStandardCD.Name = "rbNonStandardCD"
        Me.rbNonStandardCD.Size = New System.Drawing.Size(110, 20)
        Me.rbNonStandardCD.TabIndex = 1
        Me.rbNonStandardCD.Text = "Non-standard"
        '
        'txtNonStandardCD
        '
        Me.txtNonStandardCD.Location = New System.Drawing.Point(125, 40)
        Me.txtNonStandardCD.Name = "txtNonStandardCD"
        Me.txtNonStandardCD.Size = New System.Drawing.Size(80, 20)
        Me.txtNonStandardCD.TabIndex = 2
        Me.txtNonStandardCD.Visible = False
        '
        'rbCalculateCD
        '
        Me.rbCalculateCD.Location = New System.Drawing.Point(10, 62)
        Me.rbCalculateCD.Name = "rbCalculateCD"
        Me.rbCalculateCD.Size = New System.Drawing.Size(110, 20)
        Me.rbCalculateCD.TabIndex = 3
        Me.rbCalculateCD.Text = "Calculate"
        '
        'gbLacr
        '
        Me.gbLacr.Controls.Add(Me.rbStdCr)
        Me.gbLacr.Controls.Add(Me.rbLACR)
        Me.gbLacr.Location = New System.Drawing.Point(260, 470)
        Me.gbLacr.Name = "gbLacr"
        Me.gbLacr.Size = New System.Drawing.Size(230, 65)
        Me.gbLacr.TabIndex = 17
        Me.gbLacr.Text = "Contact Ratio"
        '
        'rbStdCr
        '
        Me.rbStdCr.Location = New System.Drawing.Point(10, 18)
        Me.rbStdCr.Name = "rbStdCr"
        Me.rbStdCr.Size = New System.Drawing.Size(200, 20)
        Me.rbStdCr.TabIndex = 0
        Me.rbStdCr.Text = "Standard"
        '
        'rbLACR
        '
        Me.rbLACR.Location = New System.Drawing.Point(10, 38)
        Me.rbLACR.Name = "rbLACR"
        Me.rbLACR.Size = New System.Drawing.Size(200, 20)
        Me.rbLACR.TabIndex = 1
        Me.rbLACR.Text = "High contact ratio (HCR)"
        Me.rbLACR.Visible = False
        '
        'btnCalculateDimensions
        '
        Me.btnCalculateDimensions.Location = New System.Drawing.Point(260, 545)
        Me.btnCalculateDimensions.Name = "btnCalculateDimensions"
        Me.btnCalculateDimensions.Size = New System.Drawing.Size(110, 30)
        Me.btnCalculateDimensions.TabIndex = 18
        Me.btnCalculateDimensions.Text = "Calculate"
        '
        'btnClearScreen
        '
        Me.btnClearScreen.Location = New System.Drawing.Point(380, 545)
        Me.btnClearScreen.Name = "btnClearScreen"
        Me.btnClearScreen.Size = New System.Drawing.Size(110, 30)
        Me.btnClearScreen.TabIndex = 19
        Me.btnClearScreen.Text = "Clear Screen"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(260, 585)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(110, 30)
        Me.cmdCancel.TabIndex = 20
        Me.cmdCancel.Text = "Cancel"
        '
        'gbPinion
        '
        Me.gbPinion.Controls.Add(Me.lblPartNumberP)
        Me.gbPinion.Controls.Add(Me.txtPartNumberP)
        Me.gbPinion.Controls.Add(Me.lblNTeethP)
        Me.gbPinion.Controls.Add(Me.txtNTeethP)
        Me.gbPinion.Controls.Add(Me.lblFaceWidthP)
        Me.gbPinion.Controls.Add(Me.txtFaceWidthP)
        Me.gbPinion.Controls.Add(Me.lblQualityP)
        Me.gbPinion.Controls.Add(Me.cmbQualityP)
        Me.gbPinion.Controls.Add(Me.gbParametersP)
        Me.gbPinion.Controls.Add(Me.gbCrownP)
        Me.gbPinion.Controls.Add(Me.gbInspectionP)
        Me.gbPinion.Controls.Add(Me.gbTolForP)
        Me.gbPinion.Controls.Add(Me.gbAddendumP)
        Me.gbPinion.Location = New System.Drawing.Point(500, 60)
        Me.gbPinion.Name = "gbPinion"
        Me.gbPinion.Size = New System.Drawing.Size(330, 630)
        Me.gbPinion.TabIndex = 21
        Me.gbPinion.Text = "Pinion"
        '
        'lblPartNumberP
        '
        Me.lblPartNumberP.Location = New System.Drawing.Point(10, 22)
        Me.lblPartNumberP.Name = "lblPartNumberP"
        Me.lblPartNumberP.Size = New System.Drawing.Size(95, 16)
        Me.lblPartNumberP.TabIndex = 0
        Me.lblPartNumberP.Text = "Part Number"
        '
        'txtPartNumberP
        '
        Me.txtPartNumberP.Location = New System.Drawing.Point(110, 20)
        Me.txtPartNumberP.Name = "txtPartNumberP"
        Me.txtPartNumberP.Size = New System.Drawing.Size(120, 20)
        Me.txtPartNumberP.TabIndex = 1
        '
        'lblNTeethP
        '
        Me.lblNTeethP.Location = New System.Drawing.Point(10, 46)
        Me.lblNTeethP.Name = "lblNTeethP"
        Me.lblNTeethP.Size = New System.Drawing.Size(95, 16)
        Me.lblNTeethP.TabIndex = 2
        Me.lblNTeethP.Text = "Number of Teeth"
        '
        'txtNTeethP
        '
        Me.txtNTeethP.Location = New System.Drawing.Point(110, 44)
        Me.txtNTeethP.Name = "txtNTeethP"
        Me.txtNTeethP.Size = New System.Drawing.Size(60, 20)
        Me.txtNTeethP.TabIndex = 3
        '
        'lblFaceWidthP
        '
        Me.lblFaceWidthP.Location = New System.Drawing.Point(10, 70)
        Me.lblFaceWidthP.Name = "lblFaceWidthP"
        Me.lblFaceWidthP.Size = New System.Drawing.Size(95, 16)
        Me.lblFaceWidthP.TabIndex = 4
        Me.lblFaceWidthP.Text = "Face Width"
        '
        'txtFaceWidthP
        '
        Me.txtFaceWidthP.Location = New System.Drawing.Point(110, 68)
        Me.txtFaceWidthP.Name = "txtFaceWidthP"
        Me.txtFaceWidthP.Size = New System.Drawing.Size(60, 20)
        Me.txtFaceWidthP.TabIndex = 5
        '
        'lblQualityP
        '
        Me.lblQualityP.Location = New System.Drawing.Point(10, 94)
        Me.lblQualityP.Name = "lblQualityP"
        Me.lblQualityP.Size = New System.Drawing.Size(95, 16)
        Me.lblQualityP.TabIndex = 6
        Me.lblQualityP.Text = "Quality"
        '
        'cmbQualityP
        '
        Me.cmbQualityP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQualityP.Location = New System.Drawing.Point(110, 92)
        Me.cmbQualityP.Name = "cmbQualityP"
        Me.cmbQualityP.Size = New System.Drawing.Size(90, 21)
        Me.cmbQualityP.TabIndex = 7
        '
        'gbParametersP
        '
        Me.gbParametersP.Controls.Add(Me.lblProfileShiftP)
        Me.gbParametersP.Controls.Add(Me.rbUnspecifiedProfileShiftP)
        Me.gbParametersP.Controls.Add(Me.rbSpecifiedProfileShiftP)
        Me.gbParametersP.Controls.Add(Me.txtSpecifiedProfileShiftP)
        Me.gbParametersP.Controls.Add(Me.rbStandardProfileShiftP)
        Me.gbParametersP.Controls.Add(Me.rbPrefProfileShiftESP)
        Me.gbParametersP.Controls.Add(Me.rbPrefProfileShiftEBP)
        Me.gbParametersP.Controls.Add(Me.lblExistingMeasurementsP)
        Me.gbParametersP.Controls.Add(Me.rbBallDimensionP)
        Me.gbParametersP.Controls.Add(Me.gbBallDimensionsP)
        Me.gbParametersP.Controls.Add(Me.rbBaseTanDimensionKnownP)
        Me.gbParametersP.Controls.Add(Me.gbBaseTanDimensionsP)
        Me.gbParametersP.Location = New System.Drawing.Point(8, 118)
        Me.gbParametersP.Name = "gbParametersP"
        Me.gbParametersP.Size = New System.Drawing.Size(314, 304)
        Me.gbParametersP.TabIndex = 8
        Me.gbParametersP.Text = "Tooth Thickness"
        '
        'lblProfileShiftP
        '
        Me.lblProfileShiftP.Location = New System.Drawing.Point(10, 16)
        Me.lblProfileShiftP.Name = "lblProfileShiftP"
        Me.lblProfileShiftP.Size = New System.Drawing.Size(200, 16)
        Me.lblProfileShiftP.TabIndex = 0
        Me.lblProfileShiftP.Text = "Profile Shift"
        '
        'rbUnspecifiedProfileShiftP
        '
        Me.rbUnspecifiedProfileShiftP.Location = New System.Drawing.Point(10, 34)
        Me.rbUnspecifiedProfileShiftP.Name = "rbUnspecifiedProfileShiftP"
        Me.rbUnspecifiedProfileShiftP.Size = New System.Drawing.Size(180, 20)
        Me.rbUnspecifiedProfileShiftP.TabIndex = 1
        Me.rbUnspecifiedProfileShiftP.Text = "Unspecified"
        '
        'rbSpecifiedProfileShiftP
        '
        Me.rbSpecifiedProfileShiftP.Location = New System.Drawing.Point(10, 54)
        Me.rbSpecifiedProfileShiftP.Name = "rbSpecifiedProfileShiftP"
        Me.rbSpecifiedProfileShiftP.Size = New System.Drawing.Size(180, 20)
        Me.rbSpecifiedProfileShiftP.TabIndex = 2
        Me.rbSpecifiedProfileShiftP.Text = "Specified"
        '
        'txtSpecifiedProfileShiftP
        '
        Me.txtSpecifiedProfileShiftP.Location = New System.Drawing.Point(200, 54)
        Me.txtSpecifiedProfileShiftP.Name = "txtSpecifiedProfileShiftP"
        Me.txtSpecifiedProfileShiftP.Size = New System.Drawing.Size(70, 20)
        Me.txtSpecifiedProfileShiftP.TabIndex = 3
        Me.txtSpecifiedProfileShiftP.Visible = False
        '
        'rbStandardProfileShiftP
        '
        Me.rbStandardProfileShiftP.Location = New System.Drawing.Point(10, 74)
        Me.rbStandardProfileShiftP.Name = "rbStandardProfileShiftP"
        Me.rbStandardProfileShiftP.Size = New System.Drawing.Size(180, 20)
        Me.rbStandardProfileShiftP.TabIndex = 4
        Me.rbStandardProfileShiftP.Text = "Standard (zero)"
        '
        'rbPrefProfileShiftESP
        '
        Me.rbPrefProfileShiftESP.Location = New System.Drawing.Point(10, 94)
        Me.rbPrefProfileShiftESP.Name = "rbPrefProfileShiftESP"
        Me.rbPrefProfileShiftESP.Size = New System.Drawing.Size(260, 20)
        Me.rbPrefProfileShiftESP.TabIndex = 5
        Me.rbPrefProfileShiftESP.Text = "Preferred, equalized sliding"
        '
        'rbPrefProfileShiftEBP
        '
        Me.rbPrefProfileShiftEBP.Location = New System.Drawing.Point(10, 114)
        Me.rbPrefProfileShiftEBP.Name = "rbPrefProfileShiftEBP"
        Me.rbPrefProfileShiftEBP.Size = New System.Drawing.Size(260, 20)
        Me.rbPrefProfileShiftEBP.TabIndex = 6
        Me.rbPrefProfileShiftEBP.Text = "Preferred, equalized bending"
        '
        'lblExistingMeasurementsP
        '
        Me.lblExistingMeasurementsP.Location = New System.Drawing.Point(10, 140)
        Me.lblExistingMeasurementsP.Name = "lblExistingMeasurementsP"
        Me.lblExistingMeasurementsP.Size = New System.Drawing.Size(290, 16)
        Me.lblExistingMeasurementsP.TabIndex = 7
        Me.lblExistingMeasurementsP.Text = "Measurements of the existing pinion"
        Me.lblExistingMeasurementsP.Visible = False
        '
        'rbBallDimensionP
        '
        Me.rbBallDimensionP.Location = New System.Drawing.Point(10, 158)
        Me.rbBallDimensionP.Name = "rbBallDimensionP"
        Me.rbBallDimensionP.Size = New System.Drawing.Size(200, 20)
        Me.rbBallDimensionP.TabIndex = 8
        Me.rbBallDimensionP.Text = "Dimension over balls"
        Me.rbBallDimensionP.Visible = False
        '
        'gbBallDimensionsP
        '
        Me.gbBallDimensionsP.Controls.Add(Me.lblDimensionOverBallsP)
        Me.gbBallDimensionsP.Controls.Add(Me.txtDimensionOverPinsExistingP)
        Me.gbBallDimensionsP.Controls.Add(Me.lblBallDiaP)
        Me.gbBallDimensionsP.Controls.Add(Me.txtBallDiaKnownP)
        Me.gbBallDimensionsP.Location = New System.Drawing.Point(24, 178)
        Me.gbBallDimensionsP.Name = "gbBallDimensionsP"
        Me.gbBallDimensionsP.Size = New System.Drawing.Size(282, 48)
        Me.gbBallDimensionsP.TabIndex = 9
        Me.gbBallDimensionsP.Text = ""
        Me.gbBallDimensionsP.Visible = False
        '
        'lblDimensionOverBallsP
        '
        Me.lblDimensionOverBallsP.Location = New System.Drawing.Point(6, 20)
        Me.lblDimensionOverBallsP.Name = "lblDimensionOverBallsP"
        Me.lblDimensionOverBallsP.Size = New System.Drawing.Size(60, 16)
        Me.lblDimensionOverBallsP.TabIndex = 0
        Me.lblDimensionOverBallsP.Text = "Over balls"
        '
        'txtDimensionOverPinsExistingP
        '
        Me.txtDimensionOverPinsExistingP.Location = New System.Drawing.Point(68, 18)
        Me.txtDimensionOverPinsExistingP.Name = "txtDimensionOverPinsExistingP"
        Me.txtDimensionOverPinsExistingP.Size = New System.Drawing.Size(70, 20)
        Me.txtDimensionOverPinsExistingP.TabIndex = 1
        '
        'lblBallDiaP
        '
        Me.lblBallDiaP.Location = New System.Drawing.Point(146, 20)
        Me.lblBallDiaP.Name = "lblBallDiaP"
        Me.lblBallDiaP.Size = New System.Drawing.Size(80, 16)
        Me.lblBallDiaP.TabIndex = 2
        Me.lblBallDiaP.Text = "Ball diameter"
        '
        'txtBallDiaKnownP
        '
        Me.txtBallDiaKnownP.Location = New System.Drawing.Point(228, 18)
        Me.txtBallDiaKnownP.Name = "txtBallDiaKnownP"
        Me.txtBallDiaKnownP.Size = New System.Drawing.Size(48, 20)
        Me.txtBallDiaKnownP.TabIndex = 3
        '
        'rbBaseTanDimensionKnownP
        '
        Me.rbBaseTanDimensionKnownP.Location = New System.Drawing.Point(10, 230)
        Me.rbBaseTanDimensionKnownP.Name = "rbBaseTanDimensionKnownP"
        Me.rbBaseTanDimensionKnownP.Size = New System.Drawing.Size(200, 20)
        Me.rbBaseTanDimensionKnownP.TabIndex = 10
        Me.rbBaseTanDimensionKnownP.Text = "Base tangent"
        Me.rbBaseTanDimensionKnownP.Visible = False
        '
        'gbBaseTanDimensionsP
        '
        Me.gbBaseTanDimensionsP.Controls.Add(Me.lblBaseTanDimenP)
        Me.gbBaseTanDimensionsP.Controls.Add(Me.txtBaseTangentKnownP)
        Me.gbBaseTanDimensionsP.Controls.Add(Me.lblTeethSpannedP)
        Me.gbBaseTanDimensionsP.Controls.Add(Me.txtKnownTeethSpannedP)
        Me.gbBaseTanDimensionsP.Location = New System.Drawing.Point(24, 250)
        Me.gbBaseTanDimensionsP.Name = "gbBaseTanDimensionsP"
        Me.gbBaseTanDimensionsP.Size = New System.Drawing.Size(282, 48)
        Me.gbBaseTanDimensionsP.TabIndex = 11
        Me.gbBaseTanDimensionsP.Text = ""
        Me.gbBaseTanDimensionsP.Visible = False
        '
        'lblBaseTanDimenP
        '
        Me.lblBaseTanDimenP.Location = New System.Drawing.Point(6, 20)
        Me.lblBaseTanDimenP.Name = "lblBaseTanDimenP"
        Me.lblBaseTanDimenP.Size = New System.Drawing.Size(60, 16)
        Me.lblBaseTanDimenP.TabIndex = 0
        Me.lblBaseTanDimenP.Text = "Length"
        '
        'txtBaseTangentKnownP
        '
        Me.txtBaseTangentKnownP.Location = New System.Drawing.Point(68, 18)
        Me.txtBaseTangentKnownP.Name = "txtBaseTangentKnownP"
        Me.txtBaseTangentKnownP.Size = New System.Drawing.Size(70, 20)
        Me.txtBaseTangentKnownP.TabIndex = 1
        '
        'lblTeethSpannedP
        '
        Me.lblTeethSpannedP.Location = New System.Drawing.Point(146, 20)
        Me.lblTeethSpannedP.Name = "lblTeethSpannedP"
        Me.lblTeethSpannedP.Size = New System.Drawing.Size(80, 16)
        Me.lblTeethSpannedP.TabIndex = 2
        Me.lblTeethSpannedP.Text = "Teeth spanned"
        '
        'txtKnownTeethSpannedP
        '
        Me.txtKnownTeethSpannedP.Location = New System.Drawing.Point(228, 18)
        Me.txtKnownTeethSpannedP.Name = "txtKnownTeethSpannedP"
        Me.txtKnownTeethSpannedP.Size = New System.Drawing.Size(48, 20)
        Me.txtKnownTeethSpannedP.TabIndex = 3
        '
        'gbCrownP
        '
        Me.gbCrownP.Controls.Add(Me.rbNoCrownP)
        Me.gbCrownP.Controls.Add(Me.rbCrownDefaultP)
        Me.gbCrownP.Controls.Add(Me.rbCrownSpecialP)
        Me.gbCrownP.Controls.Add(Me.lblPinionCrownMin)
        Me.gbCrownP.Controls.Add(Me.txtCrownMinP)
        Me.gbCrownP.Controls.Add(Me.lblPinionCrownMax)
        Me.gbCrownP.Controls.Add(Me.txtCrownMaxP)
        Me.gbCrownP.Controls.Add(Me.lblCrownUnitP)
        Me.gbCrownP.Location = New System.Drawing.Point(8, 428)
        Me.gbCrownP.Name = "gbCrownP"
        Me.gbCrownP.Size = New System.Drawing.Size(314, 68)
        Me.gbCrownP.TabIndex = 9
        Me.gbCrownP.Text = "Crown"
        '
        'rbNoCrownP
        '
        Me.rbNoCrownP.Checked = True
        Me.rbNoCrownP.Location = New System.Drawing.Point(10, 16)
        Me.rbNoCrownP.Name = "rbNoCrownP"
        Me.rbNoCrownP.Size = New System.Drawing.Size(70, 20)
        Me.rbNoCrownP.TabIndex = 0
        Me.rbNoCrownP.Text = "None"
        '
        'rbCrownDefaultP
        '
        Me.rbCrownDefaultP.Location = New System.Drawing.Point(85, 16)
        Me.rbCrownDefaultP.Name = "rbCrownDefaultP"
        Me.rbCrownDefaultP.Size = New System.Drawing.Size(75, 20)
        Me.rbCrownDefaultP.TabIndex = 1
        Me.rbCrownDefaultP.Text = "Default"
        '
        'rbCrownSpecialP
        '
        Me.rbCrownSpecialP.Location = New System.Drawing.Point(165, 16)
        Me.rbCrownSpecialP.Name = "rbCrownSpecialP"
        Me.rbCrownSpecialP.Size = New System.Drawing.Size(75, 20)
        Me.rbCrownSpecialP.TabIndex = 2
        Me.rbCrownSpecialP.Text = "Special"
        '
        'lblPinionCrownMin
        '
        Me.lblPinionCrownMin.Location = New System.Drawing.Point(10, 42)
        Me.lblPinionCrownMin.Name = "lblPinionCrownMin"
        Me.lblPinionCrownMin.Size = New System.Drawing.Size(30, 16)
        Me.lblPinionCrownMin.TabIndex = 3
        Me.lblPinionCrownMin.Text = "Min"
        '
        'txtCrownMinP
        '
        Me.txtCrownMinP.Enabled = False
        Me.txtCrownMinP.Location = New System.Drawing.Point(42, 40)
        Me.txtCrownMinP.Name = "txtCrownMinP"
        Me.txtCrownMinP.Size = New System.Drawing.Size(70, 20)
        Me.txtCrownMinP.TabIndex = 4
        Me.txtCrownMinP.Text = "0"
        '
        'lblPinionCrownMax
        '
        Me.lblPinionCrownMax.Location = New System.Drawing.Point(120, 42)
        Me.lblPinionCrownMax.Name = "lblPinionCrownMax"
        Me.lblPinionCrownMax.Size = New System.Drawing.Size(30, 16)
        Me.lblPinionCrownMax.TabIndex = 5
        Me.lblPinionCrownMax.Text = "Max"
        '
        'txtCrownMaxP
        '
        Me.txtCrownMaxP.Enabled = False
        Me.txtCrownMaxP.Location = New System.Drawing.Point(152, 40)
        Me.txtCrownMaxP.Name = "txtCrownMaxP"
        Me.txtCrownMaxP.Size = New System.Drawing.Size(70, 20)
        Me.txtCrownMaxP.TabIndex = 6
        Me.txtCrownMaxP.Text = "0"
        '
        'lblCrownUnitP
        '
        Me.lblCrownUnitP.Location = New System.Drawing.Point(230, 42)
        Me.lblCrownUnitP.Name = "lblCrownUnitP"
        Me.lblCrownUnitP.Size = New System.Drawing.Size(60, 16)
        Me.lblCrownUnitP.TabIndex = 7
        Me.lblCrownUnitP.Text = "mm/mm"
        '
        'gbInspectionP
        '
        Me.gbInspectionP.Controls.Add(Me.chkInspectionBallDiaP)
        Me.gbInspectionP.Controls.Add(Me.txtInspectionBallDiameterP)
        Me.gbInspectionP.Controls.Add(Me.chkInspectionBaseTanTeethSpannedP)
        Me.gbInspectionP.Controls.Add(Me.txtInspTeethSpannedP)
        Me.gbInspectionP.Location = New System.Drawing.Point(8, 502)
        Me.gbInspectionP.Name = "gbInspectionP"
        Me.gbInspectionP.Size = New System.Drawing.Size(314, 68)
        Me.gbInspectionP.TabIndex = 10
        Me.gbInspectionP.Text = "Special Inspection"
        '
        'chkInspectionBallDiaP
        '
        Me.chkInspectionBallDiaP.Location = New System.Drawing.Point(10, 16)
        Me.chkInspectionBallDiaP.Name = "chkInspectionBallDiaP"
        Me.chkInspectionBallDiaP.Size = New System.Drawing.Size(200, 20)
        Me.chkInspectionBallDiaP.TabIndex = 0
        Me.chkInspectionBallDiaP.Text = "Ball diameter"
        '
        'txtInspectionBallDiameterP
        '
        Me.txtInspectionBallDiameterP.Location = New System.Drawing.Point(220, 16)
        Me.txtInspectionBallDiameterP.Name = "txtInspectionBallDiameterP"
        Me.txtInspectionBallDiameterP.Size = New System.Drawing.Size(70, 20)
        Me.txtInspectionBallDiameterP.TabIndex = 1
        Me.txtInspectionBallDiameterP.Visible = False
        '
        'chkInspectionBaseTanTeethSpannedP
        '
        Me.chkInspectionBaseTanTeethSpannedP.Location = New System.Drawing.Point(10, 40)
        Me.chkInspectionBaseTanTeethSpannedP.Name = "chkInspectionBaseTanTeethSpannedP"
        Me.chkInspectionBaseTanTeethSpannedP.Size = New System.Drawing.Size(200, 20)
        Me.chkInspectionBaseTanTeethSpannedP.TabIndex = 2
        Me.chkInspectionBaseTanTeethSpannedP.Text = "Base tangent teeth spanned"
        '
        'txtInspTeethSpannedP
        '
        Me.txtInspTeethSpannedP.Location = New System.Drawing.Point(220, 40)
        Me.txtInspTeethSpannedP.Name = "txtInspTeethSpannedP"
        Me.txtInspTeethSpannedP.Size = New System.Drawing.Size(70, 20)
        Me.txtInspTeethSpannedP.TabIndex = 3
        Me.txtInspTeethSpannedP.Visible = False
        '
        'gbTolForP
        '
        Me.gbTolForP.Controls.Add(Me.txtDia1P)
        Me.gbTolForP.Controls.Add(Me.txtDia2P)
        Me.gbTolForP.Location = New System.Drawing.Point(8, 576)
        Me.gbTolForP.Name = "gbTolForP"
        Me.gbTolForP.Size = New System.Drawing.Size(200, 46)
        Me.gbTolForP.TabIndex = 11
        Me.gbTolForP.Text = "Blank Tolerance Diameters"
        '
        'txtDia1P
        '
        Me.txtDia1P.Location = New System.Drawing.Point(10, 18)
        Me.txtDia1P.Name = "txtDia1P"
        Me.txtDia1P.Size = New System.Drawing.Size(80, 20)
        Me.txtDia1P.TabIndex = 0
        '
        'txtDia2P
        '
        Me.txtDia2P.Location = New System.Drawing.Point(100, 18)
        Me.txtDia2P.Name = "txtDia2P"
        Me.txtDia2P.Size = New System.Drawing.Size(80, 20)
        Me.txtDia2P.TabIndex = 1
        '
        'gbAddendumP
        '
        Me.gbAddendumP.Controls.Add(Me.txtHCRAddendumP)
        Me.gbAddendumP.Location = New System.Drawing.Point(214, 576)
        Me.gbAddendumP.Name = "gbAddendumP"
        Me.gbAddendumP.Size = New System.Drawing.Size(108, 46)
        Me.gbAddendumP.TabIndex = 12
        Me.gbAddendumP.Text = "HCR O.D."
        Me.gbAddendumP.Visible = False
        '
        'txtHCRAddendumP
        '
        Me.txtHCRAddendumP.Location = New System.Drawing.Point(10, 18)
        Me.txtHCRAddendumP.Name = "txtHCRAddendumP"
        Me.txtHCRAddendumP.Size = New System.Drawing.Size(88, 20)
        Me.txtHCRAddendumP.TabIndex = 0
        '
        'gbGear
        '
        Me.gbGear.Controls.Add(Me.lblPartNumberG)
        Me.gbGear.Controls.Add(Me.txtPartNumberG)
        Me.gbGear.Controls.Add(Me.lblNTeethG)
        Me.gbGear.Controls.Add(Me.txtNTeethG)
        Me.gbGear.Controls.Add(Me.lblFaceWidthG)
        Me.gbGear.Controls.Add(Me.txtFaceWidthG)
        Me.gbGear.Controls.Add(Me.lblQualityG)
        Me.gbGear.Controls.Add(Me.cmbQualityG)
        Me.gbGear.Controls.Add(Me.gbParametersG)
        Me.gbGear.Controls.Add(Me.GroupBox2)
        Me.gbGear.Controls.Add(Me.gbInspectionG)
        Me.gbGear.Controls.Add(Me.gbTolForG)
        Me.gbGear.Controls.Add(Me.gbAddendumG)
        Me.gbGear.Location = New System.Drawing.Point(840, 60)
        Me.gbGear.Name = "gbGear"
        Me.gbGear.Size = New System.Drawing.Size(330, 630)
        Me.gbGear.TabIndex = 22
        Me.gbGear.Text = "Gear"
        '
        'lblPartNumberG
        '
        Me.lblPartNumberG.Location = New System.Drawing.Point(10, 22)
        Me.lblPartNumberG.Name = "lblPartNumberG"
        Me.lblPartNumberG.Size = New System.Drawing.Size(95, 16)
        Me.lblPartNumberG.TabIndex = 0
        Me.lblPartNumberG.Text = "Part Number"
        '
        'txtPartNumberG
        '
        Me.txtPartNumberG.Location = New System.Drawing.Point(110, 20)
        Me.txtPartNumberG.Name = "txtPartNumberG"
        Me.txtPartNumberG.Size = New System.Drawing.Size(120, 20)
        Me.txtPartNumberG.TabIndex = 1
        '
        'lblNTeethG
        '
        Me.lblNTeethG.Location = New System.Drawing.Point(10, 46)
        Me.lblNTeethG.Name = "lblNTeethG"
        Me.lblNTeethG.Size = New System.Drawing.Size(95, 16)
        Me.lblNTeethG.TabIndex = 2
        Me.lblNTeethG.Text = "Number of Teeth"
        '
        'txtNTeethG
        '
        Me.txtNTeethG.Location = New System.Drawing.Point(110, 44)
        Me.txtNTeethG.Name = "txtNTeethG"
        Me.txtNTeethG.Size = New System.Drawing.Size(60, 20)
        Me.txtNTeethG.TabIndex = 3
        '
        'lblFaceWidthG
        '
        Me.lblFaceWidthG.Location = New System.Drawing.Point(10, 70)
        Me.lblFaceWidthG.Name = "lblFaceWidthG"
        Me.lblFaceWidthG.Size = New System.Drawing.Size(95, 16)
        Me.lblFaceWidthG.TabIndex = 4
        Me.lblFaceWidthG.Text = "Face Width"
        '
        'txtFaceWidthG
        '
        Me.txtFaceWidthG.Location = New System.Drawing.Point(110, 68)
        Me.txtFaceWidthG.Name = "txtFaceWidthG"
        Me.txtFaceWidthG.Size = New System.Drawing.Size(60, 20)
        Me.txtFaceWidthG.TabIndex = 5
        '
        'lblQualityG
        '
        Me.lblQualityG.Location = New System.Drawing.Point(10, 94)
        Me.lblQualityG.Name = "lblQualityG"
        Me.lblQualityG.Size = New System.Drawing.Size(95, 16)
        Me.lblQualityG.TabIndex = 6
        Me.lblQualityG.Text = "Quality"
        '
        'cmbQualityG
        '
        Me.cmbQualityG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQualityG.Location = New System.Drawing.Point(110, 92)
        Me.cmbQualityG.Name = "cmbQualityG"
        Me.cmbQualityG.Size = New System.Drawing.Size(90, 21)
        Me.cmbQualityG.TabIndex = 7
        '
        'gbParametersG
        '
        Me.gbParametersG.Controls.Add(Me.lblProfileShiftG)
        Me.gbParametersG.Controls.Add(Me.rbUnspecifiedProfileShiftG)
        Me.gbParametersG.Controls.Add(Me.rbSpecifiedProfileShiftG)
        Me.gbParametersG.Controls.Add(Me.txtSpecifiedProfileShiftG)
        Me.gbParametersG.Controls.Add(Me.rbStandardProfileShiftG)
        Me.gbParametersG.Controls.Add(Me.rbPrefProfileShiftESG)
        Me.gbParametersG.Controls.Add(Me.rbPrefProfileShiftEBG)
        Me.gbParametersG.Controls.Add(Me.lblExistingMeasurementsG)
        Me.gbParametersG.Controls.Add(Me.rbBallDimensionG)
        Me.gbParametersG.Controls.Add(Me.gbBallDimensionsG)
        Me.gbParametersG.Controls.Add(Me.rbBaseTanDimensionKnownG)
        Me.gbParametersG.Controls.Add(Me.gbBaseTanDimensionsG)
        Me.gbParametersG.Location = New System.Drawing.Point(8, 118)
        Me.gbParametersG.Name = "gbParametersG"
        Me.gbParametersG.Size = New System.Drawing.Size(314, 304)
        Me.gbParametersG.TabIndex = 8
        Me.gbParametersG.Text = "Tooth Thickness"
        '
        'lblProfileShiftG
        '
        Me.lblProfileShiftG.Location = New System.Drawing.Point(10, 16)
        Me.lblProfileShiftG.Name = "lblProfileShiftG"
        Me.lblProfileShiftG.Size = New System.Drawing.Size(200, 16)
        Me.lblProfileShiftG.TabIndex = 0
        Me.lblProfileShiftG.Text = "Profile Shift"
        '
        'rbUnspecifiedProfileShiftG
        '
        Me.rbUnspecifiedProfileShiftG.Location = New System.Drawing.Point(10, 34)
        Me.rbUnspecifiedProfileShiftG.Name = "rbUnspecifiedProfileShiftG"
        Me.rbUnspecifiedProfileShiftG.Size = New System.Drawing.Size(180, 20)
        Me.rbUnspecifiedProfileShiftG.TabIndex = 1
        Me.rbUnspecifiedProfileShiftG.Text = "Unspecified"
        '
        'rbSpecifiedProfileShiftG
        '
        Me.rbSpecifiedProfileShiftG.Location = New System.Drawing.Point(10, 54)
        Me.rbSpecifiedProfileShiftG.Name = "rbSpecifiedProfileShiftG"
        Me.rbSpecifiedProfileShiftG.Size = New System.Drawing.Size(180, 20)
        Me.rbSpecifiedProfileShiftG.TabIndex = 2
        Me.rbSpecifiedProfileShiftG.Text = "Specified"
        '
        'txtSpecifiedProfileShiftG
        '
        Me.txtSpecifiedProfileShiftG.Location = New System.Drawing.Point(200, 54)
        Me.txtSpecifiedProfileShiftG.Name = "txtSpecifiedProfileShiftG"
        Me.txtSpecifiedProfileShiftG.Size = New System.Drawing.Size(70, 20)
        Me.txtSpecifiedProfileShiftG.TabIndex = 3
        Me.txtSpecifiedProfileShiftG.Visible = False
        '
        'rbStandardProfileShiftG
        '
        Me.rbStandardProfileShiftG.Location = New System.Drawing.Point(10, 74)
        Me.rbStandardProfileShiftG.Name = "rbStandardProfileShiftG"
        Me.rbStandardProfileShiftG.Size = New System.Drawing.Size(180, 20)
        Me.rbStandardProfileShiftG.TabIndex = 4
        Me.rbStandardProfileShiftG.Text = "Standard (zero)"
        '
        'rbPrefProfileShiftESG
        '
        Me.rbPrefProfileShiftESG.Location = New System.Drawing.Point(10, 94)
        Me.rbPrefProfileShiftESG.Name = "rbPrefProfileShiftESG"
        Me.rbPrefProfileShiftESG.Size = New System.Drawing.Size(260, 20)
        Me.rbPrefProfileShiftESG.TabIndex = 5
        Me.rbPrefProfileShiftESG.Text = "Preferred, equalized sliding"
        '
        'rbPrefProfileShiftEBG
        '
        Me.rbPrefProfileShiftEBG.Location = New System.Drawing.Point(10, 114)
        Me.rbPrefProfileShiftEBG.Name = "rbPrefProfileShiftEBG"
        Me.rbPrefProfileShiftEBG.Size = New System.Drawing.Size(260, 20)
        Me.rbPrefProfileShiftEBG.TabIndex = 6
        Me.rbPrefProfileShiftEBG.Text = "Preferred, equalized bending"
        '
        'lblExistingMeasurementsG
        '
        Me.lblExistingMeasurementsG.Location = New System.Drawing.Point(10, 140)
        Me.lblExistingMeasurementsG.Name = "lblExistingMeasurementsG"
        Me.lblExistingMeasurementsG.Size = New System.Drawing.Size(290, 16)
        Me.lblExistingMeasurementsG.TabIndex = 7
        Me.lblExistingMeasurementsG.Text = "Measurements of the existing gear"
        Me.lblExistingMeasurementsG.Visible = False
        '
        'rbBallDimensionG
        '
        Me.rbBallDimensionG.Location = New System.Drawing.Point(10, 158)
        Me.rbBallDimensionG.Name = "rbBallDimensionG"
        Me.rbBallDimensionG.Size = New System.Drawing.Size(200, 20)
        Me.rbBallDimensionG.TabIndex = 8
        Me.rbBallDimensionG.Text = "Dimension over balls"
        Me.rbBallDimensionG.Visible = False
        '
        'gbBallDimensionsG
        '
        Me.gbBallDimensionsG.Controls.Add(Me.lblDimensionOverBallsG)
        Me.gbBallDimensionsG.Controls.Add(Me.txtDimensionOverPinsExistingG)
        Me.gbBallDimensionsG.Controls.Add(Me.lblBallDiaG)
        Me.gbBallDimensionsG.Controls.Add(Me.txtBallDiaKnownG)
        Me.gbBallDimensionsG.Location = New System.Drawing.Point(24, 178)
        Me.gbBallDimensionsG.Name = "gbBallDimensionsG"
        Me.gbBallDimensionsG.Size = New System.Drawing.Size(282, 48)
        Me.gbBallDimensionsG.TabIndex = 9
        Me.gbBallDimensionsG.Text = ""
        Me.gbBallDimensionsG.Visible = False
        '
        'lblDimensionOverBallsG
        '
        Me.lblDimensionOverBallsG.Location = New System.Drawing.Point(6, 20)
        Me.lblDimensionOverBallsG.Name = "lblDimensionOverBallsG"
        Me.lblDimensionOverBallsG.Size = New System.Drawing.Size(60, 16)
        Me.lblDimensionOverBallsG.TabIndex = 0
        Me.lblDimensionOverBallsG.Text = "Over balls"
        '
        'txtDimensionOverPinsExistingG
        '
        Me.txtDimensionOverPinsExistingG.Location = New System.Drawing.Point(68, 18)
        Me.txtDimensionOverPinsExistingG.Name = "txtDimensionOverPinsExistingG"
        Me.txtDimensionOverPinsExistingG.Size = New System.Drawing.Size(70, 20)
        Me.txtDimensionOverPinsExistingG.TabIndex = 1
        '
        'lblBallDiaG
        '
        Me.lblBallDiaG.Location = New System.Drawing.Point(146, 20)
        Me.lblBallDiaG.Name = "lblBallDiaG"
        Me.lblBallDiaG.Size = New System.Drawing.Size(80, 16)
        Me.lblBallDiaG.TabIndex = 2
        Me.lblBallDiaG.Text = "Ball diameter"
        '
        'txtBallDiaKnownG
        '
        Me.txtBallDiaKnownG.Location = New System.Drawing.Point(228, 18)
        Me.txtBallDiaKnownG.Name = "txtBallDiaKnownG"
        Me.txtBallDiaKnownG.Size = New System.Drawing.Size(48, 20)
        Me.txtBallDiaKnownG.TabIndex = 3
        '
        'rbBaseTanDimensionKnownG
        '
        Me.rbBaseTanDimensionKnownG.Location = New System.Drawing.Point(10, 230)
        Me.rbBaseTanDimensionKnownG.Name = "rbBaseTanDimensionKnownG"
        Me.rbBaseTanDimensionKnownG.Size = New System.Drawing.Size(200, 20)
        Me.rbBaseTanDimensionKnownG.TabIndex = 10
        Me.rbBaseTanDimensionKnownG.Text = "Base tangent"
        Me.rbBaseTanDimensionKnownG.Visible = False
        '
        'gbBaseTanDimensionsG
        '
        Me.gbBaseTanDimensionsG.Controls.Add(Me.lblBaseTanDimenG)
        Me.gbBaseTanDimensionsG.Controls.Add(Me.txtBaseTangentKnownG)
        Me.gbBaseTanDimensionsG.Controls.Add(Me.lblTeethSpannedG)
        Me.gbBaseTanDimensionsG.Controls.Add(Me.txtKnownTeethSpannedG)
        Me.gbBaseTanDimensionsG.Location = New System.Drawing.Point(24, 250)
        Me.gbBaseTanDimensionsG.Name = "gbBaseTanDimensionsG"
        Me.gbBaseTanDimensionsG.Size = New System.Drawing.Size(282, 48)
        Me.gbBaseTanDimensionsG.TabIndex = 11
        Me.gbBaseTanDimensionsG.Text = ""
        Me.gbBaseTanDimensionsG.Visible = False
        '
        'lblBaseTanDimenG
        '
        Me.lblBaseTanDimenG.Location = New System.Drawing.Point(6, 20)
        Me.lblBaseTanDimenG.Name = "lblBaseTanDimenG"
        Me.lblBaseTanDimenG.Size = New System.Drawing.Size(60, 16)
        Me.lblBaseTanDimenG.TabIndex = 0
        Me.lblBaseTanDimenG.Text = "Length"
        '
        'txtBaseTangentKnownG
        '
        Me.txtBaseTangentKnownG.Location = New System.Drawing.Point(68, 18)
        Me.txtBaseTangentKnownG.Name = "txtBaseTangentKnownG"
        Me.txtBaseTangentKnownG.Size = New System.Drawing.Size(70, 20)
        Me.txtBaseTangentKnownG.TabIndex = 1
        '
        'lblTeethSpannedG
        '
        Me.lblTeethSpannedG.Location = New System.Drawing.Point(146, 20)
        Me.lblTeethSpannedG.Name = "lblTeethSpannedG"
        Me.lblTeethSpannedG.Size = New System.Drawing.Size(80, 16)
        Me.lblTeethSpannedG.TabIndex = 2
        Me.lblTeethSpannedG.Text = "Teeth spanned"
        '
        'txtKnownTeethSpannedG
        '
        Me.txtKnownTeethSpannedG.Location = New System.Drawing.Point(228, 18)
        Me.txtKnownTeethSpannedG.Name = "txtKnownTeethSpannedG"
        Me.txtKnownTeethSpannedG.Size = New System.Drawing.Size(48, 20)
        Me.txtKnownTeethSpannedG.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbNoCrownG)
        Me.GroupBox2.Controls.Add(Me.rbCrownDefaultG)
        Me.GroupBox2.Controls.Add(Me.rbCrownSpecialG)
        Me.GroupBox2.Controls.Add(Me.lblGearCrownMin)
        Me.GroupBox2.Controls.Add(Me.txtCrownMinG)
        Me.GroupBox2.Controls.Add(Me.lblGearCrownMax)
        Me.GroupBox2.Controls.Add(Me.txtCrownMaxG)
        Me.GroupBox2.Controls.Add(Me.lblCrownUnitG)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 428)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(314, 68)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.Text = "Crown"
        '
        'rbNoCrownG
        '
        Me.rbNoCrownG.Checked = True
        Me.rbNoCrownG.Location = New System.Drawing.Point(10, 16)
        Me.rbNoCrownG.Name = "rbNoCrownG"
        Me.rbNoCrownG.Size = New System.Drawing.Size(70, 20)
        Me.rbNoCrownG.TabIndex = 0
        Me.rbNoCrownG.Text = "None"
        '
        'rbCrownDefaultG
        '
        Me.rbCrownDefaultG.Location = New System.Drawing.Point(85, 16)
        Me.rbCrownDefaultG.Name = "rbCrownDefaultG"
        Me.rbCrownDefaultG.Size = New System.Drawing.Size(75, 20)
        Me.rbCrownDefaultG.TabIndex = 1
        Me.rbCrownDefaultG.Text = "Default"
        '
        'rbCrownSpecialG
        '
        Me.rbCrownSpecialG.Location = New System.Drawing.Point(165, 16)
        Me.rbCrownSpecialG.Name = "rbCrownSpecialG"
        Me.rbCrownSpecialG.Size = New System.Drawing.Size(75, 20)
        Me.rbCrownSpecialG.TabIndex = 2
        Me.rbCrownSpecialG.Text = "Special"
        '
        'lblGearCrownMin
        '
        Me.lblGearCrownMin.Location = New System.Drawing.Point(10, 42)
        Me.lblGearCrownMin.Name = "lblGearCrownMin"
        Me.lblGearCrownMin.Size = New System.Drawing.Size(30, 16)
        Me.lblGearCrownMin.TabIndex = 3
        Me.lblGearCrownMin.Text = "Min"
        '
        'txtCrownMinG
        '
        Me.txtCrownMinG.Enabled = False
        Me.txtCrownMinG.Location = New System.Drawing.Point(42, 40)
        Me.txtCrownMinG.Name = "txtCrownMinG"
        Me.txtCrownMinG.Size = New System.Drawing.Size(70, 20)
        Me.txtCrownMinG.TabIndex = 4
        Me.txtCrownMinG.Text = "0"
        '
        'lblGearCrownMax
        '
        Me.lblGearCrownMax.Location = New System.Drawing.Point(120, 42)
        Me.lblGearCrownMax.Name = "lblGearCrownMax"
        Me.lblGearCrownMax.Size = New System.Drawing.Size(30, 16)
        Me.lblGearCrownMax.TabIndex = 5
        Me.lblGearCrownMax.Text = "Max"
        '
        'txtCrownMaxG
        '
        Me.txtCrownMaxG.Enabled = False
        Me.txtCrownMaxG.Location = New System.Drawing.Point(152, 40)
        Me.txtCrownMaxG.Name = "txtCrownMaxG"
        Me.txtCrownMaxG.Size = New System.Drawing.Size(70, 20)
        Me.txtCrownMaxG.TabIndex = 6
        Me.txtCrownMaxG.Text = "0"
        '
        'lblCrownUnitG
        '
        Me.lblCrownUnitG.Location = New System.Drawing.Point(230, 42)
        Me.lblCrownUnitG.Name = "lblCrownUnitG"
        Me.lblCrownUnitG.Size = New System.Drawing.Size(60, 16)
        Me.lblCrownUnitG.TabIndex = 7
        Me.lblCrownUnitG.Text = "mm/mm"
        '
        'gbInspectionG
        '
        Me.gbInspectionG.Controls.Add(Me.chkInspectionBallDiaG)
        Me.gbInspectionG.Controls.Add(Me.txtInspectionBallDiameterG)
        Me.gbInspectionG.Controls.Add(Me.chkInspectionBaseTanTeethSpannedG)
        Me.gbInspectionG.Controls.Add(Me.txtInspTeethSpannedG)
        Me.gbInspectionG.Location = New System.Drawing.Point(8, 502)
        Me.gbInspectionG.Name = "gbInspectionG"
        Me.gbInspectionG.Size = New System.Drawing.Size(314, 68)
        Me.gbInspectionG.TabIndex = 10
        Me.gbInspectionG.Text = "Special Inspection"
        '
        'chkInspectionBallDiaG
        '
        Me.chkInspectionBallDiaG.Location = New System.Drawing.Point(10, 16)
        Me.chkInspectionBallDiaG.Name = "chkInspectionBallDiaG"
        Me.chkInspectionBallDiaG.Size = New System.Drawing.Size(200, 20)
        Me.chkInspectionBallDiaG.TabIndex = 0
        Me.chkInspectionBallDiaG.Text = "Ball diameter"
        '
        'txtInspectionBallDiameterG
        '
        Me.txtInspectionBallDiameterG.Location = New System.Drawing.Point(220, 16)
        Me.txtInspectionBallDiameterG.Name = "txtInspectionBallDiameterG"
        Me.txtInspectionBallDiameterG.Size = New System.Drawing.Size(70, 20)
        Me.txtInspectionBallDiameterG.TabIndex = 1
        Me.txtInspectionBallDiameterG.Visible = False
        '
        'chkInspectionBaseTanTeethSpannedG
        '
        Me.chkInspectionBaseTanTeethSpannedG.Location = New System.Drawing.Point(10, 40)
        Me.chkInspectionBaseTanTeethSpannedG.Name = "chkInspectionBaseTanTeethSpannedG"
        Me.chkInspectionBaseTanTeethSpannedG.Size = New System.Drawing.Size(200, 20)
        Me.chkInspectionBaseTanTeethSpannedG.TabIndex = 2
        Me.chkInspectionBaseTanTeethSpannedG.Text = "Base tangent teeth spanned"
        '
        'txtInspTeethSpannedG
        '
        Me.txtInspTeethSpannedG.Location = New System.Drawing.Point(220, 40)
        Me.txtInspTeethSpannedG.Name = "txtInspTeethSpannedG"
        Me.txtInspTeethSpannedG.Size = New System.Drawing.Size(70, 20)
        Me.txtInspTeethSpannedG.TabIndex = 3
        Me.txtInspTeethSpannedG.Visible = False
        '
        'gbTolForG
        '
        Me.gbTolForG.Controls.Add(Me.txtDia1G)
        Me.gbTolForG.Controls.Add(Me.txtDia2G)
        Me.gbTolForG.Location = New System.Drawing.Point(8, 576)
        Me.gbTolForG.Name = "gbTolForG"
        Me.gbTolForG.Size = New System.Drawing.Size(200, 46)
        Me.gbTolForG.TabIndex = 11
        Me.gbTolForG.Text = "Blank Tolerance Diameters"
        '
        'txtDia1G
        '
        Me.txtDia1G.Location = New System.Drawing.Point(10, 18)
        Me.txtDia1G.Name = "txtDia1G"
        Me.txtDia1G.Size = New System.Drawing.Size(80, 20)
        Me.txtDia1G.TabIndex = 0
        '
        'txtDia2G
        '
        Me.txtDia2G.Location = New System.Drawing.Point(100, 18)
        Me.txtDia2G.Name = "txtDia2G"
        Me.txtDia2G.Size = New System.Drawing.Size(80, 20)
        Me.txtDia2G.TabIndex = 1
        '
        'gbAddendumG
        '
        Me.gbAddendumG.Controls.Add(Me.txtHCRAddendumG)
        Me.gbAddendumG.Location = New System.Drawing.Point(214, 576)
        Me.gbAddendumG.Name = "gbAddendumG"
        Me.gbAddendumG.Size = New System.Drawing.Size(108, 46)
        Me.gbAddendumG.TabIndex = 12
        Me.gbAddendumG.Text = "HCR O.D."
        Me.gbAddendumG.Visible = False
        '
        'txtHCRAddendumG
        '
        Me.txtHCRAddendumG.Location = New System.Drawing.Point(10, 18)
        Me.txtHCRAddendumG.Name = "txtHCRAddendumG"
        Me.txtHCRAddendumG.Size = New System.Drawing.Size(88, 20)
        Me.txtHCRAddendumG.TabIndex = 0
        '
        'lblCopyright
        '
        Me.lblCopyright.Location = New System.Drawing.Point(10, 695)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(300, 16)
        Me.lblCopyright.TabIndex = 23
        Me.lblCopyright.Text = "Copyright © 2016 Evneto"
        '
        'mnuGearDimensions
        '
        Me.mnuGearDimensions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem, Me.SamplesToolStripMenuItem})
        Me.mnuGearDimensions.Location = New System.Drawing.Point(0, 0)
        Me.mnuGearDimensions.Name = "mnuGearDimensions"
        Me.mnuGearDimensions.Size = New System.Drawing.Size(1180, 24)
        Me.mnuGearDimensions.TabIndex = 0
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
        'frmGearDimensions
        '
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(1180, 715)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblIdentification)
        Me.Controls.Add(Me.txtCalculationID)
        Me.Controls.Add(Me.lblDimensionVersion)
        Me.Controls.Add(Me.lblUnits)
        Me.Controls.Add(Me.gbUnits)
        Me.Controls.Add(Me.gbCalculationType)
        Me.Controls.Add(Me.gbGearSystem)
        Me.Controls.Add(Me.gbPressureAngle)
        Me.Controls.Add(Me.gbGearMesh)
        Me.Controls.Add(Me.gbGearType)
        Me.Controls.Add(Me.gbHelixAngle)
        Me.Controls.Add(Me.gbAGMAStandards)
        Me.Controls.Add(Me.gbBacklash)
        Me.Controls.Add(Me.gbCenterDistance)
        Me.Controls.Add(Me.gbLacr)
        Me.Controls.Add(Me.btnCalculateDimensions)
        Me.Controls.Add(Me.btnClearScreen)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.gbPinion)
        Me.Controls.Add(Me.gbGear)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.mnuGearDimensions)
        Me.MainMenuStrip = Me.mnuGearDimensions
        Me.Name = "frmGearDimensions"
        Me.Text = "Gear Dimensions"
        Me.gbUnits.ResumeLayout(False)
        Me.gbCalculationType.ResumeLayout(False)
        Me.gbGearSystem.ResumeLayout(False)
        Me.gbPressureAngle.ResumeLayout(False)
        Me.gbGearMesh.ResumeLayout(False)
        Me.gbGearType.ResumeLayout(False)
        Me.gbHelixAngle.ResumeLayout(False)
        Me.gbHelixAngleDeg.ResumeLayout(False)
        Me.gbHelixAngleMin.ResumeLayout(False)
        Me.gbHelixAngleSec.ResumeLayout(False)
        Me.gbPinionHand.ResumeLayout(False)
        Me.gbAGMAStandards.ResumeLayout(False)
        Me.gbBacklash.ResumeLayout(False)
        Me.gbSpecialBacklash.ResumeLayout(False)
        Me.gbCenterDistance.ResumeLayout(False)
        Me.gbLacr.ResumeLayout(False)
        Me.gbPinion.ResumeLayout(False)
        Me.gbParametersP.ResumeLayout(False)
        Me.gbBallDimensionsP.ResumeLayout(False)
        Me.gbBaseTanDimensionsP.ResumeLayout(False)
        Me.gbCrownP.ResumeLayout(False)
        Me.gbInspectionP.ResumeLayout(False)
        Me.gbTolForP.ResumeLayout(False)
        Me.gbAddendumP.ResumeLayout(False)
        Me.gbGear.ResumeLayout(False)
        Me.gbParametersG.ResumeLayout(False)
        Me.gbBallDimensionsG.ResumeLayout(False)
        Me.gbBaseTanDimensionsG.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.gbInspectionG.ResumeLayout(False)
        Me.gbTolForG.ResumeLayout(False)
        Me.gbAddendumG.ResumeLayout(False)
        Me.mnuGearDimensions.ResumeLayout(False)
        Me.mnuGearDimensions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
