Partial Class frmGearDimensions
    Inherits System.Windows.Forms.Form

    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TechnicalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FAQsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SamplesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sample01ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sample02ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rbStandardProfileShiftP As System.Windows.Forms.RadioButton
    Friend WithEvents rbStandardProfileShiftG As System.Windows.Forms.RadioButton
    Friend WithEvents lblUnits As System.Windows.Forms.Label
    Friend WithEvents txtPressureAngleMin As System.Windows.Forms.TextBox
    Friend WithEvents lblPADeg As System.Windows.Forms.Label
    Friend WithEvents lblPAMin As System.Windows.Forms.Label
    Friend WithEvents lblPASec As System.Windows.Forms.Label
    Friend WithEvents txtPressureAngleSec As System.Windows.Forms.TextBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Sample03ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblIdentification As System.Windows.Forms.Label
    Friend WithEvents txtCalculationID As System.Windows.Forms.TextBox
    Friend WithEvents lblDimensionVersion As System.Windows.Forms.Label
    Friend WithEvents gbCalculationType As System.Windows.Forms.GroupBox
    Friend WithEvents rbMateExistingPinion As System.Windows.Forms.RadioButton
    Friend WithEvents rbMateExistingGear As System.Windows.Forms.RadioButton
    Friend WithEvents rbNewPinionGear As System.Windows.Forms.RadioButton
    Friend WithEvents rbExistPinionGear As System.Windows.Forms.RadioButton
    Friend WithEvents gbGearSystem As System.Windows.Forms.GroupBox
    Friend WithEvents rbDiametralPitch As System.Windows.Forms.RadioButton
    Friend WithEvents rbModule As System.Windows.Forms.RadioButton
    Friend WithEvents rbCircularPitchIn As System.Windows.Forms.RadioButton
    Friend WithEvents rbCircularPitchMm As System.Windows.Forms.RadioButton
    Friend WithEvents gbPressureAngle As System.Windows.Forms.GroupBox
    Friend WithEvents txtPressureAngleDeg As System.Windows.Forms.TextBox
    Friend WithEvents gbGearMesh As System.Windows.Forms.GroupBox
    Friend WithEvents rbRack As System.Windows.Forms.RadioButton
    Friend WithEvents rbInternalGear As System.Windows.Forms.RadioButton
    Friend WithEvents rbExternalGear As System.Windows.Forms.RadioButton
    Friend WithEvents gbGearType As System.Windows.Forms.GroupBox
    Friend WithEvents gbHelixAngle As System.Windows.Forms.GroupBox
    Friend WithEvents rbHelical As System.Windows.Forms.RadioButton
    Friend WithEvents rbSpur As System.Windows.Forms.RadioButton
    Friend WithEvents gbHelixAngleDeg As System.Windows.Forms.GroupBox
    Friend WithEvents gbHelixAngleMin As System.Windows.Forms.GroupBox
    Friend WithEvents txtHelixAngleMin As System.Windows.Forms.TextBox
    Friend WithEvents txtHelixAngleDeg As System.Windows.Forms.TextBox
    Friend WithEvents gbHelixAngleSec As System.Windows.Forms.GroupBox
    Friend WithEvents txtHelixAngleSec As System.Windows.Forms.TextBox
    Friend WithEvents gbPinionHand As System.Windows.Forms.GroupBox
    Friend WithEvents rbRightHand As System.Windows.Forms.RadioButton
    Friend WithEvents rbLeftHand As System.Windows.Forms.RadioButton
    Friend WithEvents chkCalculateHelixAngle As System.Windows.Forms.CheckBox
    Friend WithEvents gbBacklash As System.Windows.Forms.GroupBox
    Friend WithEvents rbBacklashF As System.Windows.Forms.RadioButton
    Friend WithEvents rbBacklashD As System.Windows.Forms.RadioButton
    Friend WithEvents rbBacklashCD As System.Windows.Forms.RadioButton
End Class
