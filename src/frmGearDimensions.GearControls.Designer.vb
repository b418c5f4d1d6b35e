Partial Class frmGearDimensions
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTeethSpannedG As System.Windows.Forms.Label
    Friend WithEvents txtBaseTangentKnownG As System.Windows.Forms.TextBox
    Friend WithEvents lblBaseTanDimenG As System.Windows.Forms.Label
    Friend WithEvents gbBallDimensionsG As System.Windows.Forms.GroupBox
    Friend WithEvents txtBallDiaKnownG As System.Windows.Forms.TextBox
    Friend WithEvents lblBallDiaG As System.Windows.Forms.Label
    Friend WithEvents txtDimensionOverPinsExistingG As System.Windows.Forms.TextBox
    Friend WithEvents lblDimensionOverBallsG As System.Windows.Forms.Label
    Friend WithEvents rbBaseTanDimensionKnownG As System.Windows.Forms.RadioButton
    Friend WithEvents rbBallDimensionG As System.Windows.Forms.RadioButton
    Friend WithEvents txtSpecifiedProfileShiftG As System.Windows.Forms.TextBox
    Friend WithEvents rbSpecifiedProfileShiftG As System.Windows.Forms.RadioButton
    Friend WithEvents rbPrefProfileShiftEBG As System.Windows.Forms.RadioButton
    Friend WithEvents rbPrefProfileShiftESG As System.Windows.Forms.RadioButton
    Friend WithEvents rbUnspecifiedProfileShiftG As System.Windows.Forms.RadioButton
    Friend WithEvents cmbQualityG As System.Windows.Forms.ComboBox
    Friend WithEvents lblQualityG As System.Windows.Forms.Label
    Friend WithEvents txtFaceWidthG As System.Windows.Forms.TextBox
    Friend WithEvents lblFaceWidthG As System.Windows.Forms.Label
    Friend WithEvents txtNTeethG As System.Windows.Forms.TextBox
    Friend WithEvents lblNTeethG As System.Windows.Forms.Label
    Friend WithEvents txtPartNumberG As System.Windows.Forms.TextBox
    Friend WithEvents lblPartNumberG As System.Windows.Forms.Label
End Class
