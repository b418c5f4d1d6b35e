Partial Class frmGearLife
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblElasticModulusG As System.Windows.Forms.Label
    Friend WithEvents txtElasticModulusG As System.Windows.Forms.TextBox
    Friend WithEvents txtElasticModulusP As System.Windows.Forms.TextBox
    Friend WithEvents lblElasticModulusP As System.Windows.Forms.Label

    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents txtProfileShiftPinion As System.Windows.Forms.TextBox
    Friend WithEvents txtNrOfTeethPinion As System.Windows.Forms.TextBox
    Friend WithEvents lblProfileShiftPinion As System.Windows.Forms.Label
    Friend WithEvents lblNrOfTeethPinion As System.Windows.Forms.Label
    Friend WithEvents txtSpeed As System.Windows.Forms.TextBox
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents txtProfileShiftGear As System.Windows.Forms.TextBox
    Friend WithEvents txtNrOfTeethGear As System.Windows.Forms.TextBox
    Friend WithEvents lblProfileShiftGear As System.Windows.Forms.Label
    Friend WithEvents lblNrOfTeethGear As System.Windows.Forms.Label

    Friend WithEvents gbGearType As System.Windows.Forms.GroupBox
    Friend WithEvents rbExternal As System.Windows.Forms.RadioButton
    Friend WithEvents rbInternal As System.Windows.Forms.RadioButton

    Friend WithEvents lblPoissonsRatio As System.Windows.Forms.Label
    Friend WithEvents txtPoissonsGear As System.Windows.Forms.TextBox
    Friend WithEvents txtPoissonsPinion As System.Windows.Forms.TextBox
    Friend WithEvents lblPoissonsPinion As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbBevelGears As System.Windows.Forms.GroupBox
    Friend WithEvents gbxShaftAng As System.Windows.Forms.GroupBox
    Friend WithEvents lblSAMin As System.Windows.Forms.Label
    Friend WithEvents lblSADeg As System.Windows.Forms.Label
    Friend WithEvents txtShaftAngDeg As System.Windows.Forms.TextBox
    Friend WithEvents txtShaftAngMin As System.Windows.Forms.TextBox
    Friend WithEvents txtServiceFactorBend As System.Windows.Forms.TextBox
    Friend WithEvents lblServiceFactor As System.Windows.Forms.Label
    Friend WithEvents gbCutterTipRadius As System.Windows.Forms.GroupBox
    Friend WithEvents txtCutterTipRadGear As System.Windows.Forms.TextBox
    Friend WithEvents lblCutterTipRadGear As System.Windows.Forms.Label
    Friend WithEvents txtCutterTipRadPinion As System.Windows.Forms.TextBox
    Friend WithEvents lblCutterTipRadPinion As System.Windows.Forms.Label
    Friend WithEvents gbMeshTupe As System.Windows.Forms.GroupBox
    Friend WithEvents rbSpiralBevel As System.Windows.Forms.RadioButton
    Friend WithEvents rbBevel As System.Windows.Forms.RadioButton
    Friend WithEvents rbHelical As System.Windows.Forms.RadioButton
    Friend WithEvents rbSpur As System.Windows.Forms.RadioButton
    Friend WithEvents gbSpiralAngle As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSpiralAngleDeg As System.Windows.Forms.TextBox
    Friend WithEvents txtSpiralAngleMin As System.Windows.Forms.TextBox
    Friend WithEvents gbPinionGearData As System.Windows.Forms.GroupBox
End Class
