Partial Public Class frmGearLife
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets any method with a Handles clause naming one of these fields receive that
    ''' field's events, and it moves that wiring whenever the field is reassigned. Each field is
    ''' Nothing until it is assigned, so touching one of its members earlier throws a
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents EnglishTorqueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ToolStripMenuItems have no built-in grouping. Checking one unit item does not uncheck the
    ''' others, so any one-at-a-time behavior has to come from event code.
    ''' </summary>
    Friend WithEvents InLbfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FtLbfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MetricTorqueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HoursOfLifeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbLifeRequired As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' TextBox.Text is an empty string when the box is blank. Numeric inputs such as this one must
    ''' be parsed, and parsing blank or non-numeric text fails.
    ''' </summary>
    Friend WithEvents txtHoursOfLife As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each CheckBox.Checked is a Boolean that is independent of every other CheckBox, so both
    ''' idler boxes can be on at the same time unless event code prevents it.
    ''' </summary>
    Friend WithEvents chkIdlerPinion As System.Windows.Forms.CheckBox
    Friend WithEvents chkIdlerGear As System.Windows.Forms.CheckBox
    Friend WithEvents txtServiceFactorPitt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtConeDist As System.Windows.Forms.TextBox
    Friend WithEvents gbDPorModule As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Windows Forms makes RadioButtons that share one parent container mutually exclusive. The
    ''' GroupBox each button is added to decides which choices exclude each other.
    ''' </summary>
    Friend WithEvents rbConeDist As System.Windows.Forms.RadioButton
    Friend WithEvents rbModuleDP As System.Windows.Forms.RadioButton
    Friend WithEvents BevelIJTest As System.Windows.Forms.Button
    Friend WithEvents chkStdTipRad As System.Windows.Forms.CheckBox
    Friend WithEvents lblConcaveConvex1 As System.Windows.Forms.Label
    Friend WithEvents lblConcaveConvex2 As System.Windows.Forms.Label
    Friend WithEvents lblConcaveConvex0 As System.Windows.Forms.Label
    Friend WithEvents gbPinRotDir As System.Windows.Forms.GroupBox
    Friend WithEvents rbPinRotationCWW As System.Windows.Forms.RadioButton
    Friend WithEvents rbPinRotationCW As System.Windows.Forms.RadioButton
    Friend WithEvents gbPinionSpiral As System.Windows.Forms.GroupBox
    Friend WithEvents rbPinSpiralRH As System.Windows.Forms.RadioButton
    Friend WithEvents rbPinSpiralLH As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Like the other RadioButtons, this one is exclusive only with buttons under the same parent.
    ''' Its Checked state can also change without a click when a sibling button is checked.
    ''' </summary>
    Friend WithEvents rbMetric As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' This holds components that are not controls. It is Nothing until it is assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblVersionAnalysis As System.Windows.Forms.Label
    Friend WithEvents gbIdentification As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblGearLife As System.Windows.Forms.Label
    Friend WithEvents gbPinion As System.Windows.Forms.GroupBox
    Friend WithEvents gbGear As System.Windows.Forms.GroupBox
    Friend WithEvents gbMaterialP As System.Windows.Forms.GroupBox
    Friend WithEvents gbMaterialG As System.Windows.Forms.GroupBox
    Friend WithEvents btnCalculate As System.Windows.Forms.Button
    Friend WithEvents txtCalculationId As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblCalculationId As System.Windows.Forms.Label
    Friend WithEvents lblCoreBhnGear As System.Windows.Forms.Label
    Friend WithEvents lblFaceWidth As System.Windows.Forms.Label
    Friend WithEvents txtModule As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The file dialogs are components, not controls. ShowDialog returns a DialogResult that tells
    ''' OK from Cancel, and FileName keeps its last value between calls.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtFaceWidth As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A ComboBox reports SelectedIndex -1 and SelectedItem Nothing while no entry is chosen, so
    ''' code that reads the material has to handle an empty selection.
    ''' </summary>
    Friend WithEvents cmbMaterialPinion As System.Windows.Forms.ComboBox
    Friend WithEvents txtCoreBHNGear As System.Windows.Forms.TextBox
    Friend WithEvents cmbMaterialGear As System.Windows.Forms.ComboBox
    Friend WithEvents txtContactPinion As System.Windows.Forms.TextBox
    Friend WithEvents txtBendPinion As System.Windows.Forms.TextBox
    Friend WithEvents txtYieldPinion As System.Windows.Forms.TextBox
    Friend WithEvents lblContactfPinion As System.Windows.Forms.Label
    Friend WithEvents lblBendPinion As System.Windows.Forms.Label
    Friend WithEvents lblYieldPinion As System.Windows.Forms.Label
    Friend WithEvents txtCoreBHNPinion As System.Windows.Forms.TextBox
    Friend WithEvents lblCoreBhnPinion As System.Windows.Forms.Label
    Friend WithEvents gbStressNrPinion As System.Windows.Forms.GroupBox
    Friend WithEvents gbStressNrGear As System.Windows.Forms.GroupBox
    Friend WithEvents txtContactGear As System.Windows.Forms.TextBox
    Friend WithEvents txtBendGear As System.Windows.Forms.TextBox
    Friend WithEvents txtYieldGear As System.Windows.Forms.TextBox
    Friend WithEvents lblContactGear As System.Windows.Forms.Label
    Friend WithEvents lblBendGear As System.Windows.Forms.Label
    Friend WithEvents lblYieldGear As System.Windows.Forms.Label
    Friend WithEvents lblPower As System.Windows.Forms.Label
    Friend WithEvents txtPower As System.Windows.Forms.TextBox
    ''' <summary>
    ''' mn is a Double that starts at 0. In Double arithmetic, dividing by it before it is assigned
    ''' gives Infinity or NaN rather than raising an error.
    ''' </summary>
    Private mn As Double
    ''' <summary>
    ''' This field and EITest start as False. Anything keyed on them stays off until code sets them.
    ''' </summary>
    Private RestoreAnalysisScreen As Boolean
    Private EITest As Boolean
    ''' <summary>
    ''' This starts at 0 until code sets it. So 0 has to be either a valid unit choice or a value
    ''' that is checked for as "not yet chosen".
    ''' </summary>
    Private TorqueUnitUsed As Integer
    ''' <summary>
    ''' Both unit strings start as Nothing. The &amp; operator treats Nothing as an empty string, so
    ''' a label built from them before they are set shows no unit text and raises no error.
    ''' </summary>
    Private TorqueUnit As String
    Private TorqueUnitLabel As String

End Class
