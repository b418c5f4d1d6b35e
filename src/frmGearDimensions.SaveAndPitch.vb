' Saves the gear-dimension form's inputs to a sequential text file, and keeps the four pitch entry
' modes (module, diametral pitch, circular pitch in mm and in inches) in step with each other.
' Each pitch option's CheckedChanged handler forces the matching unit system and prompts until a
' positive value is entered. It then calls a *Chosen routine that derives the other pitch fields,
' enables only the driving text box, limits which standard and backlash buttons apply, and
' switches units. The TextChanged handlers rerun that routine only while their own option is
' checked, so the derived boxes they write do not feed back. GModule and TxtIn are shared with the
' rest of the class.
Option Strict Off
Option Explicit On

Imports System.Math


Partial Public Class frmGearDimensions
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The sequence of writes is the file layout: each field is located only by its position, so
	''' adding, removing or reordering a write shifts every later field for anything that reads the
	''' file back. OpenMode.Output creates the file or overwrites an existing one.
	''' </summary>
	Private Sub SaveData(ByVal FileDataName As String)
		Dim FreeFileNumber As Integer
		Dim unusedFlag As Boolean

		unusedFlag = False

		FreeFileNumber = FreeFile()
		FileOpen(FreeFileNumber, FileDataName, OpenMode.Output, OpenAccess.Write)
		' The header line joins a fixed tag to the release version, so a file can be recognised
		' before its fields are read.
		WriteLine(FreeFileNumber, "InputDataForGearDimensions " & ProjectParameters.ReleaseVersion)
		WriteLine(FreeFileNumber, lblDimensionVersion.Text)

		WriteLine(FreeFileNumber, txtName.Text)
		WriteLine(FreeFileNumber, txtCalculationID.Text)

		WriteLine(FreeFileNumber, rbEnglish.Checked)
		WriteLine(FreeFileNumber, rbMetric.Checked)
		WriteLine(FreeFileNumber, rbModule.Checked)
		WriteLine(FreeFileNumber, rbDiametralPitch.Checked)
		WriteLine(FreeFileNumber, rbCircularPitchMm.Checked)
		WriteLine(FreeFileNumber, rbCircularPitchIn.Checked)
		WriteLine(FreeFileNumber, rbNewPinionGear.Checked)
		WriteLine(FreeFileNumber, rbMateExistingPinion.Checked)
		WriteLine(FreeFileNumber, rbMateExistingGear.Checked)
		WriteLine(FreeFileNumber, rbExistPinionGear.Checked)
		WriteLine(FreeFileNumber, rbExternalGear.Checked)
		WriteLine(FreeFileNumber, rbInternalGear.Checked)
		WriteLine(FreeFileNumber, rbRack.Checked)
		WriteLine(FreeFileNumber, rbSpur.Checked)
		WriteLine(FreeFileNumber, rbHelical.Checked)
		WriteLine(FreeFileNumber, rbDIN3963.Checked)
		WriteLine(FreeFileNumber, rbISOStandards.Checked)
		WriteLine(FreeFileNumber, rbAGMA2000.Checked)
		WriteLine(FreeFileNumber, rbAGMA2015.Checked)
		WriteLine(FreeFileNumber, rbStandardCD.Checked)
		WriteLine(FreeFileNumber, rbNonStandardCD.Checked)
		WriteLine(FreeFileNumber, rbCalculateCD.Checked)

		' obsolete
		WriteLine(FreeFileNumber, False)
		WriteLine(FreeFileNumber, chkCalculateHelixAngle.Checked)
		WriteLine(FreeFileNumber, rbNoCrownP.Checked)
		WriteLine(FreeFileNumber, rbCrownDefaultP.Checked)
		WriteLine(FreeFileNumber, rbCrownSpecialP.Checked)
		WriteLine(FreeFileNumber, rbUnspecifiedProfileShiftP.Checked)
		WriteLine(FreeFileNumber, rbSpecifiedProfileShiftP.Checked)
		WriteLine(FreeFileNumber, rbPrefProfileShiftESP.Checked)
		WriteLine(FreeFileNumber, rbPrefProfileShiftEBP.Checked)

		WriteLine(FreeFileNumber, rbBallDimensionP.Checked)
		WriteLine(FreeFileNumber, txtBallDiaKnownP.Text)
		WriteLine(FreeFileNumber, chkInspectionBallDiaP.Checked)
		WriteLine(FreeFileNumber, chkInspectionBaseTanTeethSpannedP.Checked)

		WriteLine(FreeFileNumber, rbNoCrownG.Checked)
		WriteLine(FreeFileNumber, rbCrownDefaultG.Checked)
		WriteLine(FreeFileNumber, rbCrownSpecialG.Checked)
		WriteLine(FreeFileNumber, rbUnspecifiedProfileShiftG.Checked)
		WriteLine(FreeFileNumber, rbSpecifiedProfileShiftG.Checked)
		WriteLine(FreeFileNumber, rbPrefProfileShiftESG.Checked)
		WriteLine(FreeFileNumber, rbPrefProfileShiftEBG.Checked)
		WriteLine(FreeFileNumber, rbBallDimensionG.Checked)
		WriteLine(FreeFileNumber, rbBaseTanDimensionKnownG.Checked)
		' SelectedIndex is saved as an integer, which is -1 when nothing is selected.
		WriteLine(FreeFileNumber, cmbQualityG.SelectedIndex)
		WriteLine(FreeFileNumber, rbStandardProfileShiftG.Checked)
		WriteLine(FreeFileNumber, rbStandardProfileShiftP.Checked)

		' These six entries and the fixed False above only hold places, keeping the positions of
		' the fields after them unchanged.
		WriteLine(FreeFileNumber, unusedFlag)
		WriteLine(FreeFileNumber, unusedFlag)
		WriteLine(FreeFileNumber, unusedFlag)
		WriteLine(FreeFileNumber, unusedFlag)
		WriteLine(FreeFileNumber, unusedFlag)
		WriteLine(FreeFileNumber, unusedFlag)
		WriteLine(FreeFileNumber, txtModule.Text)
		WriteLine(FreeFileNumber, txtDiametralPitch.Text)
		WriteLine(FreeFileNumber, txtCircularPitchMM.Text)
		WriteLine(FreeFileNumber, txtCircularPitchIN.Text)
		WriteLine(FreeFileNumber, txtDiametralPitchStub.Text)
		WriteLine(FreeFileNumber, txtPressureAngleDeg.Text)
		WriteLine(FreeFileNumber, txtHelixAngleDeg.Text)
		WriteLine(FreeFileNumber, txtHelixAngleMin.Text)
		WriteLine(FreeFileNumber, txtHelixAngleSec.Text)
		WriteLine(FreeFileNumber, txtNonStandardCD.Text)
		WriteLine(FreeFileNumber, chkInspectionBallDiaG.Checked)
		WriteLine(FreeFileNumber, chkInspectionBaseTanTeethSpannedG.Checked)

		WriteLine(FreeFileNumber, txtPartNumberP.Text)
		WriteLine(FreeFileNumber, txtNTeethP.Text)
		WriteLine(FreeFileNumber, txtFaceWidthP.Text)
		WriteLine(FreeFileNumber, cmbQualityP.SelectedIndex)

		WriteLine(FreeFileNumber, txtCrownMinP.Text)
		WriteLine(FreeFileNumber, txtCrownMaxP.Text)
		WriteLine(FreeFileNumber, txtSpecifiedProfileShiftP.Text)
		WriteLine(FreeFileNumber, txtInspectionBallDiameterP.Text)
		WriteLine(FreeFileNumber, txtInspTeethSpannedP.Text)
		WriteLine(FreeFileNumber, txtDimensionOverPinsExistingP.Text)

		WriteLine(FreeFileNumber, rbBaseTanDimensionKnownP.Checked)
		WriteLine(FreeFileNumber, txtBaseTangentKnownP.Text)
		WriteLine(FreeFileNumber, txtKnownTeethSpannedP.Text)

		WriteLine(FreeFileNumber, txtDia1P.Text)
		WriteLine(FreeFileNumber, txtDia2P.Text)
		WriteLine(FreeFileNumber, txtHCRAddendumP.Text)

		WriteLine(FreeFileNumber, txtPartNumberG.Text)
		WriteLine(FreeFileNumber, txtNTeethG.Text)
		WriteLine(FreeFileNumber, txtFaceWidthG.Text)
		WriteLine(FreeFileNumber, txtCrownMinG.Text)
		WriteLine(FreeFileNumber, txtCrownMaxG.Text)
		WriteLine(FreeFileNumber, txtSpecifiedProfileShiftG.Text)
		WriteLine(FreeFileNumber, txtInspectionBallDiameterG.Text)
		WriteLine(FreeFileNumber, txtInspTeethSpannedG.Text)

		WriteLine(FreeFileNumber, txtBallDiaKnownG.Text)
		WriteLine(FreeFileNumber, txtDimensionOverPinsExistingG.Text)
		WriteLine(FreeFileNumber, txtBaseTangentKnownG.Text)
		WriteLine(FreeFileNumber, txtKnownTeethSpannedG.Text)
		WriteLine(FreeFileNumber, txtDia1G.Text)
		WriteLine(FreeFileNumber, txtDia2G.Text)
		WriteLine(FreeFileNumber, txtHCRAddendumG.Text)

		WriteLine(FreeFileNumber, txtPressureAngleMin.Text)
		WriteLine(FreeFileNumber, txtPressureAngleSec.Text)

		WriteLine(FreeFileNumber, rbBacklashBC.Checked)
		WriteLine(FreeFileNumber, rbBacklashCD.Checked)
		WriteLine(FreeFileNumber, rbBacklashD.Checked)
		WriteLine(FreeFileNumber, rbBacklashF.Checked)
		WriteLine(FreeFileNumber, rbBacklashG.Checked)
		WriteLine(FreeFileNumber, rbBacklashStandard.Checked)
		WriteLine(FreeFileNumber, rbBacklashReduced.Checked)
		WriteLine(FreeFileNumber, rbBacklashSpecial.Checked)
		WriteLine(FreeFileNumber, txtSpecialBklashMin.Text)
		WriteLine(FreeFileNumber, txtSpecialBklashMax.Text)

		' The constant strings "1" to "5" fill trailing slots in the layout and carry no form
		' data.
		WriteLine(FreeFileNumber, "1")
		WriteLine(FreeFileNumber, "2")
		WriteLine(FreeFileNumber, "3")
		WriteLine(FreeFileNumber, "4")
		WriteLine(FreeFileNumber, "5")

		FileClose(FreeFileNumber)
	End Sub

	''' <summary>
	''' Runs whenever the button toggles, but only acts when it becomes checked.
	''' </summary>
	Private Sub optModule_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbModule.CheckedChanged
		If rbModule.Checked Then

			' Module is a metric quantity, so the unit system is switched to metric before any
			' value is derived.
			rbMetric.Checked = True

			GModule = SharedSubroutines.Value(txtModule.Text, "")

			' Keeps prompting while the module does not parse to a positive number. InputBox
			' returns an empty string on Cancel, which exits and leaves the option checked without
			' recomputing. Each assignment to txtModule.Text fires txtModule_TextChanged, which
			' already recomputes because rbModule is checked.
			Do While GModule <= 0
				TxtIn = InputBox("Enter Module", "Input Data Check", "5")
				If Len(TxtIn) <= 0 Then
					Exit Sub
				End If
				txtModule.Text = TxtIn
				GModule = SharedSubroutines.Value(TxtIn, "")
			Loop

			' Covers the case where the existing text was already positive, so the loop never ran
			' and no TextChanged fired.
			GModuleChosen()
		End If

	End Sub

	Private Sub txtModule_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtModule.TextChanged

		If rbModule.Checked Then
			GModuleChosen()
		End If

	End Sub

	''' <summary>
	''' Derives the other pitch fields from the module, then sets the UI for module entry. Example:
	''' module 5 gives diametral pitch 25.4/5 = "5.08". With a helix angle of 15° 30' 0" the angle
	''' is ((0/60 + 30)/60 + 15) = 15.5 degrees, converted to radians. At a zero helix angle the
	''' circular pitch is π·5 = "15.708" mm and 15.708/25.4 = "0.6184" in.
	''' </summary>
	Private Sub GModuleChosen()
		Dim HelixAngleChosen As Double

		Dim mod_ As Double = SharedSubroutines.Value(txtModule.Text, "")

		' Diametral pitch is cleared rather than divided by a zero or negative module.
		If mod_ > 0 Then
			txtDiametralPitch.Text = Format(25.4 / mod_, "0.0##")
		Else
			txtDiametralPitch.Text = ""
		End If
		HelixAngleChosen = SharedSubroutines.Value(txtHelixAngleSec.Text, "") / 60
		HelixAngleChosen = (HelixAngleChosen + SharedSubroutines.Value(txtHelixAngleMin.Text, "")) / 60

		HelixAngleChosen = (HelixAngleChosen + SharedSubroutines.Value(txtHelixAngleDeg.Text, "")) * (PI / 180)

		' The circular pitch here is measured in the transverse plane, which is why the module is
		' divided by the cosine of the helix angle. With a non-positive module the result is 0 or
		' negative and is still shown.
		Dim circPitch As Double = PI * mod_ / Cos(HelixAngleChosen)

		txtCircularPitchMM.Text = Format(circPitch, "0.0###")
		txtCircularPitchIN.Text = Format(circPitch / 25.4, "0.0###")

		' Only the module box stays editable; the other pitch boxes are outputs in this mode.
		txtModule.Enabled = True
		txtDiametralPitch.Enabled = False
		txtDiametralPitchStub.Text = ""
		txtDiametralPitchStub.Visible = False
		lblSlash.Visible = False
		txtCircularPitchIN.Enabled = False
		txtCircularPitchMM.Enabled = False

		rbDIN3963.Enabled = True
		rbISOStandards.Enabled = True
		' Metric pitch entry allows only the DIN and ISO standards. A checked AGMA choice is moved
		' to ISO so that no disabled button stays selected.
		rbAGMA2000.Enabled = False
		rbAGMA2015.Enabled = False
		If (rbAGMA2000.Checked Or rbAGMA2015.Checked) Then
			rbISOStandards.Checked = True
		End If

		' The quality list is refreshed only after the standard selection has been settled.
		Call SetQualityList()

		' If none of the metric backlash options is selected (for example, after coming from the
		' English set), CD becomes the default.
		If Not (rbBacklashBC.Checked Or rbBacklashCD.Checked Or rbBacklashD.Checked Or rbBacklashF.Checked Or rbBacklashG.Checked Or rbBacklashSpecial.Checked) Then
			rbBacklashCD.Checked = True
		End If

		Call SetToMetric()

	End Sub
	Private Sub optDiametralPitch_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbDiametralPitch.CheckedChanged

		If rbDiametralPitch.Checked Then

			' Diametral pitch is an English quantity, so English units are selected first. The
			' prompt loop works the same way as the module handler.
			rbEnglish.Checked = True

			Dim DP As Double = SharedSubroutines.Value(txtDiametralPitch.Text, "")

			Do While DP <= 0
				TxtIn = InputBox("Enter Diametral Pitch", "Input Data Check", "6")
				If Len(TxtIn) <= 0 Then
					Exit Sub
				End If
				txtDiametralPitch.Text = TxtIn
				DP = SharedSubroutines.Value(TxtIn, "")
			Loop

			DiametralPitchChosen()
		End If

	End Sub

	Private Sub txtDiametralPitch_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDiametralPitch.TextChanged

		If rbDiametralPitch.Checked Then
			DiametralPitchChosen()
		End If
	End Sub

	''' <summary>
	''' Converts diametral pitch to module and circular pitch. Example: a diametral pitch of 6 gives
	''' module 25.4/6 = 4.2333, shown as "4.233". At a zero helix angle the circular pitch is
	''' π·4.2333 = "13.2994" mm and "0.5236" in. When the pitch is not positive, all three derived
	''' boxes are cleared.
	''' </summary>
	Private Sub DiametralPitchChosen()
		Dim DP As Double = SharedSubroutines.Value(txtDiametralPitch.Text, "")

		Dim HelixAngleChosen As Double = SharedSubroutines.Value(txtHelixAngleSec.Text, "") / 60
		HelixAngleChosen = (HelixAngleChosen + SharedSubroutines.Value(txtHelixAngleMin.Text, "")) / 60

		HelixAngleChosen = (HelixAngleChosen + SharedSubroutines.Value(txtHelixAngleDeg.Text, "")) * (PI / 180)

		If DP > 0 Then
			' GModule is the shared module value, so it is updated here as well as being written
			' into the text box.
			GModule = 25.4 / DP
			txtModule.Text = Format(GModule, "0.0##")
			txtCircularPitchMM.Text = Format(PI * GModule / Cos(HelixAngleChosen), "0.0###")
			txtCircularPitchIN.Text = Format(PI * GModule / Cos(HelixAngleChosen) / 25.4, "0.0###")
		Else
			txtModule.Text = ""
			txtCircularPitchMM.Text = ""
			txtCircularPitchIN.Text = ""
		End If

		txtModule.Enabled = False
		txtDiametralPitch.Enabled = True
		' The stub pitch box and its slash are shown only in diametral-pitch mode. The other modes
		' also clear the stub text.
		txtDiametralPitchStub.Visible = True
		lblSlash.Visible = True
		txtCircularPitchIN.Enabled = False
		txtCircularPitchMM.Enabled = False

		' English entry allows only the AGMA standards, and a checked DIN or ISO choice is moved
		' to AGMA 2000.
		rbDIN3963.Enabled = False
		rbISOStandards.Enabled = False
		rbAGMA2000.Enabled = True
		rbAGMA2015.Enabled = True
		If (rbDIN3963.Checked Or rbISOStandards.Checked) Then
			rbAGMA2000.Checked = True
		End If

		Call SetQualityList()

		' Only standard, reduced or special backlash applies here, and standard is the fallback.
		If Not (rbBacklashStandard.Checked Or rbBacklashReduced.Checked Or rbBacklashSpecial.Checked) Then
			rbBacklashStandard.Checked = True
		End If

		Call SetToEnglish()

	End Sub
	Private Sub optCircularPitchMm_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbCircularPitchMm.CheckedChanged

		If rbCircularPitchMm.Checked Then

			' Circular pitch in mm uses metric units. The prompt loop and cancel behaviour work
			' the same way as the module handler.
			rbMetric.Checked = True

			Dim CP As Double = SharedSubroutines.Value(txtCircularPitchMM.Text, "")

			Do While CP <= 0
				TxtIn = InputBox("Enter Circular Pitch in mm", "Input Data Check", "6")
				If Len(TxtIn) <= 0 Then
					Exit Sub
				End If
				txtCircularPitchMM.Text = TxtIn
				CP = SharedSubroutines.Value(TxtIn, "")
			Loop

			Call CircularPitchMMChosen()
		End If
	End Sub

	Private Sub txtCircularPitchMM_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCircularPitchMM.TextChanged

		If rbCircularPitchMm.Checked Then
			CircularPitchMMChosen()
		End If

	End Sub
	''' <summary>
	''' Inverts the circular-pitch relation to get the module: module = CP·cos(helix)/π. Example: CP
	''' 6 mm at a zero helix angle gives 6/π = 1.90986, shown as "1.91", and diametral pitch
	''' 25.4·π/6 = "13.299".
	''' </summary>
	Private Sub CircularPitchMMChosen()
		Dim CP As Double = SharedSubroutines.Value(txtCircularPitchMM.Text, "")

		Dim HelixAngleChosen As Double = SharedSubroutines.Value(txtHelixAngleSec.Text, "") / 60
		HelixAngleChosen = (HelixAngleChosen + SharedSubroutines.Value(txtHelixAngleMin.Text, "")) / 60

		HelixAngleChosen = (HelixAngleChosen + SharedSubroutines.Value(txtHelixAngleDeg.Text, "")) * (PI / 180)

		' The module is written without a guard, so a zero pitch gives module 0. Only the
		' diametral pitch is guarded below, because it divides by CP.
		GModule = CP * Cos(HelixAngleChosen) / PI
		txtModule.Text = Format(GModule, "0.0##")

		txtCircularPitchIN.Text = Format(CP / 25.4, "0.0###")

		If CP > 0 Then
			txtDiametralPitch.Text = Format(25.4 * PI / (CP * Cos(HelixAngleChosen)), "0.0##")
		Else
			txtDiametralPitch.Text = ""
		End If

		txtModule.Enabled = False
		txtDiametralPitch.Enabled = False
		txtDiametralPitchStub.Text = ""
		txtDiametralPitchStub.Visible = False
		lblSlash.Visible = False
		txtCircularPitchIN.Enabled = False
		' Only the mm box stays editable; module, diametral pitch and inch pitch become outputs.
		txtCircularPitchMM.Enabled = True

		' Standard and backlash defaults follow the same metric rules as GModuleChosen.
		rbDIN3963.Enabled = True
		rbISOStandards.Enabled = True
		rbAGMA2000.Enabled = False
		rbAGMA2015.Enabled = False
		If (rbAGMA2000.Checked Or rbAGMA2015.Checked) Then
			rbISOStandards.Checked = True
		End If

		Call SetQualityList()

		If Not (rbBacklashBC.Checked Or rbBacklashCD.Checked Or rbBacklashD.Checked Or rbBacklashF.Checked Or rbBacklashG.Checked Or rbBacklashSpecial.Checked) Then
			rbBacklashCD.Checked = True
		End If

		Call SetToMetric()

	End Sub

	Private Sub optCircularPitchIn_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbCircularPitchIn.CheckedChanged

		If rbCircularPitchIn.Checked Then
			' Inch circular pitch uses English units. The prompt loop works like the other option
			' handlers.
			rbEnglish.Checked = True

			Dim CP As Double = SharedSubroutines.Value(txtCircularPitchIN.Text, "")

			Do While CP <= 0
				TxtIn = InputBox("Enter Circular Pitch in in", "Input Data Check", "6")
				If Len(TxtIn) <= 0 Then
					Exit Sub
				End If
				txtCircularPitchIN.Text = TxtIn
				CP = SharedSubroutines.Value(TxtIn, "")
			Loop

			' A DIN or ISO choice is switched to AGMA 2000 before CircularPitchInChosen runs.
			If rbDIN3963.Checked Or rbISOStandards.Checked Then
				rbAGMA2000.Checked = True
			End If

			Call CircularPitchInChosen()
		End If

	End Sub
	''' <summary>
	''' Recomputes only in inch circular-pitch mode, so the derived values the other modes write
	''' into this box do not trigger it.
	''' </summary>
	Private Sub txtCircularPitchIN_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCircularPitchIN.TextChanged

		If rbCircularPitchIn.Checked Then
			Call CircularPitchInChosen()
		End If

	End Sub

End Class
