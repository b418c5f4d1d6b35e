Partial Class frmGearDesign
    Inherits System.Windows.Forms.Form

    Friend WithEvents rbTip As System.Windows.Forms.RadioButton
    Friend WithEvents rbHPSTC As System.Windows.Forms.RadioButton
    Friend WithEvents cmbQuality As System.Windows.Forms.ComboBox
    Friend WithEvents gbQuality As System.Windows.Forms.GroupBox
    Friend WithEvents btnClearScreen As System.Windows.Forms.Button
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TechnicalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FAQsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SampleDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sample1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sample2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sample3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbSafetyFactor As System.Windows.Forms.GroupBox
    Friend WithEvents rbSFSpecial As System.Windows.Forms.RadioButton
    Friend WithEvents rbSFWindT As System.Windows.Forms.RadioButton
    Friend WithEvents rbSFStandard As System.Windows.Forms.RadioButton
    Friend WithEvents txtSf_Bending As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblPASec As System.Windows.Forms.Label
    Friend WithEvents txtPressureAngleSec As System.Windows.Forms.TextBox
    Friend WithEvents lblPAMin As System.Windows.Forms.Label
    Friend WithEvents txtPressureAngleMin As System.Windows.Forms.TextBox
    Friend WithEvents lblCalculationId As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents txtFWCalcmm As System.Windows.Forms.TextBox
End Class
