' Saves the gear-life input form to a sequential text file and keeps the form's controls
' consistent with the chosen gear type, pitch system, material and safety-factor option. SaveData
' writes each input as one record in a fixed order, so the position of each WriteLine is the file
' format, and any reader must follow the same sequence. Exit and Cancel both call SaveData before
' closing. The CheckedChanged and SelectedIndexChanged handlers show or hide groups, set
' ProjectParameters.GearType and PGParms.Standard, fill material property boxes from
' ProjectParameters.MaterialData and rebuild the quality list. The module and DP handlers do
' nothing while RestoreAnalysisScreen is True.
Option Explicit On

Partial Public Class frmGearLife
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one value per line with the VB WriteLine statement, which quotes strings and writes
    ''' Booleans as #TRUE# or #FALSE#. Read back with Input, text fields return as strings and radio
    ''' and check states as Booleans. OpenMode.Output creates the file or overwrites an existing
    ''' one. The file has no field names, so records must not be reordered, added or removed unless
    ''' the reader changes the same way.
    ''' </summary>
    Private Sub SaveData(ByVal fileDataName As String)
        ' The first record tags the file with a fixed label plus ProjectParameters.ReleaseVersion.
        Dim VersionText As String = "InputDataForGearAnalysis " + ProjectParameters.ReleaseVersion
        Dim I As Integer

        Dim Placeholder As Boolean = False
        Dim ciFileHand As Integer
        ciFileHand = FreeFile()
        FileOpen(ciFileHand, fileDataName, OpenMode.Output, OpenAccess.Write)
        WriteLine(ciFileHand, VersionText)
        WriteLine(ciFileHand, txtName.Text)
        WriteLine(ciFileHand, txtCalculationId.Text)
        ' Radio button and check box states are stored one per record, in the order that follows.
        WriteLine(ciFileHand, rbEnglish.Checked)

        WriteLine(ciFileHand, rbMetric.Checked)
        WriteLine(ciFileHand, rbModule.Checked)
        WriteLine(ciFileHand, rbDP.Checked)
        WriteLine(ciFileHand, rbExternal.Checked)
        WriteLine(ciFileHand, rbInternal.Checked)
        WriteLine(ciFileHand, rbSpur.Checked)
        WriteLine(ciFileHand, rbHelical.Checked)
        WriteLine(ciFileHand, rbBevel.Checked)
        WriteLine(ciFileHand, rbSpiralBevel.Checked)

        WriteLine(ciFileHand, rbTip.Checked)
        WriteLine(ciFileHand, rbHPSTC.Checked)
        WriteLine(ciFileHand, rbRack.Checked)
        WriteLine(ciFileHand, rbSFStandard.Checked)
        WriteLine(ciFileHand, rbSFWindT.Checked)
        WriteLine(ciFileHand, rbSFSpecial.Checked)
        WriteLine(ciFileHand, rbModuleDP.Checked)
        WriteLine(ciFileHand, rbConeDist.Checked)
        WriteLine(ciFileHand, chkStdTipRad.Checked)
        ' Placeholder is always False. This write and the two after txtPower only hold their record
        ' positions.
        WriteLine(ciFileHand, Placeholder)

        ' Materials are stored as combo indexes, not names, so they only reload correctly if the
        ' material list keeps the same order.
        WriteLine(ciFileHand, cmbMaterialPinion.SelectedIndex)
        WriteLine(ciFileHand, cmbMaterialGear.SelectedIndex)

        WriteLine(ciFileHand, chkShavedPinion.Checked)
        WriteLine(ciFileHand, txtNrOfTeethPinion.Text)
        WriteLine(ciFileHand, txtNrOfTeethGear.Text)
        WriteLine(ciFileHand, txtProfileShiftPinion.Text)
        WriteLine(ciFileHand, txtProfileShiftGear.Text)

        WriteLine(ciFileHand, txtFaceWidth.Text)
        WriteLine(ciFileHand, txtModule.Text)
        WriteLine(ciFileHand, txtDP.Text)
        WriteLine(ciFileHand, txtSpeed.Text)
        WriteLine(ciFileHand, txtHelixAngleDeg.Text)
        WriteLine(ciFileHand, txtHelixAngleMin.Text)
        WriteLine(ciFileHand, txtHelixAngleSec.Text)
        WriteLine(ciFileHand, txtShaftAngDeg.Text)
        WriteLine(ciFileHand, txtShaftAngMin.Text)
        WriteLine(ciFileHand, txtShaftAngSec.Text)

        WriteLine(ciFileHand, txtSpiralAngleDeg.Text)
        WriteLine(ciFileHand, txtSpiralAngleMin.Text)
        WriteLine(ciFileHand, txtSpiralAngleSec.Text)

        WriteLine(ciFileHand, txtPressureAngleDeg.Text)

        WriteLine(ciFileHand, txtPower.Text)
        WriteLine(ciFileHand, Placeholder)
        WriteLine(ciFileHand, Placeholder)
        WriteLine(ciFileHand, txtServiceFactorBend.Text)



        WriteLine(ciFileHand, txtCutterTipRadPinion.Text)
        WriteLine(ciFileHand, txtCutterTipRadGear.Text)

        WriteLine(ciFileHand, txtToothThinning.Text)

        ' The quality is also stored as an index, and its meaning depends on whether
        ' SetQualityListLife loaded the AGMA or the ISO list.
        WriteLine(ciFileHand, cmbQuality.SelectedIndex)
        WriteLine(ciFileHand, txtSafeSpecial_Bending.Text)

        WriteLine(ciFileHand, txtPressureAngleMin.Text)
        WriteLine(ciFileHand, txtPressureAngleSec.Text)

        WriteLine(ciFileHand, InLbfToolStripMenuItem.Checked)
        WriteLine(ciFileHand, FtLbfToolStripMenuItem.Checked)
        WriteLine(ciFileHand, NMToolStripMenuItem.Checked)
        WriteLine(ciFileHand, NMToolStripMenuItem.Checked)

        ' Five entries of ProjectParameters.Hours, indexes 0 through 4, are written in order.
        WriteLine(ciFileHand, ProjectParameters.Hours(0))
        WriteLine(ciFileHand, ProjectParameters.Hours(1))
        WriteLine(ciFileHand, ProjectParameters.Hours(2))
        WriteLine(ciFileHand, ProjectParameters.Hours(3))
        WriteLine(ciFileHand, ProjectParameters.Hours(4))

        WriteLine(ciFileHand, txtDPStub.Text)
        WriteLine(ciFileHand, txtConeDist.Text)
        WriteLine(ciFileHand, chkCrowned.Checked)
        WriteLine(ciFileHand, rbPinSpiralLH.Checked)
        WriteLine(ciFileHand, rbPinRotationCW.Checked)

        ' The last three records are the integers 70, 71 and 72.
        For I = 70 To 72
            WriteLine(ciFileHand, I)
        Next

        ' FileClose with no arguments closes every file opened with FileOpen, including
        ' ciFileHand.
        FileClose()

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        ' Exit saves under the path already held in fileDataName, if any. Unlike Cancel, it does
        ' not rebuild that path first.
        If fileDataName <> "" Then SaveData(fileDataName)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Spur shows the profile shift and DP/module inputs, hides the bevel, helix and loading
    ''' groups, clears the helix angle text and turns crowning on by default. GearType becomes 1.
    ''' </summary>
    Private Sub rbSpur_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSpur.CheckedChanged
        If rbSpur.Checked Then
            gbBevelGears.Visible = False
            gbHelixAngle.Visible = False
            gbGearType.Visible = True
            ProjectParameters.GearType = 1
            gbLoading.Visible = False
            txtHelixAngleDeg.Text = ""
            txtHelixAngleMin.Text = ""
            txtHelixAngleSec.Text = ""

            lblProfileShiftPinion.Visible = True
            txtProfileShiftPinion.Visible = True
            lblProfileShiftGear.Visible = True
            txtProfileShiftGear.Visible = True
            gbDPorModule.Visible = True
            chkShavedPinion.Text = "Shaved or Ground"
            ChkShavedGear.Text = "Shaved or Ground"
            chkCrowned.Checked = True
            chkCrowned.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' Helical is set up like spur, except that the helix angle group is shown and its text boxes
    ''' keep their contents. GearType becomes 2.
    ''' </summary>
    Private Sub rbHelical_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbHelical.CheckedChanged
        If rbHelical.Checked Then
            gbBevelGears.Visible = False
            gbHelixAngle.Visible = True
            gbGearType.Visible = True
            ProjectParameters.GearType = 2
            gbLoading.Visible = False
            lblProfileShiftPinion.Visible = True
            txtProfileShiftPinion.Visible = True
            lblProfileShiftGear.Visible = True
            txtProfileShiftGear.Visible = True
            gbDPorModule.Visible = True
            chkShavedPinion.Text = "Shaved or Ground"
            ChkShavedGear.Text = "Shaved or Ground"
            chkCrowned.Checked = True
            chkCrowned.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Straight bevel forces an external gear and hides center distance, profile shift, crowning,
    ''' the stub DP box and the spiral and pinion direction groups. GearType becomes 3.
    ''' </summary>
    Private Sub rbBevel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbBevel.CheckedChanged

        If rbBevel.Checked = True Then
            gbBevelGears.Visible = True
            txtDPStub.Visible = False
            lblSlash.Visible = False
            gbSpiralAngle.Visible = False
            gbHelixAngle.Visible = False
            rbExternal.Checked = True

            gbGearType.Visible = False
            lblCD.Visible = False
            txtCD.Visible = False
            ProjectParameters.GearType = 3
            gbLoading.Visible = False
            lblProfileShiftPinion.Visible = False
            txtProfileShiftPinion.Visible = False

            lblProfileShiftGear.Visible = False
            txtProfileShiftGear.Visible = False

            gbDPorModule.Visible = True
            ' When cone distance is the sizing choice, the DP/module group ends up hidden;
            ' otherwise it is shown.
            If rbConeDist.Checked Then
                gbDPorModule.Visible = False
            Else
                gbDPorModule.Visible = True
            End If
            chkShavedPinion.Text = "Ground"
            ChkShavedGear.Text = "Ground"
            chkCrowned.Checked = False
            chkCrowned.Visible = False
            gbPinionSpiral.Visible = False
            gbPinRotDir.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Spiral bevel is set up like straight bevel but shows the spiral angle, pinion spiral hand
    ''' and pinion rotation groups. GearType becomes 4.
    ''' </summary>
    Private Sub rbSpiralBevel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSpiralBevel.CheckedChanged
        If rbSpiralBevel.Checked = True Then
            gbBevelGears.Visible = True
            gbSpiralAngle.Visible = True
            txtDPStub.Visible = False
            lblSlash.Visible = False
            gbHelixAngle.Visible = False
            rbExternal.Checked = True

            gbGearType.Visible = False
            lblCD.Visible = False
            txtCD.Visible = False
            ProjectParameters.GearType = 4
            gbLoading.Visible = False
            lblProfileShiftPinion.Visible = False
            txtProfileShiftPinion.Visible = False

            lblProfileShiftGear.Visible = False
            txtProfileShiftGear.Visible = False

            gbDPorModule.Visible = True
            If rbConeDist.Checked Then
                gbDPorModule.Visible = False
            Else
                gbDPorModule.Visible = True
            End If
            chkShavedPinion.Text = "Ground"
            ChkShavedGear.Text = "Ground"
            chkCrowned.Checked = False
            chkCrowned.Visible = False
            gbPinionSpiral.Visible = True
            gbPinRotDir.Visible = True

        End If
    End Sub

    Private Sub cmbMaterialPinion_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMaterialPinion.SelectedIndexChanged
        ConvertMaterialPropertiesPinion()
    End Sub
    ''' <summary>
    ''' Fills the pinion material boxes from ProjectParameters.MaterialData at the selected combo
    ''' index.
    ''' </summary>
    Private Sub ConvertMaterialPropertiesPinion()
        Dim Index As Integer
        Dim Factor As Double
        Dim ElasIn As Integer

        Index = cmbMaterialPinion.SelectedIndex

        ' Index -1 (nothing selected) and index 0 both clear the boxes, so MaterialData(0) is
        ' never read here.
        If Index <= 0 Then
            txtYieldPinion.Text = ""
            txtBendPinion.Text = ""
            txtContactPinion.Text = ""
            txtCoreBHNPinion.Text = ""
            txtElasticModulusP.Text = ""
            txtPoissonsPinion.Text = ""
        Else
            ' With English units, stresses are multiplied by StressMultInch. The modulus is
            ' multiplied by 0.00145038, stored in an Integer (which rounds), then multiplied by
            ' 100000. For example, an Elastic of 206000 gives 298.78, which rounds to 299 and
            ' shows as 29,900,000. Metric units show the stored values unscaled.
            If rbEnglish.Checked Then
                Factor = StressMultInch
                ElasIn = ProjectParameters.MaterialData(Index).Elastic * 0.00145038
                ElasIn = ElasIn * 100000
                txtElasticModulusP.Text = Format(ElasIn, "#,##0.")
            Else
                Factor = 1.0
                txtElasticModulusP.Text = Format(ProjectParameters.MaterialData(Index).Elastic, "#,##0.")
            End If
            ' The format "#,##0." adds thousands separators and drops decimals, so Format rounds
            ' to a whole number.
            txtYieldPinion.Text = Format(ProjectParameters.MaterialData(Index).Yield * Factor, "#,##0.")
            txtBendPinion.Text = Format(ProjectParameters.MaterialData(Index).Bend * Factor, "#,##0.")
            txtContactPinion.Text = Format(ProjectParameters.MaterialData(Index).Contact * Factor, "#,##0.")

            txtCoreBHNPinion.Text = Format(ProjectParameters.MaterialData(Index).CoreBHN, "0")
            txtPoissonsPinion.Text = Format(ProjectParameters.MaterialData(Index).Poissons, "#0.0##")

        End If

    End Sub





    Private Sub cmbMaterialGear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMaterialGear.SelectedIndexChanged
        ConvertMaterialPropertiesGear()
    End Sub

    ''' <summary>
    ''' Uses the same lookup and unit conversion as ConvertMaterialPropertiesPinion, but fills the
    ''' gear-side boxes. Here Poisson's ratio shows one or two decimals instead of up to three.
    ''' </summary>
    Private Sub ConvertMaterialPropertiesGear()
        Dim Index As Integer
        Dim Factor As Double
        Dim ElasIn As Integer
        Index = cmbMaterialGear.SelectedIndex

        If Index <= 0 Then
            txtYieldGear.Text = ""
            txtBendGear.Text = ""
            txtContactGear.Text = ""
            txtCoreBHNGear.Text = ""
            txtElasticModulusG.Text = ""
            txtPoissonsGear.Text = ""
        Else
            If rbEnglish.Checked Then
                Factor = StressMultInch
                ElasIn = ProjectParameters.MaterialData(Index).Elastic * 0.00145038
                ElasIn = ElasIn * 100000
                txtElasticModulusG.Text = Format(ElasIn, "#,##0.")
            Else
                Factor = 1.0
                txtElasticModulusG.Text = Format(ProjectParameters.MaterialData(Index).Elastic, "#,##0.")
            End If
            txtYieldGear.Text = Format(ProjectParameters.MaterialData(Index).Yield * Factor, "#,##0.")
            txtBendGear.Text = Format(ProjectParameters.MaterialData(Index).Bend * Factor, "#,##0.")
            txtContactGear.Text = Format(ProjectParameters.MaterialData(Index).Contact * Factor, "#,##0.")

            txtCoreBHNGear.Text = Format(ProjectParameters.MaterialData(Index).CoreBHN, "0")
            txtPoissonsGear.Text = Format(ProjectParameters.MaterialData(Index).Poissons, "0.0#")

        End If

    End Sub

    ''' <summary>
    ''' Chooses the units label text and one background color from ProjectParameters based on
    ''' rbEnglish. That color goes on the label, the units group and the boxes whose values depend
    ''' on the unit system.
    ''' </summary>
    Private Sub SetBackgroundColors()

        Dim BGColor As Color

        If rbEnglish.Checked Then
            lblUnits.Text = "Linear dimensions are in inches"
            BGColor = ProjectParameters.BColorIn
        Else
            lblUnits.Text = "Linear dimensions are in millimeters"
            BGColor = ProjectParameters.BColorMM
        End If

        lblUnits.BackColor = BGColor
        txtYieldPinion.BackColor = BGColor
        txtBendPinion.BackColor = BGColor
        txtContactPinion.BackColor = BGColor
        txtElasticModulusP.BackColor = BGColor

        txtYieldGear.BackColor = BGColor
        txtBendGear.BackColor = BGColor
        txtContactGear.BackColor = BGColor
        txtElasticModulusG.BackColor = BGColor
        txtFaceWidth.BackColor = BGColor

        txtCutterTipRadPinion.BackColor = BGColor
        txtCutterTipRadGear.BackColor = BGColor

        txtToothThinning.BackColor = BGColor
        txtPower.BackColor = BGColor
        gbUnits.BackColor = BGColor

        txtConeDist.BackColor = BGColor


    End Sub


    ''' <summary>
    ''' Acts only when module becomes checked and the screen is not being restored, so reloading
    ''' saved inputs does not rerun the unit switch or reset PGParms.Standard.
    ''' </summary>
    Private Sub rbModule_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbModule.CheckedChanged
        Dim GoodData As Boolean
        GoodData = rbModule.Checked And Not RestoreAnalysisScreen

        If GoodData Then
            GModuleChosen()
            SetQualityListLife()

            txtDPStub.Visible = False
            lblSlash.Visible = False
            ' Module implies metric, so choosing it forces rbMetric on. PGParms.Standard is then
            ' set to 4.
            If Not rbMetric.Checked Then
                rbMetric.Checked = True
            End If
            PGParms.Standard = 4
        End If

    End Sub

    ''' <summary>
    ''' Enables module entry and disables DP entry so that only one pitch value can be edited.
    ''' </summary>
    Private Sub GModuleChosen()
        Dim Rvalue As Double
        Dim ModuleText As String
        Dim ErrStr As String = ""
        ModuleText = txtModule.Text
        Rvalue = SharedSubroutines.Value(ModuleText, ErrStr)
        txtModule.Enabled = True
        txtDP.Enabled = False
    End Sub
    ''' <summary>
    ''' The DP counterpart of rbModule_CheckedChanged enables DP entry, reloads the quality list,
    ''' forces English units and sets PGParms.Standard to 1, with the same RestoreAnalysisScreen
    ''' guard.
    ''' </summary>
    Private Sub rbDP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbDP.CheckedChanged
        Dim GoodData As Boolean
        GoodData = rbDP.Checked And Not RestoreAnalysisScreen
        If GoodData Then
            DiametralPitchChosen()

            SetQualityListLife()
            ' The stub DP box and its slash appear only for spur or helical gears.
            If rbSpur.Checked Or rbHelical.Checked Then
                txtDPStub.Visible = True
                lblSlash.Visible = True
            End If

            If Not rbEnglish.Checked Then
                rbEnglish.Checked = True
            End If
            PGParms.Standard = 1
        End If

    End Sub

    Private Sub DiametralPitchChosen()
        Dim DPText As String
        Dim Rvalue As Double
        Dim ErrStr As String = ""
        DPText = txtDP.Text
        Rvalue = SharedSubroutines.Value(DPText, ErrStr)
        txtDP.Enabled = True
        txtModule.Enabled = False

    End Sub
    ''' <summary>
    ''' Rebuilds cmbQuality with ISO grades when module is checked and AGMA grades otherwise. The
    ''' selection position is kept across the switch.
    ''' </summary>
    Private Sub SetQualityListLife()

        Dim Index As Integer
        Dim AgmaQualities As String() = {"AGMA Q15", _
                                          "AGMA Q14", _
                                          "AGMA Q13", _
                                          "AGMA Q12", _
                                          "AGMA Q11", _
                                          "AGMA Q10", _
                                          "AGMA Q 9", _
                                          "AGMA Q 8"}
        Dim IsoQualities As String() = {"ISO 2", _
                                        "ISO 3", _
                                        "ISO 4", _
                                        "ISO 5", _
                                        "ISO 6", _
                                        "ISO 7", _
                                        "ISO 8", _
                                        "ISO 9"}

        ' The index is read before Items.Clear, because clearing the list resets the selection.
        Index = cmbQuality.SelectedIndex

        cmbQuality.Items.Clear()
        If rbModule.Checked Then
            cmbQuality.Items.AddRange(IsoQualities)
        Else
            cmbQuality.Items.AddRange(AgmaQualities)
        End If
        ' Clamps the old index into the new list's range. An index of -1 becomes 0, and an index
        ' of 5 stays 5, so "AGMA Q10" becomes "ISO 7" after a switch. Both lists have eight
        ' entries, so any valid index survives unchanged.
        cmbQuality.SelectedIndex = Math.Max(0, Math.Min(Index, cmbQuality.Items.Count - 1))


    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel still saves. It rebuilds the path from DataFolder and SaveForNext and writes all
        ' inputs before closing, so cancelling does not discard entries.
        fileDataName = ProjectParameters.DataFolder + SaveForNext
        SaveData(fileDataName)
        Me.Close()
    End Sub


    ''' <summary>
    ''' The standard safety factor fixes the bending factor at 1.00 and locks the box against edits.
    ''' </summary>
    Private Sub rbSFStandard_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSFStandard.CheckedChanged
        If rbSFStandard.Checked Then
            txtSafeSpecial_Bending.Text = "1.00"
            txtSafeSpecial_Bending.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This option fixes the bending factor at 1.56 and locks the box.
    ''' </summary>
    Private Sub rbSFWindT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSFWindT.CheckedChanged
        If rbSFWindT.Checked Then
            txtSafeSpecial_Bending.Text = "1.56"
            txtSafeSpecial_Bending.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The special option empties and unlocks the box so the user can type a factor. SaveData
    ''' stores whatever text it holds.
    ''' </summary>
    Private Sub rbSFSpecial_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSFSpecial.CheckedChanged
        If rbSFSpecial.Checked Then
            txtSafeSpecial_Bending.Text = ""
            txtSafeSpecial_Bending.Enabled = True
        End If
    End Sub


End Class
