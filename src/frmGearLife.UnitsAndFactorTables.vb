' Manages the gear-life form's unit toggle, keeps module and diametral pitch in step, clears the
' screen, tests load sharing, and runs two batch test drivers. The English and Metric radio
' buttons rescale the displayed length and power boxes in place through SetToEnglish and
' SetToMetric, using 25.4 mm per inch and PowerConst. LShare turns a metric GearDesc into inch and
' hp units and compares a sine-projected length against an allowance that depends on load per inch
' of face. Both test buttons set the form's boxes and radio buttons and then call
' btnCalculate_Click over and over, with ProjectParameters.SuppressPrint raised for the run, and
' they append each result to a text file.
Partial Public Class frmGearLife
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' CheckedChanged fires for the button being unchecked as well as the one being checked, so
    ''' testing Checked makes only the newly chosen unit run a conversion. While
    ''' RestoreAnalysisScreen is True, no conversion runs and the box values stay as loaded.
    ''' </summary>
    Private Sub rbEnglish_CheckedChanged(sender As Object, e As EventArgs) Handles rbEnglish.CheckedChanged
        'converts values on screen to English units 
        If rbEnglish.Checked And RestoreAnalysisScreen = False Then SetToEnglish()
    End Sub
    Private Sub rbMetric_CheckedChanged(sender As Object, e As EventArgs) Handles rbMetric.CheckedChanged
        'convert value on screen to Metric 
        If rbMetric.Checked And RestoreAnalysisScreen = False Then SetToMetric()
    End Sub
    ''' <summary>
    ''' Rewrites each box from its own displayed text, so the precision of a result is limited by
    ''' the format strings used on the previous toggle. For example, 100 mm becomes 3.937 in.
    ''' </summary>
    Private Sub SetToEnglish()

        lblFaceWidth.Text = "Face Width [in]"
        lblCD.Text = "Non-standard Center Distance [in]"
        gbCutterTipRadius.Text = "Cutter Tip Radius [in]"
        lblPower.Text = "Power[HP]"
        gbStressNrPinion.Text = "Stress Numbers Lbf/in^2"
        gbStressNrGear.Text = "Stress Numbers Lbf/in^2"
        lblElasticModulusP.Text = "Modulus of Elasticity [lbf/in^2]"
        lblElasticModulusG.Text = "Modulus of Elasticity [lbf/in^2]"

        Dim Cf_in As Double = 1 / 25.4
        ' The kW value is multiplied by PowerConst to give hp, and SetToMetric divides by it.
        ' LShare uses the same constant to get PowerHp from PGParms.P.
        Dim Cf_hp = PowerConst

        txtFaceWidth.Text = Format(Value(txtFaceWidth.Text, "") * Cf_in, "0.####") ' Face Width [in]
        txtConeDist.Text = Format(Value(txtConeDist.Text, "") * Cf_in, "0.###")
        txtCutterTipRadPinion.Text = Format(Value(txtCutterTipRadPinion.Text, "") * Cf_in, "0.####")
        txtCutterTipRadGear.Text = Format(Value(txtCutterTipRadGear.Text, "") * Cf_in, "0.####")
        txtToothThinning.Text = Format(Value(txtToothThinning.Text, "") * Cf_in, "0.####")
        txtPower.Text = Format(Value(txtPower.Text, "") * Cf_hp, "0.###")

        ' These calls come after the length and power boxes have been rewritten in the new units.
        ConvertMaterialPropertiesPinion()
        ConvertMaterialPropertiesGear()
        SetQualityListLife()
        SetBackgroundColors()
    End Sub
    ''' <summary>
    ''' Mirrors SetToEnglish with 25.4 as a multiplier. The cutter tip radii and tooth thinning use
    ''' "0.000", so 0.0394 in becomes 1.001 mm.
    ''' </summary>
    Private Sub SetToMetric()

        lblFaceWidth.Text = "Face Width [mm]"
        lblCD.Text = "Non-standard Center Distance [mm]"
        gbCutterTipRadius.Text = "Cutter Tip Radius [mm]"
        lblPower.Text = "Power[kW]"
        gbStressNrPinion.Text = "Stress Numbers [N/mm^2]"
        gbStressNrGear.Text = "Stress Numbers [N/mm^2]"
        lblElasticModulusP.Text = "Modulus of Elasticity [N/mm^2]"
        lblElasticModulusG.Text = "Modulus of Elasticity [N/mm^2]"

        Dim Cf_mm As Double = 25.4

        txtFaceWidth.Text = Format(Value(txtFaceWidth.Text, "") * Cf_mm, "0.###")
        txtConeDist.Text = Format(Value(txtConeDist.Text, "") * Cf_mm, "0.###")
        txtCutterTipRadPinion.Text = Format(Value(txtCutterTipRadPinion.Text, "") * Cf_mm, "0.000")
        txtCutterTipRadGear.Text = Format(Value(txtCutterTipRadGear.Text, "") * Cf_mm, "0.000")
        txtToothThinning.Text = Format(Value(txtToothThinning.Text, "") * Cf_mm, "0.000")
        txtPower.Text = Format(Value(txtPower.Text, "") / PowerConst, "0.###")

        ConvertMaterialPropertiesPinion()
        ConvertMaterialPropertiesGear()
        SetQualityListLife()
        SetBackgroundColors()
    End Sub
    ''' <summary>
    ''' Returns True when Lp does not exceed C2s, otherwise False. Inputs are metric and are turned
    ''' into inch units here: DP = 25.4 / module (module 5 gives 5.08), face width in inches, power
    ''' in hp.
    ''' </summary>
    Private Function LShare(ByVal PGParms As ProjectParameters.GearDesc) As Boolean

        Dim b, DP, PL, n, PowerHp, Lp, alphaN, Vp, PinionTeeth As Double
        Dim Zp, e As Integer
        Zp = PGParms.Z1 : DP = 25.4 / PGParms.mn_Module
        alphaN = PGParms.alpha_N * (Math.PI / 180.0)
        ' e is 17 minus the quality number. Quality 10 gives e = 7, so the factor 1.4 ^ (8 - e)
        ' comes to 1.4.
        b = PGParms.b / 25.4 : e = 17 - PGParms.Quality
        ' Dividing dw1 by 25.4 gives inches and dividing by 12 gives feet, so Vp is pi times the
        ' pitch diameter in feet times omega1.
        PowerHp = PGParms.P * PowerConst : Vp = PGParms.dw1 * PGParms.omega1 * Math.PI / (12.0 * 25.4)  'Vp = pitchline velocity ft/min
        PinionTeeth = Zp
        Dim C2s, Cp As Double

        ' Example: DP = 5.08 gives Cp = 5.0337 * 0.7059 - 0.5153 = 3.038.
        Cp = 5.0337 * Math.Log10(DP) - 0.5153
        ' PinionTeeth is Zp as a Double. Up to 20.2 teeth the formula uses 20.2 in place of the
        ' count, and it adds a correction term when DP is 20 or more.
        If (PinionTeeth <= 20.2) And (DP >= 20) Then
            PL = 15.0 * ((20.2 / DP) ^ (0.24 * DP ^ -0.15) * 1.16 ^ (10 - Cp) * 1.4 ^ (8 - e)) - 0.075 * (20 - DP) * (20 - PinionTeeth) / DP
        ElseIf (PinionTeeth <= 20.2) And (DP < 20) Then
            PL = 15.0 * ((20.2 / DP) ^ (0.24 * DP ^ -0.15)) * 1.16 ^ (10 - Cp) * 1.4 ^ (8 - e)
        Else
            PL = 14.5 * ((PinionTeeth / DP) ^ (0.24 * DP ^ -0.15)) * 1.16 ^ (10 - Cp) * 1.4 ^ (8 - e)
        End If
        PL = PL / 10000.0 ' Scale max PL to in. of contact for pitch line
        ' Only the share of PL along the normal pressure angle, sin(alphaN), is compared with C2s.
        Lp = PL * Math.Sin(alphaN)
        Dim Temp As Double
        ' 33000 ft·lbf/min per hp turns power and pitchline speed into tangential load in lbf. For
        ' example, 10 hp at Vp = 1000 gives 330 lbf, and with b = 1 in this makes n = 330 / 500 =
        ' 0.66.
        Temp = 33000 * PowerHp / Vp
        n = Temp / b
        n = n / 500.0
        If n > 16.0 Then n = 16.0 'n=number of half cycles of load reversals per second
        ' At the cap n = 16 with PinionTeeth = 15 this gives C2s = 0.00419 in.
        C2s = 0.0000823529 + 0.000331404 * n - 0.00000464896 * n ^ 2
        ' Scales the allowance for tooth count. It is unchanged at 15 teeth, and at 30 teeth it is
        ' multiplied by 0.5 ^ 0.6 = 0.66.
        C2s = C2s * (15.0 / PinionTeeth) ^ 0.6
        If Lp > C2s Then Return False Else Return True
    End Function

    Private Sub btnClearScreen_Click(sender As Object, e As EventArgs) Handles btnClearScreen.Click

        ' The radio buttons are reset before the boxes are cleared. If English was active,
        ' checking rbMetric runs SetToMetric on the current values first, and those values are
        ' then cleared below.
        rbModule.Checked = True
        rbSFStandard.Checked = True
        rbFailRate100.Checked = True
        rbMetric.Checked = True
        rbSpur.Checked = True
        rbTip.Checked = True
        rbExternal.Checked = True
        chkFactors.Checked = False
        chkShavedPinion.Checked = False
        ChkShavedGear.Checked = False
        chkCrowned.Checked = False

        txtName.Text = ""
        txtCalculationId.Text = ""
        txtSpeed.Text = ""
        txtNrOfTeethPinion.Text = ""
        txtProfileShiftPinion.Text = ""
        txtPressureAngleDeg.Text = "" : txtPressureAngleMin.Text = "" : txtPressureAngleSec.Text = ""
        txtHelixAngleDeg.Text = "" : txtHelixAngleMin.Text = "" : txtHelixAngleSec.Text = ""
        txtNrOfTeethGear.Text = ""
        txtProfileShiftGear.Text = ""
        txtFaceWidth.Text = ""
        ' With rbModule already checked, clearing txtModule runs txtModule_TextChanged, which
        ' rewrites txtDP. The txtDP_TextChanged handler does nothing while rbDP is unchecked, so
        ' clearing txtDP next cannot echo back into txtModule.
        txtModule.Text = ""
        txtDP.Text = ""
        txtDPStub.Text = ""
        txtPower.Text = ""
        txtCD.Text = ""
        txtCutterTipRadPinion.Text = ""
        txtCutterTipRadGear.Text = ""
        txtSafeSpecial_Bending.Text = ""
        txtShaftAngDeg.Text = "" : txtShaftAngMin.Text = "" : txtShaftAngSec.Text = ""
        txtSpiralAngleDeg.Text = "" : txtSpiralAngleMin.Text = ""
        txtServiceFactorBend.Text = ""
        txtWholeDepthFactor.Text = ""
        txtToothThinning.Text = ""
        ' An index of -1 leaves the material and quality combo boxes with no selection.
        cmbMaterialPinion.SelectedIndex = -1 : cmbMaterialGear.SelectedIndex = -1
        cmbQuality.SelectedIndex = -1

    End Sub
    ''' <summary>
    ''' Derives diametral pitch from the module only while the module is the chosen input. For
    ''' example, module 2.5 gives 25.4 / 2.5 = 10.16. Because txtDP_TextChanged acts only when rbDP
    ''' is checked, this write does not feed back into txtModule.
    ''' </summary>
    Private Sub txtModule_TextChanged(sender As Object, e As EventArgs) Handles txtModule.TextChanged
        Dim S As String
        Dim ModuleValue As Double
        If rbModule.Checked Then
            S = ""
            ModuleValue = Value(txtModule.Text, S)
            ' A zero or negative module leaves the DP box empty rather than dividing by it.
            If ModuleValue > 0.0# Then
                txtDP.Text = Format(25.4 / ModuleValue, "0.####")
            Else
                txtDP.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Inverse of txtModule_TextChanged and guarded by rbDP. For example, DP 5.08 gives module 5.
    ''' </summary>
    Private Sub txtDP_TextChanged(sender As Object, e As EventArgs) Handles txtDP.TextChanged
        Dim S As String
        Dim DPValue As Double
        If rbDP.Checked Then
            S = ""
            DPValue = Value(txtDP.Text, S)
            If DPValue > 0.0# Then
                txtModule.Text = Format(25.4 / DPValue, "0.####")
            Else
                txtModule.Text = ""
            End If
        End If
    End Sub

    Private Sub btmIntExtTest_Click(sender As Object, e As EventArgs) Handles btmIntExtTest.Click

        Dim A As Integer, B1 As Double
        Dim FNAME As String
        Dim PressureAngles() As String
        Dim HelixAngles() As String
        Dim F As Boolean
        Dim mnTest As Double
        FNAME = "C:\Evneto\Temp\EI_Test_" + ProjectParameters.CurrentDate + ".txt"
        PressureAngles = New String() {"14.5", "20", "25"}
        HelixAngles = New String() {"0", "10", "15", "20", "25", "30"}

        ' SuppressPrint stays raised for the whole batch and is lowered again at the end of the
        ' sub.
        ProjectParameters.SuppressPrint = True

        EITest = True : F = True
        mnTest = Val(txtModule.Text)
        ' Tooth thinning and cutter tip radius are scaled from the module on screen. Module 4
        ' gives 0.192 and 1.
        txtToothThinning.Text = Format(0.048 * mnTest, "0.####") : txtCutterTipRadPinion.Text = Format(0.25 * mnTest, "0.###") : txtCutterTipRadGear.Text = Format(0.25 * mnTest, "0.###")
        txtPower.Text = "10" : txtSpeed.Text = "1000"
        txtFaceWidth.Text = "100"
        ' J runs only once, with index 1, so only the "20" pressure angle is tested.
        For J As Integer = 1 To 1
            txtPressureAngleDeg.Text = PressureAngles(J)
            ' Step 5 picks helix indexes 0 and 5, which are "0" (spur) and "30" (helical).
            For B As Integer = 0 To 5 Step 5
                txtHelixAngleDeg.Text = HelixAngles(B)
                B1 = Val(txtHelixAngleDeg.Text)
                If B1 > 0.0# Then rbHelical.Checked = True Else rbSpur.Checked = True
                For K As Integer = 0 To 2
                    Select Case K
                        Case 0
                            txtNrOfTeethPinion.Text = "25" : txtNrOfTeethGear.Text = "45"
                        Case 1
                            txtNrOfTeethPinion.Text = "35" : txtNrOfTeethGear.Text = "80"
                        Case 2
                            txtNrOfTeethPinion.Text = "75" : txtNrOfTeethGear.Text = "150"
                    End Select
                    For L As Integer = 0 To 2
                        Select Case L
                            Case 0
                                txtProfileShiftPinion.Text = "0.0" : txtProfileShiftGear.Text = "0.0"
                            Case 1
                                txtProfileShiftPinion.Text = "0.25" : txtProfileShiftGear.Text = "0.25"
                            Case 2
                                txtProfileShiftPinion.Text = "-0.50" : txtProfileShiftGear.Text = "-0.75"
                        End Select

                        ' Each combination is calculated once as external and once as internal.
                        ' Over 2 helix angles, 3 tooth pairs and 3 shift pairs this makes 36 calls
                        ' to btnCalculate_Click.
                        For A = 0 To 1
                            If A = 0 Then rbExternal.Checked = True Else rbInternal.Checked = True
                            Call btnCalculate_Click(Nothing, Nothing)
                            ' F lets the IntExtTestHeading into the report only after the first
                            ' calculation; afterwards IntExtTestHeading is cleared on every pass. Each
                            ' IntExtTestValues result is appended to the dated file and cleared, so a second
                            ' run on the same day adds to the same file.
                            If F Then ProjectParameters.IntExtTestHeading = ProjectParameters.IntExtTestHeading + ControlChars.CrLf : My.Computer.FileSystem.WriteAllText(FNAME, ProjectParameters.IntExtTestHeading, True) : F = False
                            ProjectParameters.IntExtTestHeading = ""
                            ProjectParameters.IntExtTestValues = ProjectParameters.IntExtTestValues + ControlChars.CrLf : My.Computer.FileSystem.WriteAllText(FNAME, ProjectParameters.IntExtTestValues, True) : ProjectParameters.IntExtTestValues = ""
                        Next A
                    Next L
                    ' This line break is left in IntExtTestValues after each tooth-pair group and
                    ' goes out with the next append at the write above.
                    ProjectParameters.IntExtTestValues = ProjectParameters.IntExtTestValues + ControlChars.CrLf
                Next K
            Next B
        Next J
        ' Clears the values the test wrote and restores the external gear type before the flags
        ' are lowered.
        txtPower.Text = "" : txtSpeed.Text = "" : txtProfileShiftPinion.Text = "" : txtProfileShiftGear.Text = ""
        rbExternal.Checked = True
        ProjectParameters.SuppressPrint = False : EITest = False

    End Sub

    Private Sub btnCylIJTest_Click(sender As Object, e As EventArgs) Handles btnCylIJTest.Click

        ProjectParameters.SuppressPrint = True

        Dim A As Integer, HA_Temp, PA, PA2, Tk As Double
        Dim HelixAngleSteps(), PressureAngleSteps() As Double, MinPinionTeeth(), PinionTeeth(), Pinz() As Integer

        ' txtModule is set to "1" here and then overwritten with "5" below. Because rbModule is
        ' checked, each write also refreshes txtDP.
        rbModule.Checked = True : txtModule.Text = "1" : rbExternal.Checked = True : txtSpeed.Text = "1000" : txtPower.Text = "0.01"
        cmbMaterialPinion.SelectedIndex = 1 : cmbMaterialGear.SelectedIndex = 1 : rbExternal.Checked = True
        txtToothThinning.Text = "0.0" : txtProfileShiftPinion.Text = "0.0" : txtProfileShiftGear.Text = "0.0"

        txtModule.Text = "5"
        ' mn is set from PGParms.mn_Module and scales tooth thinning (0.048 * 5 = 0.24) and,
        ' later, the cutter tip radius.
        PGParms.mn_Module = Val(txtModule.Text) : mn = PGParms.mn_Module
        txtToothThinning.Text = Format(0.048 * mn, "0.####")
        PressureAngleSteps = New Double() {14.5, 14.5, 14.5, 14.5, 14.5, 14.5, 14.5, 14.5, 14.5, 14.5, 14.5,
        14.5, 14.5, 14.5, 14.5, 14.5, 14.5, 14.5, 14.5, 14.5, 14.5,
        20, 20, 20, 20, 20, 20, 20, 20, 20, 20, 20, 20, 20, 20, 20, 20, 20, 20, 20, 20, 20,
        25, 25, 25, 25, 25, 25, 25, 25, 25, 25, 25, 25, 25, 25, 25, 25, 25, 25, 25, 25, 25}

        ' Holds 63 entries, one per pressure angle, helix angle and profile shift combination,
        ' indexed by A. Within a pressure angle, entry B * 3 + P belongs to helix index B and
        ' shift index P.
        MinPinionTeeth = New Integer() {35, 24, 21, 35, 24, 21, 35, 24, 17, 35, 24, 17, 35, 21, 17,
        24, 21, 14, 24, 17, 12, 21, 17, 14, 21, 14, 14, 21, 14, 12, 17, 14, 12, 17, 12, 12,
        14, 12, 12, 14, 12, 12, 14, 12, 21, 14, 12, 21, 14, 12, 21, 14, 12, 17, 12, 12,
        17, 12, 12, 14, 12, 12, 12}

        ' HelixAngleSteps (7 entries) and ProfileShift (3 entries) must keep giving 7 x 3 = 21 steps per
        ' pressure angle, or A falls out of step with PressureAngleSteps and MinPinionTeeth. HelixAngleSteps
        ' starts with two zeros, so the spur case runs twice, each time with its own
        ' MinPinionTeeth minimum.
        HelixAngleSteps = New Double() {0.0, 0.0, 10.0, 15.0, 20.0, 25.0, 30.0}

        ' Eight tooth counts are used for both pinion and gear, which gives up to 8 x 8 pairings
        ' per block before the filters below.
        PinionTeeth = New Integer() {12, 14, 17, 21, 26, 35, 55, 135}
        Pinz = New Integer() {12, 14, 17, 21, 26, 35, 55, 135}
        Dim ProfileShift() As Double = New Double() {0.0, 0.25, 0.5}

        ' FreeFile supplies an unused file number, which is kept in ProjectParameters.FileIj so
        ' the same handle can be closed and reopened for each row.
        ProjectParameters.FileIj = FreeFile() : FileOpen(ProjectParameters.FileIj, ProjectParameters.FilePathIJ, OpenMode.Append)
        PrintLine(ProjectParameters.FileIj, "Start IJ Calculation for Ansi/Agma 908B89  " + ProjectParameters.CurrentDate)

        ' Column headings match the row layout built after each calculation. L holds the H or T
        ' flag for GearType 1.
        ProjectParameters.Dstr = "PA".PadLeft(3) + "HA".PadLeft(6) + "Ps Pin".PadLeft(7) + "PS G".PadLeft(7) + "L".PadLeft(3) + "Pt".PadLeft(4) +
               "Gt".PadLeft(4) + "ZI".PadLeft(8) + "YJ".PadLeft(8) + "YJ".PadLeft(8)
        PrintLine(ProjectParameters.FileIj, ProjectParameters.Dstr)

        ' With A = 0 the first heading reads "Page 20".
        A = 0 : ProjectParameters.Dstr = "Page " + Format(20.0 + A / 2.0, "0") : PrintLine(ProjectParameters.FileIj, ProjectParameters.Dstr)
        ' Each pass of this loop advances A by 21 (7 helix angles times 3 profile shifts), so only
        ' the first three passes run, starting at A = 0, 21 and 42. The guard below skips the
        ' rest, which is why PressureAngleSteps repeats each pressure angle 21 times.
        For K As Integer = 0 To PressureAngleSteps.GetUpperBound(0)
            If A <= MinPinionTeeth.GetUpperBound(0) Then
                PA = PressureAngleSteps(A)
                txtPressureAngleDeg.Text = Format(PA, "0.0") : PA2 = PA
                Select Case PA2
                    Case Is <= 14.5
                        ' The cutter tip radius depends on the pressure angle. With mn = 5 it is
                        ' 0.785 at 14.5 degrees, 1.25 at 20 and 1.35 at 25.
                        Tk = 0.157 * mn
                    Case Is <= 20
                        Tk = 0.25 * mn
                    Case Else
                        Tk = 0.27 * mn
                End Select
                txtCutterTipRadPinion.Text = Format(Tk, "0.###")
                txtCutterTipRadGear.Text = txtCutterTipRadPinion.Text

                For B As Integer = 0 To HelixAngleSteps.GetUpperBound(0)
                    txtHelixAngleDeg.Text = Format(HelixAngleSteps(B), "0.0")
                    HA_Temp = HelixAngleSteps(B)
                    If HA_Temp > 0.0 Then
                        rbHelical.Checked = True
                        ' For helical cases the face width is 2 * pi / sin(helix). At 30 degrees
                        ' this gives 12.566.
                        txtFaceWidth.Text = Format(2 * Math.PI / Math.Sin(HA_Temp * Math.PI / 180.0), "0.0##")
                    Else
                        rbSpur.Checked = True
                        txtFaceWidth.Text = "100"
                    End If
                    For P As Integer = 0 To ProfileShift.GetUpperBound(0)
                        ' The pinion gets +x and the gear -x, so the two shifts always sum to
                        ' zero.
                        txtProfileShiftPinion.Text = Format(ProfileShift(P), "0.0#")
                        txtProfileShiftGear.Text = Format(-ProfileShift(P), "0.0#")
                        For Z As Integer = 0 To PinionTeeth.GetUpperBound(0)
                            txtNrOfTeethPinion.Text = Format(PinionTeeth(Z), "0")
                            If A <= MinPinionTeeth.GetUpperBound(0) Then
                                For G As Integer = 0 To Pinz.GetUpperBound(0)
                                    txtNrOfTeethGear.Text = Format(Pinz(G), "0")
                                    ' MinPinionTeeth(A) is the smallest pinion tooth count for
                                    ' this pressure angle, helix and shift block. PinionTeeth
                                    ' and Pinz hold the same counts, so the second test keeps only
                                    ' pairs whose gear has at least as many teeth as the pinion.
                                    If PinionTeeth(Z) >= MinPinionTeeth(A) And PinionTeeth(G) >= Pinz(Z) Then
                                        Call btnCalculate_Click(Nothing, Nothing)
                                        ' The row is built from PGParms after the calculation, so
                                        ' it shows the values the calculation used rather than the
                                        ' box text.
                                        ProjectParameters.Dstr = Format(PGParms.alpha_N, "0.0").PadLeft(4).PadRight(5) +
                                           Format(PGParms.beta, "0.##").PadLeft(4).PadRight(5) +
                                           Format(PGParms.ProfileShift1, "0.00").PadLeft(6).PadRight(7) +
                                           Format(PGParms.ProfileShift2, "0.00").PadLeft(6).PadRight(7)

                                        If PGParms.GearType = 1 Then
                                            If PGParms.HPSTC Then
                                                ProjectParameters.Dstr = ProjectParameters.Dstr + " H"
                                            Else
                                                ProjectParameters.Dstr = ProjectParameters.Dstr + " T"
                                            End If
                                        Else
                                            ProjectParameters.Dstr = ProjectParameters.Dstr + "  "
                                        End If
                                        ' Z_I and both YJ entries come from Testfactors as left by
                                        ' the calculation just run, and they fill the ZI and two
                                        ' YJ columns.
                                        ProjectParameters.Dstr = ProjectParameters.Dstr + Format(PGParms.Z1, "0").PadLeft(4).PadRight(4) +
                                                      Format(PGParms.Z2, "0").PadLeft(4).PadRight(5) +
                                                      Format(Testfactors.Z_I, "0.000").PadLeft(7).PadRight(9) +
                                                      Format(Testfactors.YJ(0), "0.00").PadLeft(6).PadRight(9) +
                                                      Format(Testfactors.YJ(1), "0.00").PadLeft(5).PadRight(9)
                                        ' Closing and reopening in append mode after each row puts
                                        ' every row on disk as it is written. Calculate's SaveData
                                        ' has closed FileIj with every other open file.
                                        FileClose(ProjectParameters.FileIj) : FileOpen(ProjectParameters.FileIj, ProjectParameters.FilePathIJ, OpenMode.Append)
                                        PrintLine(ProjectParameters.FileIj, ProjectParameters.Dstr)
                                    End If
                                Next G

                            End If
                        Next Z

                        ' A advances once per profile shift, which is what the 21-entry blocks in
                        ' PressureAngleSteps and MinPinionTeeth rely on.
                        A += 1
                        ' From A = 3 on, which is after the first spur helix entry's three shifts,
                        ' power rises from 0.01 to 10000.0 for all later cases.
                        If A >= 3 Then txtPower.Text = "10000.0"
                        ' Integer division gives the page number. A = 1 gives 20, and A = 2 or 3
                        ' gives 21.
                        ProjectParameters.Dstr = "Page " + Format(20 + A \ 2, "0") : PrintLine(ProjectParameters.FileIj, ProjectParameters.Dstr)
                    Next P

                    ' A blank line separates each helix angle's group of rows.
                    PrintLine(ProjectParameters.FileIj, " ")
                Next B
            End If
        Next K
        FileClose(ProjectParameters.FileIj)

        ' Clears the values the test set, so a later manual calculation does not use them.
        txtSpeed.Text = "" : txtPower.Text = "" : txtToothThinning.Text = "" : txtCutterTipRadPinion.Text = "" : txtCutterTipRadGear.Text = ""

        ProjectParameters.SuppressPrint = False

    End Sub

End Class
