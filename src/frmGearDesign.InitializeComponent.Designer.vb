Partial Class frmGearDesign
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.txtPitch = New System.Windows.Forms.TextBox()
        Me.txtGearTeeth = New System.Windows.Forms.TextBox()
        Me.txtPinionTeeth = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.gbxMesh = New System.Windows.Forms.GroupBox()
        Me.gbxRatio = New System.Windows.Forms.GroupBox()
        Me.txtRatio = New System.Windows.Forms.TextBox()
        Me.gbCenterDistance = New System.Windows.Forms.GroupBox()
        Me.rbSpecifyCD = New System.Windows.Forms.RadioButton()
        Me.txtCenterDistance = New System.Windows.Forms.TextBox()
        Me.rbCalculateCD = New System.Windows.Forms.RadioButton()
        Me.gbxService = New System.Windows.Forms.GroupBox()
        Me.gbxPower = New System.Windows.Forms.GroupBox()
        Me.txtPower = New System.Windows.Forms.TextBox()
        Me.gbxSpeed = New System.Windows.Forms.GroupBox()
        Me.txtSpeed = New System.Windows.Forms.TextBox()
        Me.gbxHours = New System.Windows.Forms.GroupBox()
        Me.txtLife = New System.Windows.Forms.TextBox()
        Me.gbxMaterial = New System.Windows.Forms.GroupBox()
        Me.lblStressUnits = New System.Windows.Forms.Label()
        Me.fraBendingFatigue = New System.Windows.Forms.GroupBox()
        Me.txtBendingFatigue = New System.Windows.Forms.TextBox()
        Me.gbxSurfaceFatique = New System.Windows.Forms.GroupBox()
        Me.txtSurfaceFatigue = New System.Windows.Forms.TextBox()
        Me.cboMaterial = New System.Windows.Forms.ComboBox()
        Me.gbxIdentification = New System.Windows.Forms.GroupBox()
        Me.lblCalculationId = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtCalculationID = New System.Windows.Forms.TextBox()
        Me.lblDesignVersion = New System.Windows.Forms.Label()
        Me.gbGear = New System.Windows.Forms.GroupBox()
        Me.lblDefaultInfo = New System.Windows.Forms.Label()
        Me.rbSpur = New System.Windows.Forms.RadioButton()
        Me.rbHelical = New System.Windows.Forms.RadioButton()
        Me.rbBevel = New System.Windows.Forms.RadioButton()
        Me.rbSpiralBevel = New System.Windows.Forms.RadioButton()
        Me.gbxHelixAng = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblHADeg = New System.Windows.Forms.Label()
        Me.txtHelixAngleDeg = New System.Windows.Forms.TextBox()
        Me.txtHelixAngleMin = New System.Windows.Forms.TextBox()
        Me.gbxShaftAng = New System.Windows.Forms.GroupBox()
        Me.lblSAMin = New System.Windows.Forms.Label()
        Me.lblSADeg = New System.Windows.Forms.Label()
        Me.txtShaftAngDeg = New System.Windows.Forms.TextBox()
        Me.txtShaftAngMin = New System.Windows.Forms.TextBox()
        Me.gbxPressureAng = New System.Windows.Forms.GroupBox()
        Me.lblPASec = New System.Windows.Forms.Label()
        Me.txtPressureAngleSec = New System.Windows.Forms.TextBox()
        Me.lblPAMin = New System.Windows.Forms.Label()
        Me.txtPressureAngleMin = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPressureAngleDeg = New System.Windows.Forms.TextBox()
        Me.gbxFaceWidth = New System.Windows.Forms.GroupBox()
        Me.txtFaceWidth = New System.Windows.Forms.TextBox()
        Me.btnCalculate = New System.Windows.Forms.Button()
        Me.gbxResults = New System.Windows.Forms.GroupBox()
        Me.gbProfileShiftGear = New System.Windows.Forms.GroupBox()
        Me.txtProfileShiftGear = New System.Windows.Forms.TextBox()
        Me.gbProfileShiftPinion = New System.Windows.Forms.GroupBox()
        Me.txtProfileShiftPinion = New System.Windows.Forms.TextBox()
        Me.gbxFWCalcmm = New System.Windows.Forms.GroupBox()
        Me.txtFWCalcmm = New System.Windows.Forms.TextBox()
        Me.gbxFWCalc = New System.Windows.Forms.GroupBox()
        Me.txtFWCalcIn = New System.Windows.Forms.TextBox()
        Me.gbxModule = New System.Windows.Forms.GroupBox()
        Me.txtModule = New System.Windows.Forms.TextBox()
        Me.gbxGearTeeth = New System.Windows.Forms.GroupBox()
        Me.gbxPinionTeeth = New System.Windows.Forms.GroupBox()
        Me.gbxPitch = New System.Windows.Forms.GroupBox()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TechnicalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FAQsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SampleDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sample1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sample2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sample3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.lblInstruction01 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gbGearSystem = New System.Windows.Forms.GroupBox()
        Me.txtSpecialDP = New System.Windows.Forms.TextBox()
        Me.txtSpecialModule = New System.Windows.Forms.TextBox()
        Me.rbSpecialDP = New System.Windows.Forms.RadioButton()
        Me.rbSpecialModule = New System.Windows.Forms.RadioButton()
        Me.rbEitherModuleOrDP = New System.Windows.Forms.RadioButton()
        Me.rbStandardDP = New System.Windows.Forms.RadioButton()
        Me.rbStandardModule = New System.Windows.Forms.RadioButton()
        Me.gbCylindricalData = New System.Windows.Forms.GroupBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbUnits = New System.Windows.Forms.GroupBox()
        Me.rbMetric = New System.Windows.Forms.RadioButton()
        Me.rbEnglish = New System.Windows.Forms.RadioButton()
        Me.btnTransfer = New System.Windows.Forms.Button()
        Me.gbTemporary = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtTest_CK = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtTest_J = New System.Windows.Forms.TextBox()
        Me.gbLoading = New System.Windows.Forms.GroupBox()
        Me.rbTip = New System.Windows.Forms.RadioButton()
        Me.rbHPSTC = New System.Windows.Forms.RadioButton()
        Me.cmbQuality = New System.Windows.Forms.ComboBox()
        Me.gbQuality = New System.Windows.Forms.GroupBox()
        Me.btnClearScreen = New System.Windows.Forms.Button()
        Me.gbSafetyFactor = New System.Windows.Forms.GroupBox()
        Me.rbSFSpecial = New System.Windows.Forms.RadioButton()
        Me.rbSFWindT = New System.Windows.Forms.RadioButton()
        Me.rbSFStandard = New System.Windows.Forms.RadioButton()
        Me.txtSf_Bending = New System.Windows.Forms.TextBox()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.gbxMesh.SuspendLayout()
        Me.gbxRatio.SuspendLayout()
        Me.gbCenterDistance.SuspendLayout()
        Me.gbxService.SuspendLayout()
        Me.gbxPower.SuspendLayout()
        Me.gbxSpeed.SuspendLayout()
        Me.gbxHours.SuspendLayout()
        Me.gbxMaterial.SuspendLayout()
        Me.fraBendingFatigue.SuspendLayout()
        Me.gbxSurfaceFatique.SuspendLayout()
        Me.gbxIdentification.SuspendLayout()
        Me.gbGear.SuspendLayout()
        Me.gbxHelixAng.SuspendLayout()
        Me.gbxShaftAng.SuspendLayout()
        Me.gbxPressureAng.SuspendLayout()
        Me.gbxFaceWidth.SuspendLayout()
        Me.gbxResults.SuspendLayout()
        Me.gbProfileShiftGear.SuspendLayout()
        Me.gbProfileShiftPinion.SuspendLayout()
        Me.gbxFWCalcmm.SuspendLayout()
        Me.gbxFWCalc.SuspendLayout()
        Me.gbxModule.SuspendLayout()
        Me.gbxGearTeeth.SuspendLayout()
        Me.gbxPinionTeeth.SuspendLayout()
        Me.gbxPitch.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.gbGearSystem.SuspendLayout()
        Me.gbCylindricalData.SuspendLayout()
        Me.gbUnits.SuspendLayout()
        Me.gbTemporary.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbLoading.SuspendLayout()
        Me.gbQuality.SuspendLayout()
        Me.gbSafetyFactor.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Red
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(678, 425)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(61, 41)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'txtPitch
        '
        Me.txtPitch.Enabled = False
        Me.txtPitch.Location = New System.Drawing.Point(6, 30)
        Me.txtPitch.Name = "txtPitch"
        Me.txtPitch.Size = New System.Drawing.Size(44, 20)
        Me.txtPitch.TabIndex = 1
        Me.txtPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtGearTeeth
        '
        Me.txtGearTeeth.Enabled = False
        Me.txtGearTeeth.Location = New System.Drawing.Point(7, 30)
        Me.txtGearTeeth.Name = "txtGearTeeth"
        Me.txtGearTeeth.Size = New System.Drawing.Size(36, 20)
        Me.txtGearTeeth.TabIndex = 2
        Me.txtGearTeeth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPinionTeeth
        '
        Me.txtPinionTeeth.Enabled = False
        Me.txtPinionTeeth.Location = New System.Drawing.Point(10, 30)
        Me.txtPinionTeeth.Name = "txtPinionTeeth"
        Me.txtPinionTeeth.Size = New System.Drawing.Size(36, 20)
        Me.txtPinionTeeth.TabIndex = 3
        Me.txtPinionTeeth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'gbxMesh
        '
        Me.gbxMesh.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.gbxMesh.Controls.Add(Me.gbxRatio)
        Me.gbxMesh.Location = New System.Drawing.Point(152, 385)
        Me.gbxMesh.Name = "gbxMesh"
        Me.gbxMesh.Size = New System.Drawing.Size(116, 77)
        Me.gbxMesh.TabIndex = 4
        Me.gbxMesh.TabStop = False
        Me.gbxMesh.Text = "Mesh"
        '
        'gbxRatio
        '
        Me.gbxRatio.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.gbxRatio.Controls.Add(Me.txtRatio)
        Me.gbxRatio.Location = New System.Drawing.Point(5, 19)
        Me.gbxRatio.Name = "gbxRatio"
        Me.gbxRatio.Size = New System.Drawing.Size(104, 44)
        Me.gbxRatio.TabIndex = 1
        Me.gbxRatio.TabStop = False
        Me.gbxRatio.Text = "Ratio"
        '
        'txtRatio
        '
        Me.txtRatio.Location = New System.Drawing.Point(20, 17)
        Me.txtRatio.Name = "txtRatio"
        Me.txtRatio.Size = New System.Drawing.Size(50, 20)
        Me.txtRatio.TabIndex = 0
        Me.txtRatio.Text = "1"
        Me.txtRatio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbCenterDistance
        '
        Me.gbCenterDistance.Controls.Add(Me.rbSpecifyCD)
        Me.gbCenterDistance.Controls.Add(Me.txtCenterDistance)
        Me.gbCenterDistance.Controls.Add(Me.rbCalculateCD)
        Me.gbCenterDistance.Location = New System.Drawing.Point(7, 19)
        Me.gbCenterDistance.Name = "gbCenterDistance"
        Me.gbCenterDistance.Size = New System.Drawing.Size(257, 40)
        Me.gbCenterDistance.TabIndex = 0
        Me.gbCenterDistance.TabStop = False
        Me.gbCenterDistance.Text = "Center Distance"
        '
        'rbSpecifyCD
        '
        Me.rbSpecifyCD.AutoSize = True
        Me.rbSpecifyCD.Location = New System.Drawing.Point(81, 18)
        Me.rbSpecifyCD.Name = "rbSpecifyCD"
        Me.rbSpecifyCD.Size = New System.Drawing.Size(60, 17)
        Me.rbSpecifyCD.TabIndex = 1
        Me.rbSpecifyCD.Text = "Specify"
        Me.rbSpecifyCD.UseVisualStyleBackColor = True
        '
        'txtCenterDistance
        '
        Me.txtCenterDistance.Location = New System.Drawing.Point(176, 17)
        Me.txtCenterDistance.Name = "txtCenterDistance"
        Me.txtCenterDistance.Size = New System.Drawing.Size(75, 20)
        Me.txtCenterDistance.TabIndex = 0
        Me.txtCenterDistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rbCalculateCD
        '
        Me.rbCalculateCD.AutoSize = True
        Me.rbCalculateCD.Location = New System.Drawing.Point(6, 18)
        Me.rbCalculateCD.Name = "rbCalculateCD"
        Me.rbCalculateCD.Size = New System.Drawing.Size(69, 17)
        Me.rbCalculateCD.TabIndex = 0
        Me.rbCalculateCD.Text = "Calculate"
        Me.rbCalculateCD.UseVisualStyleBackColor = True
        '
        'gbxService
        '
        Me.gbxService.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.gbxService.Controls.Add(Me.gbxPower)
        Me.gbxService.Controls.Add(Me.gbxSpeed)
        Me.gbxService.Controls.Add(Me.gbxHours)
        Me.gbxService.Location = New System.Drawing.Point(30, 385)
        Me.gbxService.Name = "gbxService"
        Me.gbxService.Size = New System.Drawing.Size(116, 183)
        Me.gbxService.TabIndex = 4
        Me.gbxService.TabStop = False
        Me.gbxService.Text = "Service"
        '
        'gbxPower
        '
        Me.gbxPower.Controls.Add(Me.txtPower)
        Me.gbxPower.Location = New System.Drawing.Point(6, 127)
        Me.gbxPower.Name = "gbxPower"
        Me.gbxPower.Size = New System.Drawing.Size(104, 48)
        Me.gbxPower.TabIndex = 4
        Me.gbxPower.TabStop = False
        Me.gbxPower.Text = "Power (HP)"
        '
        'txtPower
        '
        Me.txtPower.Location = New System.Drawing.Point(20, 19)
        Me.txtPower.Name = "txtPower"
        Me.txtPower.Size = New System.Drawing.Size(51, 20)
        Me.txtPower.TabIndex = 0
        Me.txtPower.Text = "10"
        Me.txtPower.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbxSpeed
        '
        Me.gbxSpeed.Controls.Add(Me.txtSpeed)
        Me.gbxSpeed.Location = New System.Drawing.Point(8, 73)
        Me.gbxSpeed.Name = "gbxSpeed"
        Me.gbxSpeed.Size = New System.Drawing.Size(102, 48)
        Me.gbxSpeed.TabIndex = 1
        Me.gbxSpeed.TabStop = False
        Me.gbxSpeed.Text = "Speed (RPM)"
        '
        'txtSpeed
        '
        Me.txtSpeed.Location = New System.Drawing.Point(18, 19)
        Me.txtSpeed.Name = "txtSpeed"
        Me.txtSpeed.Size = New System.Drawing.Size(51, 20)
        Me.txtSpeed.TabIndex = 0
        Me.txtSpeed.Text = "1750"
        Me.txtSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbxHours
        '
        Me.gbxHours.Controls.Add(Me.txtLife)
        Me.gbxHours.Location = New System.Drawing.Point(6, 19)
        Me.gbxHours.Name = "gbxHours"
        Me.gbxHours.Size = New System.Drawing.Size(104, 48)
        Me.gbxHours.TabIndex = 0
        Me.gbxHours.TabStop = False
        Me.gbxHours.Text = "Life (Hours)"
        '
        'txtLife
        '
        Me.txtLife.Location = New System.Drawing.Point(20, 19)
        Me.txtLife.Name = "txtLife"
        Me.txtLife.Size = New System.Drawing.Size(51, 20)
        Me.txtLife.TabIndex = 0
        Me.txtLife.Text = "5000"
        Me.txtLife.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbxMaterial
        '
        Me.gbxMaterial.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.gbxMaterial.Controls.Add(Me.lblStressUnits)
        Me.gbxMaterial.Controls.Add(Me.fraBendingFatigue)
        Me.gbxMaterial.Controls.Add(Me.gbxSurfaceFatique)
        Me.gbxMaterial.Controls.Add(Me.cboMaterial)
        Me.gbxMaterial.Location = New System.Drawing.Point(398, 385)
        Me.gbxMaterial.Name = "gbxMaterial"
        Me.gbxMaterial.Size = New System.Drawing.Size(223, 183)
        Me.gbxMaterial.TabIndex = 5
        Me.gbxMaterial.TabStop = False
        Me.gbxMaterial.Text = "Material"
        '
        'lblStressUnits
        '
        Me.lblStressUnits.AutoSize = True
        Me.lblStressUnits.Location = New System.Drawing.Point(76, 56)
        Me.lblStressUnits.Name = "lblStressUnits"
        Me.lblStressUnits.Size = New System.Drawing.Size(48, 13)
        Me.lblStressUnits.TabIndex = 3
        Me.lblStressUnits.Text = "N/mm^2"
        '
        'fraBendingFatigue
        '
        Me.fraBendingFatigue.Controls.Add(Me.txtBendingFatigue)
        Me.fraBendingFatigue.Location = New System.Drawing.Point(35, 75)
        Me.fraBendingFatigue.Name = "fraBendingFatigue"
        Me.fraBendingFatigue.Size = New System.Drawing.Size(150, 46)
        Me.fraBendingFatigue.TabIndex = 2
        Me.fraBendingFatigue.TabStop = False
        Me.fraBendingFatigue.Text = "Bending Fatigue (SAT)"
        '
        'txtBendingFatigue
        '
        Me.txtBendingFatigue.Enabled = False
        Me.txtBendingFatigue.Location = New System.Drawing.Point(44, 20)
        Me.txtBendingFatigue.Name = "txtBendingFatigue"
        Me.txtBendingFatigue.Size = New System.Drawing.Size(53, 20)
        Me.txtBendingFatigue.TabIndex = 0
        Me.txtBendingFatigue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbxSurfaceFatique
        '
        Me.gbxSurfaceFatique.Controls.Add(Me.txtSurfaceFatigue)
        Me.gbxSurfaceFatique.Location = New System.Drawing.Point(35, 127)
        Me.gbxSurfaceFatique.Name = "gbxSurfaceFatique"
        Me.gbxSurfaceFatique.Size = New System.Drawing.Size(150, 46)
        Me.gbxSurfaceFatique.TabIndex = 1
        Me.gbxSurfaceFatique.TabStop = False
        Me.gbxSurfaceFatique.Text = "SurfaceFatigue (SAC)"
        '
        'txtSurfaceFatigue
        '
        Me.txtSurfaceFatigue.Enabled = False
        Me.txtSurfaceFatigue.Location = New System.Drawing.Point(44, 19)
        Me.txtSurfaceFatigue.Name = "txtSurfaceFatigue"
        Me.txtSurfaceFatigue.Size = New System.Drawing.Size(52, 20)
        Me.txtSurfaceFatigue.TabIndex = 0
        Me.txtSurfaceFatigue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboMaterial
        '
        Me.cboMaterial.BackColor = System.Drawing.SystemColors.Window
        Me.cboMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMaterial.FormattingEnabled = True
        Me.cboMaterial.Location = New System.Drawing.Point(6, 11)
        Me.cboMaterial.Name = "cboMaterial"
        Me.cboMaterial.Size = New System.Drawing.Size(211, 21)
        Me.cboMaterial.TabIndex = 0
        '
        'gbxIdentification
        '
        Me.gbxIdentification.Controls.Add(Me.lblCalculationId)
        Me.gbxIdentification.Controls.Add(Me.Label5)
        Me.gbxIdentification.Controls.Add(Me.txtName)
        Me.gbxIdentification.Controls.Add(Me.txtCalculationID)
        Me.gbxIdentification.Location = New System.Drawing.Point(26, 42)
        Me.gbxIdentification.Name = "gbxIdentification"
        Me.gbxIdentification.Size = New System.Drawing.Size(260, 95)
        Me.gbxIdentification.TabIndex = 6
        Me.gbxIdentification.TabStop = False
        Me.gbxIdentification.Text = "Identification"
        '
        'lblCalculationId
        '
        Me.lblCalculationId.Location = New System.Drawing.Point(11, 49)
        Me.lblCalculationId.Name = "lblCalculationId"
        Me.lblCalculationId.Size = New System.Drawing.Size(80, 16)
        Me.lblCalculationId.TabIndex = 12
        Me.lblCalculationId.Text = "Calculation ID"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Engineer"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(94, 16)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(155, 20)
        Me.txtName.TabIndex = 2
        Me.txtName.Text = "Designer's Name"
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCalculationID
        '
        Me.txtCalculationID.Location = New System.Drawing.Point(94, 47)
        Me.txtCalculationID.Multiline = True
        Me.txtCalculationID.Name = "txtCalculationID"
        Me.txtCalculationID.Size = New System.Drawing.Size(155, 33)
        Me.txtCalculationID.TabIndex = 1
        Me.txtCalculationID.Text = "Job Description"
        Me.txtCalculationID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDesignVersion
        '
        Me.lblDesignVersion.AutoSize = True
        Me.lblDesignVersion.Location = New System.Drawing.Point(498, 42)
        Me.lblDesignVersion.Name = "lblDesignVersion"
        Me.lblDesignVersion.Size = New System.Drawing.Size(42, 13)
        Me.lblDesignVersion.TabIndex = 10
        Me.lblDesignVersion.Text = "Version"
        '
        'gbGear
        '
        Me.gbGear.Controls.Add(Me.lblDefaultInfo)
        Me.gbGear.Controls.Add(Me.rbSpur)
        Me.gbGear.Controls.Add(Me.rbHelical)
        Me.gbGear.Controls.Add(Me.rbBevel)
        Me.gbGear.Controls.Add(Me.rbSpiralBevel)
        Me.gbGear.Controls.Add(Me.gbxHelixAng)
        Me.gbGear.Controls.Add(Me.gbxShaftAng)
        Me.gbGear.Controls.Add(Me.gbxPressureAng)
        Me.gbGear.Controls.Add(Me.gbxFaceWidth)
        Me.gbGear.Location = New System.Drawing.Point(30, 194)
        Me.gbGear.Name = "gbGear"
        Me.gbGear.Size = New System.Drawing.Size(340, 185)
        Me.gbGear.TabIndex = 3
        Me.gbGear.TabStop = False
        Me.gbGear.Text = "Type of Gear"
        '
        'lblDefaultInfo
        '
        Me.lblDefaultInfo.AutoSize = True
        Me.lblDefaultInfo.Location = New System.Drawing.Point(6, 125)
        Me.lblDefaultInfo.Name = "lblDefaultInfo"
        Me.lblDefaultInfo.Size = New System.Drawing.Size(226, 26)
        Me.lblDefaultInfo.TabIndex = 8
        Me.lblDefaultInfo.Text = "Blank pressure angle will default to 20-degrees" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Blank helix angle will de" & _
    "fault to 23-degrees"
        '
        'rbSpur
        '
        Me.rbSpur.AutoSize = True
        Me.rbSpur.Checked = True
        Me.rbSpur.Location = New System.Drawing.Point(6, 19)
        Me.rbSpur.Name = "rbSpur"
        Me.rbSpur.Size = New System.Drawing.Size(47, 17)
        Me.rbSpur.TabIndex = 7
        Me.rbSpur.TabStop = True
        Me.rbSpur.Text = "Spur"
        Me.rbSpur.UseVisualStyleBackColor = True
        '
        'rbHelical
        '
        Me.rbHelical.AutoSize = True
        Me.rbHelical.Location = New System.Drawing.Point(6, 40)
        Me.rbHelical.Name = "rbHelical"
        Me.rbHelical.Size = New System.Drawing.Size(57, 17)
        Me.rbHelical.TabIndex = 6
        Me.rbHelical.Text = "Helical"
        Me.rbHelical.UseVisualStyleBackColor = True
        '
        'rbBevel
        '
        Me.rbBevel.AutoSize = True
        Me.rbBevel.Location = New System.Drawing.Point(6, 60)
        Me.rbBevel.Name = "rbBevel"
        Me.rbBevel.Size = New System.Drawing.Size(52, 17)
        Me.rbBevel.TabIndex = 5
        Me.rbBevel.Text = "Bevel"
        Me.rbBevel.UseVisualStyleBackColor = True
        '
        'rbSpiralBevel
        '
        Me.rbSpiralBevel.AutoSize = True
        Me.rbSpiralBevel.Location = New System.Drawing.Point(6, 80)
        Me.rbSpiralBevel.Name = "rbSpiralBevel"
        Me.rbSpiralBevel.Size = New System.Drawing.Size(81, 17)
        Me.rbSpiralBevel.TabIndex = 4
        Me.rbSpiralBevel.Text = "Spiral Bevel"
        Me.rbSpiralBevel.UseVisualStyleBackColor = True
        '
        'gbxHelixAng
        '
        Me.gbxHelixAng.Controls.Add(Me.Label1)
        Me.gbxHelixAng.Controls.Add(Me.lblHADeg)
        Me.gbxHelixAng.Controls.Add(Me.txtHelixAngleDeg)
        Me.gbxHelixAng.Controls.Add(Me.txtHelixAngleMin)
        Me.gbxHelixAng.Location = New System.Drawing.Point(220, 19)
        Me.gbxHelixAng.Name = "gbxHelixAng"
        Me.gbxHelixAng.Size = New System.Drawing.Size(105, 47)
        Me.gbxHelixAng.TabIndex = 3
        Me.gbxHelixAng.TabStop = False
        Me.gbxHelixAng.Text = "Helix Ang"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(90, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(9, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "'"
        '
        'lblHADeg
        '
        Me.lblHADeg.AutoSize = True
        Me.lblHADeg.Location = New System.Drawing.Point(50, 13)
        Me.lblHADeg.Name = "lblHADeg"
        Me.lblHADeg.Size = New System.Drawing.Size(13, 13)
        Me.lblHADeg.TabIndex = 3
        Me.lblHADeg.Text = "o"
        '
        'txtHelixAngleDeg
        '
        Me.txtHelixAngleDeg.Location = New System.Drawing.Point(6, 19)
        Me.txtHelixAngleDeg.Name = "txtHelixAngleDeg"
        Me.txtHelixAngleDeg.Size = New System.Drawing.Size(43, 20)
        Me.txtHelixAngleDeg.TabIndex = 1
        Me.txtHelixAngleDeg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHelixAngleMin
        '
        Me.txtHelixAngleMin.Location = New System.Drawing.Point(70, 19)
        Me.txtHelixAngleMin.Name = "txtHelixAngleMin"
        Me.txtHelixAngleMin.Size = New System.Drawing.Size(20, 20)
        Me.txtHelixAngleMin.TabIndex = 0
        Me.txtHelixAngleMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbxShaftAng
        '
        Me.gbxShaftAng.BackColor = System.Drawing.SystemColors.Control
        Me.gbxShaftAng.Controls.Add(Me.lblSAMin)
        Me.gbxShaftAng.Controls.Add(Me.lblSADeg)
        Me.gbxShaftAng.Controls.Add(Me.txtShaftAngDeg)
        Me.gbxShaftAng.Controls.Add(Me.txtShaftAngMin)
        Me.gbxShaftAng.Location = New System.Drawing.Point(220, 71)
        Me.gbxShaftAng.Name = "gbxShaftAng"
        Me.gbxShaftAng.Size = New System.Drawing.Size(105, 47)
        Me.gbxShaftAng.TabIndex = 2
        Me.gbxShaftAng.TabStop = False
        Me.gbxShaftAng.Text = "Shaft Angle"
        '
        'lblSAMin
        '
        Me.lblSAMin.AutoSize = True
        Me.lblSAMin.Location = New System.Drawing.Point(90, 13)
        Me.lblSAMin.Name = "lblSAMin"
        Me.lblSAMin.Size = New System.Drawing.Size(9, 13)
        Me.lblSAMin.TabIndex = 3
        Me.lblSAMin.Text = "'"
        '
        'lblSADeg
        '
        Me.lblSADeg.AutoSize = True
        Me.lblSADeg.Location = New System.Drawing.Point(50, 13)
        Me.lblSADeg.Name = "lblSADeg"
        Me.lblSADeg.Size = New System.Drawing.Size(13, 13)
        Me.lblSADeg.TabIndex = 2
        Me.lblSADeg.Text = "o"
        '
        'txtShaftAngDeg
        '
        Me.txtShaftAngDeg.Location = New System.Drawing.Point(6, 20)
        Me.txtShaftAngDeg.Name = "txtShaftAngDeg"
        Me.txtShaftAngDeg.Size = New System.Drawing.Size(43, 20)
        Me.txtShaftAngDeg.TabIndex = 1
        Me.txtShaftAngDeg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtShaftAngMin
        '
        Me.txtShaftAngMin.Location = New System.Drawing.Point(70, 20)
        Me.txtShaftAngMin.Name = "txtShaftAngMin"
        Me.txtShaftAngMin.Size = New System.Drawing.Size(20, 20)
        Me.txtShaftAngMin.TabIndex = 0
        Me.txtShaftAngMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbxPressureAng
        '
        Me.gbxPressureAng.Controls.Add(Me.lblPASec)
        Me.gbxPressureAng.Controls.Add(Me.txtPressureAngleSec)
        Me.gbxPressureAng.Controls.Add(Me.lblPAMin)
        Me.gbxPressureAng.Controls.Add(Me.txtPressureAngleMin)
        Me.gbxPressureAng.Controls.Add(Me.Label4)
        Me.gbxPressureAng.Controls.Add(Me.txtPressureAngleDeg)
        Me.gbxPressureAng.Location = New System.Drawing.Point(90, 71)
        Me.gbxPressureAng.Name = "gbxPressureAng"
        Me.gbxPressureAng.Size = New System.Drawing.Size(128, 47)
        Me.gbxPressureAng.TabIndex = 1
        Me.gbxPressureAng.TabStop = False
        Me.gbxPressureAng.Text = "Normal Pressure Angle"
        '
        'lblPASec
        '
        Me.lblPASec.AutoSize = True
        Me.lblPASec.Location = New System.Drawing.Point(108, 14)
        Me.lblPASec.Name = "lblPASec"
        Me.lblPASec.Size = New System.Drawing.Size(12, 13)
        Me.lblPASec.TabIndex = 10
        Me.lblPASec.Text = """"
        '
        'txtPressureAngleSec
        '
        Me.txtPressureAngleSec.Location = New System.Drawing.Point(89, 20)
        Me.txtPressureAngleSec.Name = "txtPressureAngleSec"
        Me.txtPressureAngleSec.Size = New System.Drawing.Size(20, 20)
        Me.txtPressureAngleSec.TabIndex = 9
        Me.txtPressureAngleSec.Text = "0"
        Me.txtPressureAngleSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPAMin
        '
        Me.lblPAMin.AutoSize = True
        Me.lblPAMin.Location = New System.Drawing.Point(79, 14)
        Me.lblPAMin.Name = "lblPAMin"
        Me.lblPAMin.Size = New System.Drawing.Size(9, 13)
        Me.lblPAMin.TabIndex = 8
        Me.lblPAMin.Text = "'"
        '
        'txtPressureAngleMin
        '
        Me.txtPressureAngleMin.Location = New System.Drawing.Point(60, 20)
        Me.txtPressureAngleMin.Name = "txtPressureAngleMin"
        Me.txtPressureAngleMin.Size = New System.Drawing.Size(20, 20)
        Me.txtPressureAngleMin.TabIndex = 7
        Me.txtPressureAngleMin.Text = "0"
        Me.txtPressureAngleMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(50, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "o"
        '
        'txtPressureAngleDeg
        '
        Me.txtPressureAngleDeg.Location = New System.Drawing.Point(6, 20)
        Me.txtPressureAngleDeg.Name = "txtPressureAngleDeg"
        Me.txtPressureAngleDeg.Size = New System.Drawing.Size(43, 20)
        Me.txtPressureAngleDeg.TabIndex = 0
        Me.txtPressureAngleDeg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbxFaceWidth
        '
        Me.gbxFaceWidth.Controls.Add(Me.txtFaceWidth)
        Me.gbxFaceWidth.Location = New System.Drawing.Point(90, 19)
        Me.gbxFaceWidth.Name = "gbxFaceWidth"
        Me.gbxFaceWidth.Size = New System.Drawing.Size(128, 46)
        Me.gbxFaceWidth.TabIndex = 0
        Me.gbxFaceWidth.TabStop = False
        Me.gbxFaceWidth.Text = "Face Width"
        '
        'txtFaceWidth
        '
        Me.txtFaceWidth.Location = New System.Drawing.Point(31, 16)
        Me.txtFaceWidth.Name = "txtFaceWidth"
        Me.txtFaceWidth.Size = New System.Drawing.Size(57, 20)
        Me.txtFaceWidth.TabIndex = 0
        Me.txtFaceWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnCalculate
        '
        Me.btnCalculate.BackColor = System.Drawing.Color.Lime
        Me.btnCalculate.Location = New System.Drawing.Point(678, 305)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(61, 41)
        Me.btnCalculate.TabIndex = 7
        Me.btnCalculate.Text = "Calculate"
        Me.btnCalculate.UseVisualStyleBackColor = False
        '
        'gbxResults
        '
        Me.gbxResults.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gbxResults.Controls.Add(Me.gbProfileShiftGear)
        Me.gbxResults.Controls.Add(Me.gbProfileShiftPinion)
        Me.gbxResults.Controls.Add(Me.gbxFWCalcmm)
        Me.gbxResults.Controls.Add(Me.gbxFWCalc)
        Me.gbxResults.Controls.Add(Me.gbxModule)
        Me.gbxResults.Controls.Add(Me.gbxGearTeeth)
        Me.gbxResults.Controls.Add(Me.gbxPinionTeeth)
        Me.gbxResults.Controls.Add(Me.gbxPitch)
        Me.gbxResults.Location = New System.Drawing.Point(30, 620)
        Me.gbxResults.Name = "gbxResults"
        Me.gbxResults.Size = New System.Drawing.Size(721, 93)
        Me.gbxResults.TabIndex = 11
        Me.gbxResults.TabStop = False
        Me.gbxResults.Text = "Results"
        '
        'gbProfileShiftGear
        '
        Me.gbProfileShiftGear.Controls.Add(Me.txtProfileShiftGear)
        Me.gbProfileShiftGear.Location = New System.Drawing.Point(615, 23)
        Me.gbProfileShiftGear.Name = "gbProfileShiftGear"
        Me.gbProfileShiftGear.Size = New System.Drawing.Size(81, 58)
        Me.gbProfileShiftGear.TabIndex = 11
        Me.gbProfileShiftGear.TabStop = False
        Me.gbProfileShiftGear.Text = "Profile Shift Gear"
        '
        'txtProfileShiftGear
        '
        Me.txtProfileShiftGear.Enabled = False
        Me.txtProfileShiftGear.Location = New System.Drawing.Point(10, 30)
        Me.txtProfileShiftGear.Name = "txtProfileShiftGear"
        Me.txtProfileShiftGear.Size = New System.Drawing.Size(36, 20)
        Me.txtProfileShiftGear.TabIndex = 3
        Me.txtProfileShiftGear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbProfileShiftPinion
        '
        Me.gbProfileShiftPinion.Controls.Add(Me.txtProfileShiftPinion)
        Me.gbProfileShiftPinion.Location = New System.Drawing.Point(528, 23)
        Me.gbProfileShiftPinion.Name = "gbProfileShiftPinion"
        Me.gbProfileShiftPinion.Size = New System.Drawing.Size(81, 58)
        Me.gbProfileShiftPinion.TabIndex = 10
        Me.gbProfileShiftPinion.TabStop = False
        Me.gbProfileShiftPinion.Text = "Profile Shift Pinion"
        '
        'txtProfileShiftPinion
        '
        Me.txtProfileShiftPinion.Enabled = False
        Me.txtProfileShiftPinion.Location = New System.Drawing.Point(10, 30)
        Me.txtProfileShiftPinion.Name = "txtProfileShiftPinion"
        Me.txtProfileShiftPinion.Size = New System.Drawing.Size(36, 20)
        Me.txtProfileShiftPinion.TabIndex = 3
        Me.txtProfileShiftPinion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbxFWCalcmm
        '
        Me.gbxFWCalcmm.Controls.Add(Me.txtFWCalcmm)
        Me.gbxFWCalcmm.Location = New System.Drawing.Point(267, 23)
        Me.gbxFWCalcmm.Name = "gbxFWCalcmm"
        Me.gbxFWCalcmm.Size = New System.Drawing.Size(81, 58)
        Me.gbxFWCalcmm.TabIndex = 9
        Me.gbxFWCalcmm.TabStop = False
        Me.gbxFWCalcmm.Text = "Face Width [mm]"
        '
        'txtFWCalcmm
        '
        Me.txtFWCalcmm.Enabled = False
        Me.txtFWCalcmm.Location = New System.Drawing.Point(24, 29)
        Me.txtFWCalcmm.Name = "txtFWCalcmm"
        Me.txtFWCalcmm.Size = New System.Drawing.Size(37, 20)
        Me.txtFWCalcmm.TabIndex = 0
        Me.txtFWCalcmm.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbxFWCalc
        '
        Me.gbxFWCalc.Controls.Add(Me.txtFWCalcIn)
        Me.gbxFWCalc.Location = New System.Drawing.Point(180, 23)
        Me.gbxFWCalc.Name = "gbxFWCalc"
        Me.gbxFWCalc.Size = New System.Drawing.Size(81, 58)
        Me.gbxFWCalc.TabIndex = 8
        Me.gbxFWCalc.TabStop = False
        Me.gbxFWCalc.Text = "Face Width [in]"
        '
        'txtFWCalcIn
        '
        Me.txtFWCalcIn.Enabled = False
        Me.txtFWCalcIn.Location = New System.Drawing.Point(13, 30)
        Me.txtFWCalcIn.Name = "txtFWCalcIn"
        Me.txtFWCalcIn.Size = New System.Drawing.Size(37, 20)
        Me.txtFWCalcIn.TabIndex = 0
        Me.txtFWCalcIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbxModule
        '
        Me.gbxModule.Controls.Add(Me.txtModule)
        Me.gbxModule.Location = New System.Drawing.Point(93, 23)
        Me.gbxModule.Name = "gbxModule"
        Me.gbxModule.Size = New System.Drawing.Size(81, 58)
        Me.gbxModule.TabIndex = 7
        Me.gbxModule.TabStop = False
        Me.gbxModule.Text = "Module"
        '
        'txtModule
        '
        Me.txtModule.Enabled = False
        Me.txtModule.Location = New System.Drawing.Point(8, 30)
        Me.txtModule.Name = "txtModule"
        Me.txtModule.Size = New System.Drawing.Size(44, 20)
        Me.txtModule.TabIndex = 2
        Me.txtModule.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbxGearTeeth
        '
        Me.gbxGearTeeth.Controls.Add(Me.txtGearTeeth)
        Me.gbxGearTeeth.Location = New System.Drawing.Point(441, 23)
        Me.gbxGearTeeth.Name = "gbxGearTeeth"
        Me.gbxGearTeeth.Size = New System.Drawing.Size(81, 58)
        Me.gbxGearTeeth.TabIndex = 6
        Me.gbxGearTeeth.TabStop = False
        Me.gbxGearTeeth.Text = "Gear Teeth"
        '
        'gbxPinionTeeth
        '
        Me.gbxPinionTeeth.Controls.Add(Me.txtPinionTeeth)
        Me.gbxPinionTeeth.Location = New System.Drawing.Point(354, 23)
        Me.gbxPinionTeeth.Name = "gbxPinionTeeth"
        Me.gbxPinionTeeth.Size = New System.Drawing.Size(81, 58)
        Me.gbxPinionTeeth.TabIndex = 5
        Me.gbxPinionTeeth.TabStop = False
        Me.gbxPinionTeeth.Text = "Pinion Teeth"
        '
        'gbxPitch
        '
        Me.gbxPitch.Controls.Add(Me.txtPitch)
        Me.gbxPitch.Location = New System.Drawing.Point(6, 23)
        Me.gbxPitch.Name = "gbxPitch"
        Me.gbxPitch.Size = New System.Drawing.Size(81, 58)
        Me.gbxPitch.TabIndex = 4
        Me.gbxPitch.TabStop = False
        Me.gbxPitch.Text = "Pitch"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.SaveToolStripMenuItem.Text = "Save As"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem, Me.SampleDataToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(834, 24)
        Me.MenuStrip.TabIndex = 13
        Me.MenuStrip.Text = "MenuStrip2"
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
        Me.TechnicalToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.TechnicalToolStripMenuItem.Text = "Technical"
        '
        'FAQsToolStripMenuItem
        '
        Me.FAQsToolStripMenuItem.Name = "FAQsToolStripMenuItem"
        Me.FAQsToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.FAQsToolStripMenuItem.Text = "FAQs"
        '
        'SampleDataToolStripMenuItem
        '
        Me.SampleDataToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Sample1ToolStripMenuItem, Me.Sample2ToolStripMenuItem, Me.Sample3ToolStripMenuItem})
        Me.SampleDataToolStripMenuItem.Name = "SampleDataToolStripMenuItem"
        Me.SampleDataToolStripMenuItem.Size = New System.Drawing.Size(85, 20)
        Me.SampleDataToolStripMenuItem.Text = "Sample Data"
        '
        'Sample1ToolStripMenuItem
        '
        Me.Sample1ToolStripMenuItem.Name = "Sample1ToolStripMenuItem"
        Me.Sample1ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.Sample1ToolStripMenuItem.Text = "Sample 1"
        '
        'Sample2ToolStripMenuItem
        '
        Me.Sample2ToolStripMenuItem.Name = "Sample2ToolStripMenuItem"
        Me.Sample2ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.Sample2ToolStripMenuItem.Text = "Sample 2"
        '
        'Sample3ToolStripMenuItem
        '
        Me.Sample3ToolStripMenuItem.Name = "Sample3ToolStripMenuItem"
        Me.Sample3ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.Sample3ToolStripMenuItem.Text = "Sample 3"
        '
        'lblInstruction01
        '
        Me.lblInstruction01.AutoSize = True
        Me.lblInstruction01.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstruction01.Location = New System.Drawing.Point(28, 142)
        Me.lblInstruction01.Name = "lblInstruction01"
        Me.lblInstruction01.Size = New System.Drawing.Size(220, 39)
        Me.lblInstruction01.TabIndex = 14
        Me.lblInstruction01.Text = "Face width and  center distance are optional " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and should be entered only i" & _
    "f restricted by " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "specific dimensions.  Do not enter both"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(35, 724)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(169, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Copyright © 2010 Northwind Drives, Inc."
        '
        'gbGearSystem
        '
        Me.gbGearSystem.Controls.Add(Me.txtSpecialDP)
        Me.gbGearSystem.Controls.Add(Me.txtSpecialModule)
        Me.gbGearSystem.Controls.Add(Me.rbSpecialDP)
        Me.gbGearSystem.Controls.Add(Me.rbSpecialModule)
        Me.gbGearSystem.Controls.Add(Me.rbEitherModuleOrDP)
        Me.gbGearSystem.Controls.Add(Me.rbStandardDP)
        Me.gbGearSystem.Controls.Add(Me.rbStandardModule)
        Me.gbGearSystem.Location = New System.Drawing.Point(7, 65)
        Me.gbGearSystem.Name = "gbGearSystem"
        Me.gbGearSystem.Size = New System.Drawing.Size(217, 163)
        Me.gbGearSystem.TabIndex = 3
        Me.gbGearSystem.TabStop = False
        Me.gbGearSystem.Text = "Gear System (Normal Module or DP)"
        Me.ToolTip1.SetToolTip(Me.gbGearSystem, "Select to control Profile Offsets")
        '
        'txtSpecialDP
        '
        Me.txtSpecialDP.Location = New System.Drawing.Point(118, 90)
        Me.txtSpecialDP.Name = "txtSpecialDP"
        Me.txtSpecialDP.Size = New System.Drawing.Size(61, 20)
        Me.txtSpecialDP.TabIndex = 8
        '
        'txtSpecialModule
        '
        Me.txtSpecialModule.Location = New System.Drawing.Point(117, 65)
        Me.txtSpecialModule.Name = "txtSpecialModule"
        Me.txtSpecialModule.Size = New System.Drawing.Size(61, 20)
        Me.txtSpecialModule.TabIndex = 7
        '
        'rbSpecialDP
        '
        Me.rbSpecialDP.AutoSize = True
        Me.rbSpecialDP.Location = New System.Drawing.Point(6, 92)
        Me.rbSpecialDP.Name = "rbSpecialDP"
        Me.rbSpecialDP.Size = New System.Drawing.Size(78, 17)
        Me.rbSpecialDP.TabIndex = 6
        Me.rbSpecialDP.Text = "Special DP"
        Me.rbSpecialDP.UseVisualStyleBackColor = True
        '
        'rbSpecialModule
        '
        Me.rbSpecialModule.AutoSize = True
        Me.rbSpecialModule.Location = New System.Drawing.Point(6, 67)
        Me.rbSpecialModule.Name = "rbSpecialModule"
        Me.rbSpecialModule.Size = New System.Drawing.Size(98, 17)
        Me.rbSpecialModule.TabIndex = 5
        Me.rbSpecialModule.Text = "Special Module"
        Me.rbSpecialModule.UseVisualStyleBackColor = True
        '
        'rbEitherModuleOrDP
        '
        Me.rbEitherModuleOrDP.AutoSize = True
        Me.rbEitherModuleOrDP.Location = New System.Drawing.Point(6, 118)
        Me.rbEitherModuleOrDP.Name = "rbEitherModuleOrDP"
        Me.rbEitherModuleOrDP.Size = New System.Drawing.Size(166, 17)
        Me.rbEitherModuleOrDP.TabIndex = 4
        Me.rbEitherModuleOrDP.Text = "Either Standard Module or DP"
        Me.rbEitherModuleOrDP.UseVisualStyleBackColor = True
        '
        'rbStandardDP
        '
        Me.rbStandardDP.AutoSize = True
        Me.rbStandardDP.Location = New System.Drawing.Point(6, 44)
        Me.rbStandardDP.Name = "rbStandardDP"
        Me.rbStandardDP.Size = New System.Drawing.Size(86, 17)
        Me.rbStandardDP.TabIndex = 3
        Me.rbStandardDP.Text = "Standard DP"
        Me.rbStandardDP.UseVisualStyleBackColor = True
        '
        'rbStandardModule
        '
        Me.rbStandardModule.AutoSize = True
        Me.rbStandardModule.Location = New System.Drawing.Point(6, 19)
        Me.rbStandardModule.Name = "rbStandardModule"
        Me.rbStandardModule.Size = New System.Drawing.Size(106, 17)
        Me.rbStandardModule.TabIndex = 2
        Me.rbStandardModule.Text = "Standard Module"
        Me.rbStandardModule.UseVisualStyleBackColor = True
        '
        'gbCylindricalData
        '
        Me.gbCylindricalData.Controls.Add(Me.gbGearSystem)
        Me.gbCylindricalData.Controls.Add(Me.gbCenterDistance)
        Me.gbCylindricalData.Location = New System.Drawing.Point(385, 145)
        Me.gbCylindricalData.Name = "gbCylindricalData"
        Me.gbCylindricalData.Size = New System.Drawing.Size(270, 234)
        Me.gbCylindricalData.TabIndex = 16
        Me.gbCylindricalData.TabStop = False
        Me.gbCylindricalData.Text = "Spur/Helical Gear Data"
        '
        'gbUnits
        '
        Me.gbUnits.Controls.Add(Me.rbMetric)
        Me.gbUnits.Controls.Add(Me.rbEnglish)
        Me.gbUnits.Location = New System.Drawing.Point(281, 385)
        Me.gbUnits.Name = "gbUnits"
        Me.gbUnits.Size = New System.Drawing.Size(103, 70)
        Me.gbUnits.TabIndex = 17
        Me.gbUnits.TabStop = False
        Me.gbUnits.Text = "Units"
        '
        'rbMetric
        '
        Me.rbMetric.AutoSize = True
        Me.rbMetric.Location = New System.Drawing.Point(6, 47)
        Me.rbMetric.Name = "rbMetric"
        Me.rbMetric.Size = New System.Drawing.Size(54, 17)
        Me.rbMetric.TabIndex = 1
        Me.rbMetric.TabStop = True
        Me.rbMetric.Text = "Metric"
        Me.rbMetric.UseVisualStyleBackColor = True
        '
        'rbEnglish
        '
        Me.rbEnglish.AutoSize = True
        Me.rbEnglish.Location = New System.Drawing.Point(6, 24)
        Me.rbEnglish.Name = "rbEnglish"
        Me.rbEnglish.Size = New System.Drawing.Size(59, 17)
        Me.rbEnglish.TabIndex = 0
        Me.rbEnglish.TabStop = True
        Me.rbEnglish.Text = "English"
        Me.rbEnglish.UseVisualStyleBackColor = True
        '
        'btnTransfer
        '
        Me.btnTransfer.BackColor = System.Drawing.Color.Orange
        Me.btnTransfer.Enabled = False
        Me.btnTransfer.Location = New System.Drawing.Point(678, 355)
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.Size = New System.Drawing.Size(61, 65)
        Me.btnTransfer.TabIndex = 18
        Me.btnTransfer.Text = "Transfer Data to Analysis Program"
        Me.btnTransfer.UseVisualStyleBackColor = False
        '
        'gbTemporary
        '
        Me.gbTemporary.BackColor = System.Drawing.Color.Tomato
        Me.gbTemporary.Controls.Add(Me.GroupBox2)
        Me.gbTemporary.Controls.Add(Me.GroupBox1)
        Me.gbTemporary.Location = New System.Drawing.Point(728, 27)
        Me.gbTemporary.Name = "gbTemporary"
        Me.gbTemporary.Size = New System.Drawing.Size(94, 130)
        Me.gbTemporary.TabIndex = 19
        Me.gbTemporary.TabStop = False
        Me.gbTemporary.Text = "For checkout"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtTest_CK)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 70)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(73, 50)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "CK"
        '
        'txtTest_CK
        '
        Me.txtTest_CK.Location = New System.Drawing.Point(15, 20)
        Me.txtTest_CK.Name = "txtTest_CK"
        Me.txtTest_CK.Size = New System.Drawing.Size(45, 20)
        Me.txtTest_CK.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtTest_J)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(75, 50)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "J"
        '
        'txtTest_J
        '
        Me.txtTest_J.Location = New System.Drawing.Point(17, 19)
        Me.txtTest_J.Name = "txtTest_J"
        Me.txtTest_J.Size = New System.Drawing.Size(45, 20)
        Me.txtTest_J.TabIndex = 0
        '
        'gbLoading
        '
        Me.gbLoading.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.gbLoading.Controls.Add(Me.rbTip)
        Me.gbLoading.Controls.Add(Me.rbHPSTC)
        Me.gbLoading.Location = New System.Drawing.Point(152, 468)
        Me.gbLoading.Name = "gbLoading"
        Me.gbLoading.Size = New System.Drawing.Size(116, 73)
        Me.gbLoading.TabIndex = 21
        Me.gbLoading.TabStop = False
        Me.gbLoading.Text = "Loading"
        '
        'rbTip
        '
        Me.rbTip.AutoSize = True
        Me.rbTip.Location = New System.Drawing.Point(8, 40)
        Me.rbTip.Name = "rbTip"
        Me.rbTip.Size = New System.Drawing.Size(40, 17)
        Me.rbTip.TabIndex = 1
        Me.rbTip.TabStop = True
        Me.rbTip.Text = "Tip"
        Me.rbTip.UseVisualStyleBackColor = True
        '
        'rbHPSTC
        '
        Me.rbHPSTC.AutoSize = True
        Me.rbHPSTC.Location = New System.Drawing.Point(8, 19)
        Me.rbHPSTC.Name = "rbHPSTC"
        Me.rbHPSTC.Size = New System.Drawing.Size(61, 17)
        Me.rbHPSTC.TabIndex = 0
        Me.rbHPSTC.TabStop = True
        Me.rbHPSTC.Text = "HPSTC"
        Me.rbHPSTC.UseVisualStyleBackColor = True
        '
        'cmbQuality
        '
        Me.cmbQuality.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQuality.FormattingEnabled = True
        Me.cmbQuality.Location = New System.Drawing.Point(8, 19)
        Me.cmbQuality.Name = "cmbQuality"
        Me.cmbQuality.Size = New System.Drawing.Size(103, 21)
        Me.cmbQuality.TabIndex = 22
        '
        'gbQuality
        '
        Me.gbQuality.Controls.Add(Me.cmbQuality)
        Me.gbQuality.Location = New System.Drawing.Point(281, 461)
        Me.gbQuality.Name = "gbQuality"
        Me.gbQuality.Size = New System.Drawing.Size(117, 62)
        Me.gbQuality.TabIndex = 23
        Me.gbQuality.TabStop = False
        Me.gbQuality.Text = "Quality"
        '
        'btnClearScreen
        '
        Me.btnClearScreen.BackColor = System.Drawing.Color.Yellow
        Me.btnClearScreen.Location = New System.Drawing.Point(683, 540)
        Me.btnClearScreen.Name = "btnClearScreen"
        Me.btnClearScreen.Size = New System.Drawing.Size(50, 38)
        Me.btnClearScreen.TabIndex = 24
        Me.btnClearScreen.Text = "Clear Screen"
        Me.btnClearScreen.UseVisualStyleBackColor = False
        '
        'gbSafetyFactor
        '
        Me.gbSafetyFactor.Controls.Add(Me.rbSFSpecial)
        Me.gbSafetyFactor.Controls.Add(Me.rbSFWindT)
        Me.gbSafetyFactor.Controls.Add(Me.rbSFStandard)
        Me.gbSafetyFactor.Controls.Add(Me.txtSf_Bending)
        Me.gbSafetyFactor.Location = New System.Drawing.Point(660, 183)
        Me.gbSafetyFactor.Name = "gbSafetyFactor"
        Me.gbSafetyFactor.Size = New System.Drawing.Size(175, 105)
        Me.gbSafetyFactor.TabIndex = 32
        Me.gbSafetyFactor.TabStop = False
        Me.gbSafetyFactor.Text = "Safety Factors"
        '
        'rbSFSpecial
        '
        Me.rbSFSpecial.AutoSize = True
        Me.rbSFSpecial.Location = New System.Drawing.Point(5, 65)
        Me.rbSFSpecial.Name = "rbSFSpecial"
        Me.rbSFSpecial.Size = New System.Drawing.Size(60, 17)
        Me.rbSFSpecial.TabIndex = 6
        Me.rbSFSpecial.Text = "Special"
        Me.rbSFSpecial.UseVisualStyleBackColor = True
        '
        'rbSFWindT
        '
        Me.rbSFWindT.AutoSize = True
        Me.rbSFWindT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSFWindT.Location = New System.Drawing.Point(5, 40)
        Me.rbSFWindT.Name = "rbSFWindT"
        Me.rbSFWindT.Size = New System.Drawing.Size(171, 17)
        Me.rbSFWindT.TabIndex = 5
        Me.rbSFWindT.Text = "Wind Turbine and Critical Apps"
        Me.rbSFWindT.UseVisualStyleBackColor = True
        '
        'rbSFStandard
        '
        Me.rbSFStandard.AutoSize = True
        Me.rbSFStandard.Checked = True
        Me.rbSFStandard.Location = New System.Drawing.Point(5, 20)
        Me.rbSFStandard.Name = "rbSFStandard"
        Me.rbSFStandard.Size = New System.Drawing.Size(68, 17)
        Me.rbSFStandard.TabIndex = 4
        Me.rbSFStandard.TabStop = True
        Me.rbSFStandard.Text = "Standard"
        Me.rbSFStandard.UseVisualStyleBackColor = True
        '
        'txtSf_Bending
        '
        Me.txtSf_Bending.Location = New System.Drawing.Point(72, 63)
        Me.txtSf_Bending.Name = "txtSf_Bending"
        Me.txtSf_Bending.Size = New System.Drawing.Size(33, 20)
        Me.txtSf_Bending.TabIndex = 0
        Me.txtSf_Bending.Text = "1.00"
        Me.txtSf_Bending.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'frmGearDesign
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(834, 746)
        Me.Controls.Add(Me.gbSafetyFactor)
        Me.Controls.Add(Me.btnClearScreen)
        Me.Controls.Add(Me.gbQuality)
        Me.Controls.Add(Me.gbLoading)
        Me.Controls.Add(Me.lblDesignVersion)
        Me.Controls.Add(Me.gbTemporary)
        Me.Controls.Add(Me.btnTransfer)
        Me.Controls.Add(Me.gbUnits)
        Me.Controls.Add(Me.gbCylindricalData)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblInstruction01)
        Me.Controls.Add(Me.gbxResults)
        Me.Controls.Add(Me.gbGear)
        Me.Controls.Add(Me.btnCalculate)
        Me.Controls.Add(Me.gbxMaterial)
        Me.Controls.Add(Me.gbxIdentification)
        Me.Controls.Add(Me.gbxService)
        Me.Controls.Add(Me.gbxMesh)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.MenuStrip)
        Me.Name = "frmGearDesign"
        Me.Text = "Gear Design"
        Me.gbxMesh.ResumeLayout(False)
        Me.gbxRatio.ResumeLayout(False)
        Me.gbxRatio.PerformLayout()
        Me.gbCenterDistance.ResumeLayout(False)
        Me.gbCenterDistance.PerformLayout()
        Me.gbxService.ResumeLayout(False)
        Me.gbxPower.ResumeLayout(False)
        Me.gbxPower.PerformLayout()
        Me.gbxSpeed.ResumeLayout(False)
        Me.gbxSpeed.PerformLayout()
        Me.gbxHours.ResumeLayout(False)
        Me.gbxHours.PerformLayout()
        Me.gbxMaterial.ResumeLayout(False)
        Me.gbxMaterial.PerformLayout()
        Me.fraBendingFatigue.ResumeLayout(False)
        Me.fraBendingFatigue.PerformLayout()
        Me.gbxSurfaceFatique.ResumeLayout(False)
        Me.gbxSurfaceFatique.PerformLayout()
        Me.gbxIdentification.ResumeLayout(False)
        Me.gbxIdentification.PerformLayout()
        Me.gbGear.ResumeLayout(False)
        Me.gbGear.PerformLayout()
        Me.gbxHelixAng.ResumeLayout(False)
        Me.gbxHelixAng.PerformLayout()
        Me.gbxShaftAng.ResumeLayout(False)
        Me.gbxShaftAng.PerformLayout()
        Me.gbxPressureAng.ResumeLayout(False)
        Me.gbxPressureAng.PerformLayout()
        Me.gbxFaceWidth.ResumeLayout(False)
        Me.gbxFaceWidth.PerformLayout()
        Me.gbxResults.ResumeLayout(False)
        Me.gbProfileShiftGear.ResumeLayout(False)
        Me.gbProfileShiftGear.PerformLayout()
        Me.gbProfileShiftPinion.ResumeLayout(False)
        Me.gbProfileShiftPinion.PerformLayout()
        Me.gbxFWCalcmm.ResumeLayout(False)
        Me.gbxFWCalcmm.PerformLayout()
        Me.gbxFWCalc.ResumeLayout(False)
        Me.gbxFWCalc.PerformLayout()
        Me.gbxModule.ResumeLayout(False)
        Me.gbxModule.PerformLayout()
        Me.gbxGearTeeth.ResumeLayout(False)
        Me.gbxGearTeeth.PerformLayout()
        Me.gbxPinionTeeth.ResumeLayout(False)
        Me.gbxPinionTeeth.PerformLayout()
        Me.gbxPitch.ResumeLayout(False)
        Me.gbxPitch.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.gbGearSystem.ResumeLayout(False)
        Me.gbGearSystem.PerformLayout()
        Me.gbCylindricalData.ResumeLayout(False)
        Me.gbUnits.ResumeLayout(False)
        Me.gbUnits.PerformLayout()
        Me.gbTemporary.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbLoading.ResumeLayout(False)
        Me.gbLoading.PerformLayout()
        Me.gbQuality.ResumeLayout(False)
        Me.gbSafetyFactor.ResumeLayout(False)
        Me.gbSafetyFactor.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
