' Sizes a gear pair from the form's inputs when Calculate is pressed. It checks the entries and
' converts them to inch units, picks estimated geometry and stress factors for the gear type, and
' derives the face width times pinion diameter squared that the load, speed, life and material
' require. Spur and helical pairs are then sized from a specified centre distance, a specified
' face width or neither, rounded to a standard or specified pitch, and given profile shifts when
' the centre distance is fixed. Bevel pairs are searched over tooth counts and modules until the
' AGMA rating routines exceed the required power. Each stage writes lines to the temporary print
' file, which the results dialog shows at the end unless RegressionTest is set; PGParms,
' PGMaterial, GearType, FaceWidth and HoursLife are written here and read by the rating routines
' it calls.
Partial Public Class frmGearDesign
    Inherits System.Windows.Forms.Form

#Region "Button - Calculate"

    Private Sub btnCalculate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCalculate.Click
        ' These convert between the degrees used on the form and the radians that Math.Sin,
        ' Math.Cos, Math.Tan and Math.Atan work in; for example, 20 deg becomes about 0.349 rad.
        Const DegToRad As Double = Math.PI / 180
        Const RadToDeg As Double = 180 / Math.PI

        Dim Dspec As Boolean
        Dim CD, ConeDist, SFB As Double
        Dim NTE As Integer
        Dim AP As Double = 2.75 ' Contact load stress application factor
        Dim AA As Double
        ' K is the integer stress-combination factor that each gear type sets below. A positive
        ' test value can replace it before the contact capacity CKS is built from it.
        Dim K As Integer = 0
        Dim TestCK As Integer
        Dim Cycles, DMin, D, N, PitchP As Double
        Dim FWSpec As Boolean
        Dim FDSQ, POPN As Double
        Dim FP As Integer
        ' S holds the pinion and gear cone angles in degrees for bevel pairs. It is sized by the
        ' ReDim just before the design loop.
        Dim S() As Double
        Dim RATIO As Double
        Dim DPS As Integer
        Dim MNPP, P, HelixAng, ZI, J, SpecialJ, CKS, KV As Double
        Dim PadWidth, NM As Integer
        Dim RatioActual As Double
        Dim Ds As Boolean
        Dim POWER, PAPN As Double
        Dim SPM As Double
        Dim QualityNr As Integer
        Dim KM As Double
        Dim JTCount As Integer
        Dim OS, ContStress, BendStress, SFS, ShaftAng, SpiralAng, SFin As Double
        Dim AGMAFacts As AGMAFactors
        Dim SA As String
        Dim KL As Double = 0
        Dim Mspec As Double
        Dim LoopCounter As Integer

        Cycles = 0
        DMin = 0
        D = 0
        N = 0
        PitchP = 0
        FWSpec = False
        FDSQ = 0
        POPN = 0
        RATIO = 0
        DPS = 0
        MNPP = 0
        HelixAng = 0
        POWER = 0
        J = 0
        CKS = 0
        ' NTI(0) and NTI(1) are the pinion and gear tooth counts. Every sizing route writes both,
        ' and the report and result boxes read them at the end.
        Dim NTI(1) As Integer
        PAPN = 0
        SPM = 0
        ' ProfShift holds the pinion and gear profile shifts. Only the specified-centre-distance
        ' route fills them, so every other route reports the zeros left by this Dim.
        Dim ProfShift(1) As Double
        OS = 0
        ShaftAng = 0
        SpiralAng = 0
        AGMAFacts = New AGMAFactors
        ' SJ, SK, SS, SG, SD, SFW, SZI and SYJ store one bevel solution per index, with JTCount as
        ' the number stored. The search records at most one entry for each pinion count from 18 to
        ' 30, so at most 13 of the 16 slots are used.
        Dim SJ(15) As Integer
        Dim SK(15) As Double
        Dim SS(15) As Double
        JTCount = 0
        Dim SG(15) As Double
        Dim SD(15) As Double
        Dim SFW(15) As Double
        Dim SZI(15) As Double
        Dim SYJ(15) As Double

        'Open debug file
        FileDebug = FreeFile()
        ' The debug file is opened and written only when DBG is set. FileDebug still takes a
        ' FreeFile number when it is not.
        If DBG Then FileOpen(FileDebug, FilePathDebug, OpenMode.Output)
        If DBG Then PrintLine(FileDebug, "Start debug design ", CurrentDate)

        ' The current inputs are saved to the SaveForNext file in DataFolder before any check
        ' runs, so entries rejected below are stored as well.
        FileDataName = DataFolder & SaveForNext
        SaveData(FileDataName)

        ' GearType and the text in Dstr follow the checked radio button. If none of the four is
        ' checked, GearType keeps its earlier value and the Case Else below stops the run.
        If rbSpur.Checked = True Then
            GearType = Spur
            Dstr = "Spur"
        ElseIf rbHelical.Checked = True Then
            GearType = Helical
            Dstr = "Helical"
        ElseIf rbBevel.Checked = True Then
            GearType = Bevel
            Dstr = "Bevel"
        ElseIf rbSpiralBevel.Checked = True Then
            GearType = SpiralBevel
            Dstr = "Spiral Bevel"
        End If
        If DBG Then PrintLine(FileDebug, Dstr)

        ' Only one of Zxc or KHmc is set, depending on the gear family. The other keeps whatever
        ' the new AGMAFactors object held.
        If (GearType = Bevel) Or (GearType = SpiralBevel) Then 'Bevel, spiral bevel
            AGMAFacts.Zxc = 1.5
        Else
            AGMAFacts.KHmc = 0.8 'Spur, helical
        End If
        AGMAFacts.YZ = 1 ' Mesh angle factor

        ' Spur and helical pairs read a centre distance, a pitch system and a face width here.
        ' Bevel pairs skip all three and get their sizes from the search later.
        If GearType = Spur Or GearType = Helical Then 'Spur, helical
            If rbCalculateCD.Checked = True Then 'Calculate center distance
                If DBG Then Dstr = "Calculate center distance"
                If DBG Then PrintLine(FileDebug, Dstr)
                AA = 0
                ' When the centre distance is to be calculated, only the standard module series
                ' (DPS 0) or the standard diametral pitch series (DPS 1) is offered. Special
                ' values need a specified centre distance.
                If rbStandardModule.Checked = True Then
                    DPS = 0
                Else
                    DPS = 1
                End If
            Else 'Center distance specified
                If DBG Then Dstr = "Center distance specified"
                If DBG Then PrintLine(FileDebug, Dstr)
                ' Metric entries are in millimetres and are divided by 25.4 so that all sizing
                ' works in inches; for example, 127 mm becomes 5 in.
                AA = Value(txtCenterDistance.Text)
                If rbMetric.Checked = True Then
                    AA = AA / 25.4 ' Convert Center distance to English units
                End If
                ' A zero or negative centre distance clears the box and stops the run, because
                ' this option has nothing to size against.
                If AA > 0 Then
                    Dspec = True ' Center distance was specified
                Else
                    AA = 0
                    txtCenterDistance.Text = ""
                    msgboxA("Specify Center Distance checked but no value entered", MsgBoxStyle.Critical, "Input Check")
                    txtCenterDistance.Focus()
                    Exit Sub
                End If
                If rbStandardModule.Checked = True Then
                    DPS = 0
                ElseIf rbStandardDP.Checked = True Then
                    DPS = 1
                ElseIf rbSpecialModule.Checked = True Then
                    DPS = 3
                    ' A special module in millimetres becomes its diametral pitch in PitchP, while
                    ' MNPP keeps the module; for example, module 2.5 gives 25.4 / 2.5 = 10.16 DP.
                    Mspec = Value(txtSpecialModule.Text)
                    If Mspec <= 0 Then
                        msgboxA("Special Module not entered", MsgBoxStyle.Critical, "Input Check")
                        txtSpecialModule.Focus()
                        Exit Sub
                    End If
                    MNPP = Mspec
                    PitchP = 25.4 / MNPP
                ElseIf rbSpecialDP.Checked = True Then
                    DPS = 4
                    ' A special diametral pitch goes straight into PitchP, and MNPP gets the
                    ' matching module; for example, 8 DP gives 3.175 mm.
                    PitchP = Value(txtSpecialDP.Text)
                    If PitchP <= 0 Then
                        msgboxA("Special DP not entered", MsgBoxStyle.Critical, "Input Check")
                        txtSpecialDP.Focus()
                        Exit Sub
                    End If
                    MNPP = 25.4 / PitchP
                End If
            End If

            ' A face width of zero or less counts as not specified (FWSpec False), which leaves
            ' the design to derive it. A positive metric value is converted from millimetres to
            ' inches.
            FaceWidth = Value(txtFaceWidth.Text)
            If FaceWidth <= 0 Then
                FaceWidth = 0
                txtFaceWidth.Text = ""
                FWSpec = False
            Else
                FWSpec = True
                If rbMetric.Checked = True Then
                    ' Convert F to English units
                    FaceWidth = FaceWidth / 25.4
                End If
            End If
        Else 'Bevel gear
            ' Bevel pairs never use a specified centre distance or face width. Their pitch system
            ' follows the unit choice: module for metric, diametral pitch otherwise.
            AA = 0
            FaceWidth = 0
            txtFaceWidth.Text = ""
            FWSpec = False
            If rbMetric.Checked = True Then
                DPS = 0
            Else
                DPS = 1
            End If
        End If

        ' RATIO is the gear-to-pinion tooth ratio. It must be positive because the sizing divides
        ' by it and multiplies the pinion tooth count by it.
        RATIO = Value(txtRatio.Text)
        If RATIO <= 0 Then
            msgboxA("Ratio must be greater than zero", MsgBoxStyle.Critical, "Input Check")
            Exit Sub
        End If

        ' The speed in rpm is also stored in PGParms.omega1, where the rating routines read it.
        OS = Value(txtSpeed.Text)
        If OS <= 0 Then
            msgboxA("Speed must be greater than zero", MsgBoxStyle.Critical, "Input Check")
            txtSpeed.Focus()
            Exit Sub
        Else
            PGParms.omega1 = OS
        End If

        POWER = Value(txtPower.Text)
        If POWER <= 0 Then
            msgboxA("Power must be greater than zero", MsgBoxStyle.Critical, "Input Check")
            Exit Sub
        End If
        ' After this conversion POWER is in the unit the report labels HP, which the inch sizing
        ' uses. Bevel sizing later divides it back by PowerConst.
        If rbMetric.Checked = True Then
            ' Power is entered in metric units, convert to English
            POWER = POWER * PowerConst
        End If

        'Material properties
        NM = cboMaterial.SelectedIndex
        ' A SelectedIndex below 1 rejects both "no selection" and the first list entry.
        If NM < 1 Then
            msgboxA("Select Material", MsgBoxStyle.Critical, "Input Check")
            Exit Sub
        End If
        ' The pinion and gear get the same material record, so both members share hardness, heat
        ' treatment and allowable stresses.
        PGMaterial(0) = MaterialData(NM)
        PGMaterial(1) = PGMaterial(0)

        PGParms.HB1 = MaterialData(NM).CoreBHN
        PGParms.HB2 = PGParms.HB1
        PGParms.HTTypeP = MaterialData(NM).HTType
        PGParms.HTTypeG = PGParms.HTTypeP
        PGParms.BHNCode1 = MaterialData(NM).BHNCode
        PGParms.BHNCode2 = PGParms.BHNCode1
        ' The allowable bending and contact stresses from the material table are scaled by
        ' StressMultInch for the inch sizing. PGParms holds the same scaled values until the
        ' spur/helical route without specified sizes divides them back.
        BendStress = Val(MaterialData(NM).Bend) * StressMultInch
        ContStress = Val(MaterialData(NM).Contact) * StressMultInch
        PGParms.sigmaFP1 = MaterialData(NM).Bend * StressMultInch
        PGParms.sigmaFP2 = PGParms.sigmaFP1
        PGParms.SigmaS1 = MaterialData(NM).Yield * StressMultInch
        PGParms.SigmaS2 = PGParms.SigmaS1

        ' An empty, zero or negative life becomes 5000 hours and is written back to the box.
        HoursLife = CInt(Value(txtLife.Text))
        If HoursLife <= 0 Then
            HoursLife = 5000
            txtLife.Text = Format(HoursLife, "0")
        End If

        'Read pressure angles
        PGParms.alpha_N = (Value(txtPressureAngleSec.Text, "Pressure Angle Sec") / 60 +
                           Value(txtPressureAngleMin.Text, "Pressure Angle Min")) / 60 +
                           Value(txtPressureAngleDeg.Text, "Pressure Angle Deg")
        ' alpha_N was built as (sec/60 + min)/60 + deg; for example, 20 deg 30 min 0 sec gives
        ' (0/60 + 30)/60 + 20 = 20.5 deg.
        PAPN = PGParms.alpha_N
        ' Each gear type turns a zero angle into 20 deg. Spur, helical and bevel types replace an
        ' angle at or below 10 deg with 20 deg after a message; spiral bevel raises an angle below
        ' 16 deg to 16 deg. Angles that a type does not use are set to zero.
        Select Case GearType
            Case Spur
                If PAPN <= 0 Then
                    PAPN = 20
                    txtPressureAngleDeg.Text = Format(PAPN, "0.###")
                Else
                    If PAPN <= 10 Then
                        MsgBox("Normal pressure angle must be > 10.0 deg", MsgBoxStyle.Information, "Limit Check")
                        PAPN = 20
                        txtPressureAngleDeg.Text = "20"
                        txtPressureAngleDeg.Text = Format(PAPN, "0.###")
                    End If
                End If
                HelixAng = 0
                ShaftAng = 0
                SpiralAng = 0
            Case Helical
                If PAPN <= 0 Then
                    PAPN = 20
                    txtPressureAngleDeg.Text = Format(PAPN, "0.###")
                Else
                    If PAPN <= 10 Then
                        MsgBox("Pressure angle must be > 10.0 deg", MsgBoxStyle.Information, "Limit Check")
                        PAPN = 20
                        txtPressureAngleDeg.Text = "20"
                        txtPressureAngleDeg.Text = Format(PAPN, "0.###")
                    End If
                End If

                'Read helix angle for helical gear
                HelixAng = Value(txtHelixAngleDeg.Text) + Value(txtHelixAngleMin.Text) / 60
                ' The helix angle is degrees plus minutes/60 and defaults to 23 deg when zero or
                ' negative.
                If HelixAng <= 0 Then
                    HelixAng = 23
                    txtHelixAngleDeg.Text = Format(HelixAng, "0.###")
                    txtHelixAngleMin.Text = "0"
                End If
                ShaftAng = 0
                SpiralAng = 0
            Case SpiralBevel
                If PAPN <= 0 Then
                    PAPN = 20
                    txtPressureAngleDeg.Text = Format(PAPN, "0.###")
                Else
                    If PAPN < 16 Then
                        MsgBox("Pressure angle must be >= 16.0 deg", MsgBoxStyle.Information, "Limit Check")
                        PAPN = 16
                        txtPressureAngleDeg.Text = Format(PAPN, "0.###")
                    End If
                End If

                ' A spiral bevel reads its spiral angle from the same degree and minute boxes used
                ' for the helix angle, and defaults to 35 deg.
                SpiralAng = Value(txtHelixAngleDeg.Text) + Value(txtHelixAngleMin.Text) / 60
                If SpiralAng <= 0 Then
                    SpiralAng = 35
                    txtHelixAngleDeg.Text = Format(SpiralAng, "0.###")
                    txtHelixAngleMin.Text = "0"
                End If

                ' The shaft angle defaults to 90 deg. It drives the cone angles and the bevel
                ' factor estimates below.
                ShaftAng = Value(txtShaftAngDeg.Text) + Value(txtShaftAngMin.Text) / 60
                If ShaftAng <= 0 Then
                    ShaftAng = 90
                    txtShaftAngDeg.Text = Format(ShaftAng, "0.###")
                    txtShaftAngMin.Text = "0"
                End If
                HelixAng = 0
            Case Bevel
                If PAPN <= 0 Then
                    PAPN = 20
                    txtPressureAngleDeg.Text = Format(PAPN, "0.###")
                Else
                    If PAPN <= 10 Then
                        MsgBox("Pressure angle must be > 10.0 deg", MsgBoxStyle.Information, "Limit Check")
                        PAPN = 20
                        txtPressureAngleDeg.Text = Format(PAPN, "0.##")
                    End If
                End If
                SpiralAng = 0
                ShaftAng = Value(txtShaftAngDeg.Text) + Value(txtShaftAngMin.Text) / 60
                If ShaftAng <= 0 Then
                    ShaftAng = 90
                    txtShaftAngDeg.Text = Format(ShaftAng, "0.###")
                    txtShaftAngMin.Text = "0"
                End If
                HelixAng = 0
            Case Else
                msgboxA("Select type of gear", MsgBoxStyle.Critical, "Input Check")
                Exit Sub
        End Select
        ' The checked or defaulted pressure angle is written back, so the rating routines see the
        ' same value that the report prints.
        PGParms.alpha_N = PAPN

        ' The quality number is the numeric text starting at character 4 of a metric entry or at
        ' character 7 otherwise. The second form is mapped as 17 minus the number before it is
        ' stored, so 11 becomes 6.
        If rbMetric.Checked = True Then
            QualityNr = CInt(Val(Mid(cmbQuality.Text, 4)))
        Else
            QualityNr = CInt(Val(Mid(cmbQuality.Text, 7)))
            QualityNr = 17 - QualityNr
        End If
        PGParms.Quality = QualityNr

        SFin = Value(txtSf_Bending.Text)
        ' A positive typed safety factor always wins over the option buttons.
        If SFin > 0 Then
            SFB = SFin
        Else
            ' A box left empty or zero takes the value of the option chosen.
            SFB = If(rbSFWindT.Checked, 1.56, 1)
            ' With the special option chosen but no value typed, the user can either stop or
            ' continue with 1.0.
            If rbSFSpecial.Checked Then
                Dim Ans As MsgBoxResult = msgboxA("No value entered when special Bending safety factor selected" &
                            vbNewLine & "Proceed using a safety factor of 1.0?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Error Check")
                If Ans = MsgBoxResult.No Then Exit Sub
                SFB = 1
            End If
        End If
        ' The contact safety factor is the square root of the bending one, because contact stress
        ' varies with the square root of load; for example, 1.56 gives 1.249.
        SFS = Math.Sqrt(SFB)

        AGMAFacts.SF_Bending = SFB 'Safety factor in bending for cylindrical gears
        AGMAFacts.SF_Surface = SFS 'Safety factor in pitting for cylindrical gears

        ' Determine K, I, J factors
        Select Case GearType
            ' The spur factors are quadratic fits in pressure angle. At 20 deg, tip loading gives
            ' J = 0.2729 and K = 5421; the other loading gives J = 0.4601 and K = 5206.
            Case Spur
                If rbTip.Checked Then
                    J = 0.243227 - 0.01092837 * PAPN + 0.000620622 * (PAPN ^ 2)
                    K = CInt(7926.59 - 154.536 * PAPN + 1.46336 * (PAPN ^ 2))
                Else
                    'estimate J factor (modified for pressure angle)
                    J = 0.30116 + 0.000701589 * PAPN + 0.000362283 * (PAPN ^ 2)
                    K = CInt(8057.71 - 190.73 * PAPN + 2.407 * (PAPN ^ 2))
                End If
                AGMAFacts.YJ(0) = J
            Case Helical
                ' At 20 deg the helical fits give J = 0.5803 and K = 3892.
                J = 0.627533 - 0.0250161 * PAPN + 0.0011328 * (PAPN ^ 2)
                AGMAFacts.YJ(0) = J
                K = CInt(5083.02 - 90.3244 * PAPN + 1.539216 * (PAPN ^ 2))
            Case Bevel
                ZI = BevelGearSubs.DesignEstIFactor(ShaftAng, SpiralAng, PAPN, RATIO)
                AGMAFacts.Z_I = ZI
                K = CInt(ZI * 56581)
                J = BevelGearSubs.DesignEstYJpFactor(ShaftAng, SpiralAng, PAPN, RATIO)
                AGMAFacts.YJ(0) = J
            Case SpiralBevel
                ' This second check stops the spiral bevel estimates from being run with an angle
                ' below 16 deg.
                If PAPN < 16 Then
                    msgboxA("Pressure Angle for Spiral Bevel must be >= 16 degrees", MsgBoxStyle.Critical, "Input Check")
                    Exit Sub
                End If
                ZI = BevelGearSubs.DesignEstIFactor(ShaftAng, SpiralAng, PAPN, RATIO)
                AGMAFacts.Z_I = ZI
                K = CInt(ZI * 56581)
                J = BevelGearSubs.DesignEstYJpFactor(ShaftAng, SpiralAng, PAPN, RATIO)
                AGMAFacts.YJ(0) = J
            Case Else
                Exit Sub
        End Select
        ' These are test overrides: a J above 0.001 or a K above 1 typed in the test boxes
        ' replaces the estimate, which pins a run to known factors.
        SpecialJ = Value(txtTest_J.Text)
        TestCK = CInt(Value(txtTest_CK.Text))
        If SpecialJ > 0.001 Then J = SpecialJ
        If TestCK > 1 Then K = TestCK

        ' The print file is opened for output, which discards the previous report. All report
        ' lines go through FP.
        FP = FreeFile()
        SA = ""
        FileOpen(FP, TempPrintFile, OpenMode.Output, OpenAccess.Write)
        SA = ("Page " & "1").PadLeft(75)
        SA = "  "
        PrintLine(FP, SA)
        SA = " "
        PrintLine(FP, SA)
        SA = "Excel-lent Gear Design".PadRight(50) & "Version 2016-05-26"
        PrintLine(FP, SA)
        SA = ""
        PrintLine(FP, SA)
        ' Lines starting with <<* carry a font name, a size and a trailing 1 or 0 instead of
        ' report text. The line between the two is left-padded to centre it on a width of 47; for
        ' example, a two-character string is padded to (47 + 2) \ 2 = 24.
        SA = "<<*Courier New,14," & 1L
        PrintLine(FP, SA)
        SA = txtCalculationID.Text
        SA = "  "
        PadWidth = Len(SA)
        PadWidth = (47 + PadWidth) \ 2
        SA = SA.PadLeft(PadWidth)
        PrintLine(FP, SA)
        SA = "<<*Courier New,10," & 0L
        PrintLine(FP, SA)
        SA = "Calculation by: " & txtName.Text & "  " & CurrentDate
        PrintLine(FP, SA)
        SA = "Gear Type is "
        Select Case GearType
            Case Spur
                SA = SA & "Spur"
            Case Helical
                SA = SA & "Helical"
            Case Bevel
                SA = SA & "Bevel"
            Case SpiralBevel
                SA = SA & "Spiral Bevel"
        End Select
        PrintLine(FP, SA)
        SA = "Gear System is "
        ' The report maps the DPS code to its name. The codes are the same 0 to 4 set by the radio
        ' buttons above.
        Select Case DPS
            Case 0
                SA = SA & "Module"
            Case 1
                SA = SA & "Diametral Pitch"
            Case 2
                SA = SA & "Not specified"
            Case 3
                SA = SA & "Special Module"
            Case 4
                SA = SA & "Special Diametral Pitch"
        End Select
        PrintLine(FP, SA)

        PrintLine(FP, "Pressure Angle is " & Format(PAPN, "#0.##") & "-deg")

        Select Case GearType
            Case Helical
                PrintLine(FP, "Helix Angle is " & Format(HelixAng, "#0.##") & "-deg")
            Case Bevel
                PrintLine(FP, "Shaft angle is " & Format(ShaftAng, "#0.##") & "-deg")
            Case SpiralBevel
                PrintLine(FP, "Shaft angle is " & Format(ShaftAng, "#0.##") & "-deg")
                PrintLine(FP, "Spiral angle is " & Format(SpiralAng, "#0.##") & "-deg")
        End Select

        PrintLine(FP, "Ratio is " & Format(RATIO, "0.###") & ":1")

        PrintLine(FP, "Material is " & MaterialData(cboMaterial.SelectedIndex).Name)
        PrintLine(FP, "Heat Treatment " & MaterialData(cboMaterial.SelectedIndex).HeatTreat)
        PrintLine(FP, "")
        SA = "Quality Designation".PadRight(35) & CStr(cmbQuality.SelectedItem)
        PrintLine(FP, SA)
        ' Two-unit report lines put the first value at column 35 and the second at column 55.
        ' Power is shown in HP and, divided back by PowerConst, in kW.
        SA = ("Power ".PadRight(35) & Format(POWER, "#,##0.0##") & "-HP").PadRight(55) & Format(POWER / PowerConst, "#,##0.##") & "-kW"
        PrintLine(FP, SA)
        SA = "RPM ".PadRight(35) & Format(OS, "0.##")
        PrintLine(FP, SA)
        PrintLine(FP, "Life is " & Format(HoursLife, "###,##0") & "-Hours")
        SA = ""
        PrintLine(FP, SA)
        If GearType = Spur Or GearType = Helical Then 'Spur, helical
            If Dspec Then
                SA = ("Center Distance Specified ".PadRight(35) & Format(AA, "0.000") & "-in").PadRight(55) & Format(25.4 * AA, "0.00") & "-mm"
            Else
                SA = "Center Distance not specified "
            End If
            PrintLine(FP, SA)
            If FWSpec Then
                SA = ("Face Width Specified ".PadRight(35) & Format(FaceWidth, "0.##") & "-in").PadRight(55) & Format(FaceWidth * 25.4, "0.##").PadLeft(6) & "-mm"
            Else
                SA = "Face Width Not Specified "
            End If
            PrintLine(FP, SA)
        End If
        ' Load cycles are rpm × 60 × life hours; for example, 1000 rpm for 5000 h gives
        ' 300,000,000 cycles. Speed and life are positive by this point, so Cycles is never zero.
        Cycles = OS * 60 * HoursLife
        SA = "Cycles = " & Format(Cycles, "###,##0")
        PrintLine(FP, SA)
        ' The life factor is below 1 above 10,000,000 cycles and above 1 below it; for 300,000,000
        ' cycles it is (1/30)^0.05792115, about 0.821.
        KL = (10000000 / Cycles) ^ 0.05792115
        SA = "Life Factor = " & Format(KL, "0.0000")
        PrintLine(FP, SA)
        PrintLine(FP, "")
        SA = "Safety Factor = " & Format(SFB, "0.0##")
        PrintLine(FP, SA)
        PrintLine(FP)

        ' Start of design iterations
        Ds = True 'flag to use Design c-d equation
        ' These starting values feed the first estimate: KV 1.1 reduces J, and both KV and KM
        ' enlarge FDSQ.
        KV = 1.1
        KM = 1

        If DBG Then Dstr = "J".PadRight(8) & Format(J, "0.000").PadLeft(8)
        If DBG Then PrintLine(FileDebug, Dstr)
        If DBG Then Dstr = "CK".PadRight(8) & Format(K, "0.000").PadLeft(8)
        If DBG Then PrintLine(FileDebug, Dstr)
        ' J is divided by the starting KV; for example, 0.4601 becomes 0.4183.
        J = J / KV
        ' CKS is the allowable contact stress squared, divided by K squared and by AP, then
        ' divided by SFS squared (which equals SFB). The result is the contact capacity used in
        ' FDSQ.
        CKS = (ContStress ^ 2) / (K ^ 2 * AP)
        CKS = CKS / (SFS) ^ 2
        Dstr = "J".PadRight(8) & Format(J, "0.000").PadLeft(8)
        If DBG Then PrintLine(FileDebug, Dstr)

        Dstr = "K".PadRight(8) & Format(CKS, "0.000").PadLeft(8)
        If DBG Then PrintLine(FileDebug, Dstr)

        ' ReDim gives the two cone-angle slots used by bevel sizing.
        ReDim S(1)
        ' The loop body sizes the pair. The bevel branch leaves it with Exit For after printing
        ' its results.
        For LoopCounter = 0 To 0
            Dstr = "L Pinion/gear".PadRight(8) & Format(LoopCounter, "0").PadLeft(8)
            If DBG Then PrintLine(FileDebug, Dstr)

            ' FDSQ is the face width times pinion diameter squared, in cubic inches, that the
            ' contact capacity needs. It grows with power and with (R + 1)/R, and shrinks with
            ' speed, with CKS and with the square of the life factor.
            FDSQ = POWER * 63000 / OS * (RATIO + 1) / (CKS * RATIO * KL ^ 2)
            FDSQ = FDSQ * KV * KM
            Dstr = "FDSQ".PadRight(20) & Format(FDSQ, "0.000").PadLeft(8)
            If DBG Then PrintLine(FileDebug, Dstr)

            If GearType = Spur Or GearType = Helical Then 'Spur, helical
                Dim SRD(1) As Double ' Virtual number of teeth
                Dim XMin(1) As Double

                ' Three sizing routes follow: a specified centre distance fixes the pinion
                ' diameter; otherwise a specified face width fixes it through FDSQ; otherwise the
                ' face width is taken as 0.75 of the diameter.
                If Dspec Then 'Calculate face width, number of teeth and round off
                    ' The centre distance is half the sum of the pitch diameters, d1(R + 1)/2, so
                    ' d1 = 2a/(R + 1); for example, 5 in at ratio 4 gives 2 in.
                    D = AA / (RATIO + 1) * 2
                    If Not FWSpec Then
                        ' An unspecified face width comes straight from FDSQ; for example, FDSQ 6
                        ' in³ with D 2 in gives 1.5 in.
                        FaceWidth = FDSQ / D ^ 2
                    End If
                    If FaceWidth > 1.5 * D And LoopCounter = 0 Then
                        Dim Ans As MsgBoxResult = msgboxA("Center distance and power specified require face width " & vbNewLine &
                                    "greater than 1.5 times pinion pitch diameter" & vbNewLine &
                                    "Do you want to proceed?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Reasonableness Check")
                        If Ans = MsgBoxResult.No Then
                            FileClose(FP)
                            Exit Sub
                        End If
                    End If
                    ' N is the normal diametral pitch that bending strength allows. It rises with
                    ' speed, diameter, face width, J and allowable bending stress, and falls with
                    ' power and SFB. P is the matching module in mm.
                    N = OS * D * FaceWidth * J * BendStress / (POWER * SFB * 176400)
                    P = 25.4 / N 'Module

                    ' POPN is the transverse pressure angle in radians, from tan αt = tan αn / cos
                    ' β; for example, 20 deg with a 23 deg helix gives about 21.57 deg.
                    POPN = Math.Atan(Math.Tan(PAPN * DegToRad) / Math.Cos(HelixAng * DegToRad))
                    Select Case DPS
                        Case 0  'Standard module
                            P = 25.4 / N
                            SA = ("%%% DP/Module - Calculated ".PadRight(35) & Format(N, "0.###") & " Normal DP").PadRight(55) &
                                 Format(P, "0.###").PadLeft(6) & " Normal Module "
                            PrintLine(FP, SA)
                            ' RndOff is called with True for the module series here and False for
                            ' the DP series in Case 1. P is reset from the rounded N.
                            N = RndOff(GearType, True, N)
                            P = 25.4 / N
                            SA = ("%%% DP/Module - Standard ".PadRight(35) & Format(N, "0.###") & " Normal DP").PadRight(55) &
                                 Format(P, "0.###").PadLeft(6) & " Normal Module "
                            PrintLine(FP, SA)
                            ' The pinion tooth count is the diameter in mm divided by the module,
                            ' times cos β; for example, 2 in with a 2.5 mm spur module gives 50.8
                            ' / 2.5 = 20.32, which rounds to 20. Counts below 14 are raised to 14.
                            NTI(0) = CInt(D * 25.4 / P * Math.Cos(HelixAng * DegToRad))
                            If NTI(0) < 14 Then
                                NTI(0) = 14
                                PrintLine(FP, "Nr. Pinion teeth increased to 14 to prevent undercut")
                            End If
                            ' Gear teeth are the rounded pinion count times the ratio, so the
                            ' actual ratio can differ from the specified one; for example, 20
                            ' teeth at 3.14 gives 63.
                            NTI(1) = CInt(NTI(0) * RATIO)
                            ' DPZeroShift is the pitch that would put the rounded tooth count
                            ' exactly on diameter D. It is printed for comparison with the
                            ' standard value.
                            Dim DPZeroShift As Double = NTI(0) / (D * Math.Cos(HelixAng * DegToRad))
                            SA = ("%%% DP/Module - Zero Profile Shift ".PadRight(35) & Format(DPZeroShift, "0.###") & " Normal DP").PadRight(55) &
                                 Format(25.4 / DPZeroShift, "0.###").PadLeft(6) & " Normal Module "
                            PrintLine(FP, SA)
                            NTE = NTI(0) + NTI(1)
                            ' CD is the standard, zero-shift centre distance of the rounded counts
                            ' in inches. The profile shift step below compares it with the
                            ' specified AA.
                            CD = NTE / N / (2 * Math.Cos(HelixAng * DegToRad))
                        Case 1  'Standard diametral pitch
                            P = 25.4 / N
                            SA = ("%%% DP/Module - Calculated ".PadRight(35) & Format(N, "0.###") & " Normal DP").PadRight(55) &
                                 Format(P, "0.###").PadLeft(6) & " Normal Module "
                            PrintLine(FP, SA)
                            N = RndOff(GearType, False, N)
                            P = 25.4 / N
                            SA = ("%%% DP/Module - Standard ".PadRight(35) & Format(N, "0.###") & " Normal DP").PadRight(55) &
                                 Format(P, "0.###").PadLeft(6) & " Normal Module "
                            PrintLine(FP, SA)
                            ' In the DP series, D × N × cos β gives the pinion tooth count
                            ' directly.
                            NTI(0) = CInt(D * N * Math.Cos(HelixAng * DegToRad))
                            If NTI(0) < 14 Then
                                NTI(0) = 14
                                PrintLine(FP, "Nr. Pinion teeth increased to 14 to prevent undercut")
                            End If
                            NTI(1) = CInt(NTI(0) * RATIO)
                            Dim DPZeroShift As Double = NTI(0) / (D * Math.Cos(HelixAng * DegToRad))
                            SA = ("%%% DP/Module - Zero Profile Shift ".PadRight(35) & Format(DPZeroShift, "0.###") & " Normal DP").PadRight(55) &
                                 Format(25.4 / DPZeroShift, "0.###").PadLeft(6) & " Normal Module "
                            PrintLine(FP, SA)
                            NTE = NTI(0) + NTI(1)
                            CD = NTE / N / (2 * Math.Cos(HelixAng * DegToRad))
                        Case 2  'Not specified - choose module or pitch with the smaller profile shift
                            ' This option tries both the module series and the DP series. It keeps
                            ' whichever needs the smaller absolute sum of profile shifts to reach
                            ' AA, and either candidate is rejected if its operating angle falls
                            ' below 15 deg.
                            Dim P1 As Double = RndOff(GearType, True, N)
                            P = 25.4 / P1
                            Dim NT1P As Integer = CInt(D * 25.4 / P * Math.Cos(HelixAng * DegToRad))
                            If NT1P < 14 Then
                                NT1P = 14
                                PrintLine(FP, "Nr. Pinion teeth increased to 14 to prevent undercut")
                            End If
                            Dim NT1G As Integer = CInt(NT1P * RATIO)
                            NTE = NT1P + NT1G
                            CD = NTE / P1 / (2 * Math.Cos(HelixAng * DegToRad))
                            ' RBPC is the cosine of the operating transverse pressure angle:
                            ' standard CD × cos αt / specified CD. A value above cos 15 deg means
                            ' an operating angle below 15 deg, and the run stops.
                            Dim RBPC As Double = CD * Math.Cos(POPN) / AA
                            If RBPC > Math.Cos(15 * DegToRad) Then
                                msgboxA("Center distance is too small", MsgBoxStyle.Critical, "Reasonableness Check")
                                FileClose(FP)
                                Exit Sub
                            End If
                            Dim PCT1S As Double = Math.Acos(RBPC)
                            ' The sum of profile shifts comes from the involute relation (z1 +
                            ' z2)(inv αw − inv αt)/(2 tan αn). It is positive when AA exceeds the
                            ' standard centre distance.
                            Dim SPM1 As Double = NTE * (Involute(PCT1S) - Involute(POPN)) / (2 * Math.Tan(PAPN * DegToRad))

                            Dim P2 As Double = RndOff(GearType, False, N)
                            P = 25.4 / P2
                            Dim NT2P As Integer = CInt(D * 25.4 / P * Math.Cos(HelixAng * DegToRad))
                            If NT2P < 14 Then
                                NT2P = 14
                                PrintLine(FP, "Nr. Pinion teeth increased to 14 to prevent undercut")
                            End If
                            Dim NT2G As Integer = CInt(NT2P * RATIO)
                            NTE = NT2P + NT2G
                            CD = NTE / P2 / (2 * Math.Cos(HelixAng * DegToRad))
                            RBPC = CD * Math.Cos(POPN) / AA
                            If RBPC > Math.Cos(15 * DegToRad) Then
                                msgboxA("Center distance is too small", MsgBoxStyle.Critical, "Reasonableness Check")
                                FileClose(FP)
                                Exit Sub
                            End If
                            PCT1S = Math.Acos(RBPC)
                            Dim SPM2 As Double = NTE * (Involute(PCT1S) - Involute(POPN)) / (2 * Math.Tan(PAPN * DegToRad))

                            ' On a tie the module-series candidate is kept.
                            If Math.Abs(SPM1) <= Math.Abs(SPM2) Then
                                N = P1
                                P = 25.4 / N
                                NTI(0) = NT1P
                                NTI(1) = NT1G
                            Else
                                N = P2
                                P = 25.4 / N
                                NTI(0) = NT2P
                                NTI(1) = NT2G
                            End If
                            NTE = NTI(0) + NTI(1)
                            SA = ("%%% DP/Module - Calculated ".PadRight(35) & Format(N, "0.###") & " Normal DP").PadRight(55) &
                                 Format(P, "0.###").PadLeft(6) & " Normal Module "
                            PrintLine(FP, SA)
                            CD = NTE / N / (2 * Math.Cos(HelixAng * DegToRad))
                        Case 3  ' Specified Module value
                            ' For a special module, PitchP already holds the equivalent DP, so N
                            ' needs no rounding.
                            N = PitchP
                            P = 25.4 / N
                            SA = ("%%% DP/Module - Specified ".PadRight(35) & Format(N, "0.###") & " Normal DP").PadRight(55) &
                                 Format(P, "0.###").PadLeft(6) & " Normal Module "
                            PrintLine(FP, SA)
                            NTI(0) = CInt(D * 25.4 / P * Math.Cos(HelixAng * DegToRad))
                            If NTI(0) < 14 Then
                                NTI(0) = 14
                                PrintLine(FP, "Nr. Pinion teeth increased to 14 to prevent undercut")
                            End If
                            Dim DPZeroShift As Double = NTI(0) / (D * Math.Cos(HelixAng * DegToRad))
                            SA = ("%%% DP/Module - Zero Profile Shift ".PadRight(35) & Format(DPZeroShift, "0.###") & " Normal DP").PadRight(55) &
                                 Format(25.4 / DPZeroShift, "0.###").PadLeft(6) & " Normal Module "
                            PrintLine(FP, SA)
                            ' The gear count comes from the pinion count and the ratio, as in the
                            ' other cases.
                            NTI(1) = CInt(NTI(0) * RATIO)
                            NTE = NTI(0) + NTI(1)
                            CD = NTE / N / (2 * Math.Cos(HelixAng * DegToRad))
                        Case 4  ' Special DP value
                            N = PitchP
                            P = 25.4 / N
                            SA = ("%%% DP/Module - Specified ".PadRight(35) & Format(N, "0.###") & " Normal DP").PadRight(55) &
                                 Format(P, "0.###").PadLeft(6) & " Normal Module "
                            PrintLine(FP, SA)
                            NTI(0) = CInt(D * 25.4 / P * Math.Cos(HelixAng * DegToRad))
                            If NTI(0) < 14 Then
                                NTI(0) = 14
                                PrintLine(FP, "Nr. Pinion teeth increased to 14 to prevent undercut")
                            End If
                            NTI(1) = CInt(NTI(0) * RATIO)
                            NTE = NTI(0) + NTI(1)
                            CD = NTE / N / (2 * Math.Cos(HelixAng * DegToRad))
                    End Select
                    PrintLine(FP)

                    For JT As Integer = 0 To 1
                        ' SRD is the virtual tooth count z / cos³β; for example, 20 teeth at 23
                        ' deg gives 20 / 0.780 = 25.6. Kmin gives the minimum shift for each
                        ' member from it.
                        SRD(JT) = NTI(JT) / (Math.Cos(HelixAng * DegToRad) ^ 3)
                        XMin(JT) = Kmin(P, P, SRD(JT))
                    Next

                    ' The operating-angle check is repeated for the counts finally chosen, with
                    ' the same 15 deg limit.
                    Dim RBPCs As Double = CD * Math.Cos(POPN) / AA
                    If RBPCs > Math.Cos(15 * DegToRad) Then
                        msgboxA("Center distance is too small", MsgBoxStyle.Critical, "Reasonableness Check")
                        FileClose(FP)
                        Exit Sub
                    End If
                    Dim PCT1Ss As Double = Math.Acos(RBPCs)
                    ' SPM is the total profile shift that moves the standard centre distance CD
                    ' out to the specified AA.
                    SPM = NTE * (Involute(PCT1Ss) - Involute(POPN)) / (2 * Math.Tan(PAPN * DegToRad))

                    ' ProfileShiftNonStdCD sets the pinion share. The gear then takes the
                    ' remainder, so the two shifts always add to SPM exactly.
                    ProfileShiftNonStdCD(P, P, SPM, SRD(0) + SRD(1), NTI, False, 0, XMin, ProfShift)
                    ProfShift(1) = SPM - ProfShift(0)
                    SA = "%%% Sum of Profile Shifts ".PadRight(35) & Format(SPM, "0.000")
                    PrintLine(FP, SA)
                    ' PCT1Ss is in radians and is printed in degrees.
                    SA = "%%% Transverse Operating Pressure Angle ".PadRight(35) & Format(PCT1Ss * RadToDeg, "0.###")
                    PrintLine(FP, SA)
                    PrintLine(FP)
                ElseIf FWSpec Then
                    ' With the face width given, D = √(FDSQ / F); for example, 6 / 1.5 = 4 gives 2
                    ' in.
                    D = (FDSQ / FaceWidth) ^ 0.5
                    N = OS * D * FaceWidth * J * BendStress / (POWER * SFB * 176400)
                    P = 25.4 / N
                    SA = ("%%% DP/Module -Calculated ".PadRight(35) & Format(N, "0.###") & " Normal DP").PadRight(55) &
                         Format(P, "0.###").PadLeft(6) & " Normal Module "
                    PrintLine(FP, SA)
                    ' The rounding series follows rbStandardModule: the module series when it is
                    ' checked, the DP series otherwise.
                    N = RndOff(GearType, rbStandardModule.Checked, N)
                    P = 25.4 / N
                    SA = ("%%% DP/Module - Standard ".PadRight(35) & Format(N, "0.###") & " Normal DP").PadRight(55) &
                         Format(P, "0.###").PadLeft(6) & " Normal Module "
                    PrintLine(FP, SA)

                    ' Both branches use the same formula, D in mm over the module times cos β.
                    If rbStandardModule.Checked Then 'Module
                        NTI(0) = CInt(D * 25.4 / P * Math.Cos(HelixAng * DegToRad))
                    Else 'Pitch
                        NTI(0) = CInt(D * 25.4 / P * Math.Cos(HelixAng * DegToRad))
                    End If
                    If NTI(0) < 14 Then
                        NTI(0) = 14
                        PrintLine(FP, "Nr. Pinion teeth increased to 14 to prevent undercut")
                    End If
                    NTI(1) = CInt(NTI(0) * RATIO)
                    ' This is the standard centre distance of the rounded counts; no profile shift
                    ' is applied on this route.
                    CD = (NTI(0) + NTI(1)) / N / (2 * Math.Cos(HelixAng * DegToRad))
                Else
                    'Determine diameter for strength requirement
                    D = (FDSQ / 0.75) ^ 0.333333
                    'empirical constants, max F = .75 D
                    SA = ("%%% D ".PadRight(35) & Format(D, "0.000") & "-in").PadRight(55) &
                         Format(25.4 * D, "0.00").PadLeft(6) & "-mm"
                    ' D solves F·D² = FDSQ with F = 0.75 D; for example, FDSQ 6 gives D³ = 8, so D
                    ' = 2 in.
                    PrintLine(FP, "%%% D = ".PadRight(35) & Format(D, "0.000"))
                    ' The face width is fixed at 0.75 of the pinion diameter, 1.5 in in the
                    ' example above.
                    FaceWidth = 0.75 * D
                    SA = ("%%% Face Width ".PadRight(35) & Format(FaceWidth, "0.000") & "-in").PadRight(55) &
                         Format(25.4 * FaceWidth, "0.00").PadLeft(6) & "-mm"
                    PrintLine(FP, SA)
                    ' A face width above 6 in adds a warning line to the report.
                    If FaceWidth > 6 Then
                        D = (FDSQ / FaceWidth) ^ 0.5
                        SA = "Face Width > 6"" Suggested normal maximum is 6"" "
                        PrintLine(FP, SA)
                    End If
                    N = OS * D * FaceWidth * J * BendStress / (POWER * SFB * 176400)
                    P = 25.4 / N
                    SA = ("%%% DP/Module - Calculated ".PadRight(35) & Format(N, "0.###") & " Normal DP").PadRight(55) &
                         Format(P, "0.###").PadLeft(6) & " Normal Module "
                    PrintLine(FP, SA)
                    ' A pitch coarser than 2 DP is held at 2. The diameter is then raised to DMin
                    ' if that is larger.
                    If N < 2 Then
                        N = 2
                        P = 25.4 / N
                        DMin = N * POWER * SFB * 1.3 * 100000 / (OS * FaceWidth * J * BendStress)
                        If DMin > D Then D = DMin
                    End If
                    N = RndOff(GearType, rbStandardModule.Checked, N)
                    P = 25.4 / N
                    SA = ("%%% DP/Module - Standard ".PadRight(35) & Format(N, "0.###") & " Normal DP").PadRight(55) &
                         Format(P, "0.###").PadLeft(6) & " Normal Module "
                    PrintLine(FP, SA)
                    If rbStandardModule.Checked Then 'Module
                        NTI(0) = CInt(D * 25.4 / P * Math.Cos(HelixAng * DegToRad))
                    Else 'Pitch
                        NTI(0) = CInt(D * 25.4 / P * Math.Cos(HelixAng * DegToRad))
                    End If
                    If NTI(0) < 14 Then
                        NTI(0) = 14
                        PrintLine(FP, "Nr. Pinion teeth increased to 14 to prevent undercut")
                    End If

                    ' The diameter is recomputed from the rounded tooth count, so D, the face
                    ' width and CD match an exact tooth pitch; for example, 20 teeth at 10 DP spur
                    ' gives 2 in and a 1.5 in face.
                    D = NTI(0) / N / Math.Cos(HelixAng * DegToRad)
                    FaceWidth = 0.75 * D

                    NTI(1) = CInt(NTI(0) * RATIO)
                    CD = (NTI(0) + NTI(1)) / N / (2 * Math.Cos(HelixAng * DegToRad))
                    ' The 0.99 factor trims the face width slightly below 0.75 D.
                    FaceWidth = 0.99 * FaceWidth
                    ' PGParms gets the geometry in mm and the power in metric units so the AGMA
                    ' rating routines can check the design. The centre distance is the standard
                    ' one with zero shift.
                    PGParms.a_std = CD * 25.4
                    PGParms.a = PGParms.a_std
                    PGParms.beta = HelixAng
                    ' alpha_Pt is the transverse pressure angle in degrees, from the normal angle
                    ' and the helix angle.
                    PGParms.alpha_Pt = Math.Atan(Math.Tan(PGParms.alpha_N * DegToRad) / Math.Cos(PGParms.beta * DegToRad)) * RadToDeg
                    PGParms.b = FaceWidth * 25.4
                    PGParms.beta_mb = PGParms.beta * Math.Cos(PGParms.alpha_N * DegToRad)
                    PGParms.dw1 = D * 25.4
                    PGParms.mn_Module = P
                    PGParms.P = POWER / PowerConst
                    PGParms.Z1 = NTI(0)
                    PGParms.Z2 = CInt(NTI(0) * RATIO)
                    PGParms.nc = 10000
                    PGParms.Xo = 0.0
                    AGMAFacts.ZE = AGMAFunctions.ZE_Factor(PGMaterial)
                    AGMAFacts.SF_Surface = 1

                    ' The allowable stresses were scaled by StressMultInch when the material was
                    ' read. Dividing returns them to table units before the rating routines use
                    ' them.
                    PGParms.sigmaFP1 = PGParms.sigmaFP1 / StressMultInch
                    PGParms.sigmaFP2 = PGParms.sigmaFP1
                    PGParms.SigmaS1 = PGParms.SigmaS1 / StressMultInch
                    PGParms.SigmaS2 = PGParms.SigmaS1
                    ' The cutter tip radius is 0.2 module for both members.
                    PGParms.CutterTipRadius1 = 0.2 * PGParms.mn_Module
                    PGParms.CutterTipRadius2 = PGParms.CutterTipRadius1
                    AGMAFunctions.CylGearFact(PGParms, PGMaterial, AGMAFacts)
                    SA = ""
                    AGMAFunctions.ZI_YJ_Cyl(PGParms, AGMAFacts, AGMAFacts.Z_I, AGMAFacts.YJ, SA)
                    Dim Power_Contact As Double = CircularGearSubs.PittFatigPowerCylGr(PGParms, AGMAFacts, HoursLife, 0)
                    Dim Power_Bending As Double = CircularGearSubs.BendFatigPowerCylGr(PGParms, AGMAFacts, HoursLife, 0, SA)
                    ' If pitting capacity is below 95% or bending capacity below 90% of the
                    ' required power, the pinion gets one more tooth. This happens once, not in a
                    ' loop, and the gear count, diameter and face width follow.
                    If Power_Contact < 0.95 * POWER Or Power_Bending < 0.9 * POWER Then
                        PGParms.Z1 = PGParms.Z1 + 1
                        PGParms.Z2 = CInt(PGParms.Z1 * RATIO)
                        NTI(0) = PGParms.Z1
                        NTI(1) = PGParms.Z2
                        D = NTI(0) / N / Math.Cos(HelixAng * DegToRad)
                        FaceWidth = 0.75 * D
                    End If
                End If

                ' On the pinion pass, the dynamic factor comes from AGMAFunctions.K_v. KM follows
                ' the quality number: 7 or less gives 1.05, 8 gives 1.1, and above 8 gives 1.15.
                Select Case LoopCounter
                    Case 0 'pinion loop
                        PGParms.Conical = False
                        PGParms.dw1 = D * 25.4
                        PGParms.omega1 = OS
                        PGParms.Quality = QualityNr
                        KV = AGMAFunctions.K_v(PGParms)
                        Select Case QualityNr
                            Case Is <= 7
                                KM = 1.05
                            Case 8
                                KM = 1.1
                            Case Else
                                KM = 1.15
                        End Select
                        ' VT is the pitch-line velocity in m/s, π × rpm/60 × d(mm)/1000; for
                        ' example, 1000 rpm on 50.8 mm gives 2.66 m/s, printed as about 524 ft/min
                        ' through the 196.85 factor.
                        Dim VT As Double = Math.PI * (PGParms.omega1 / 60) * PGParms.dw1 / 1000
                        SA = "%%% Kv " & Format(KV, "0.00")
                        PrintLine(FP, SA)
                        SA = ("%%% Velocity ".PadRight(35) & Format(196.8503937007874 * VT, "0") & "-ft/min").PadRight(55) &
                             Format(VT, "0.00").PadLeft(6) & "-m/s"
                        PrintLine(FP, SA)
                        PrintLine(FP, " ")
                    Case 1
                        PrintLine(FP, " ")
                End Select
            End If

            ' Calculations for beveled gears
            If GearType = Bevel Or GearType = SpiralBevel Then 'Bevel, spiral bevel
                If LoopCounter = 1 Then Continue For
                ' Bevel sizing works in millimetres and metric power, so the power is converted
                ' back by PowerConst before the rating comparisons.
                POWER = POWER / PowerConst
                Dim Dia(1) As Double
                ' MR is the largest module tried, in mm. It is also the module used by the
                ' fallback when nothing passes.
                Dim MR As Double = 25
                'iterate on a reasonable range of pinion teeth
                For NZ As Integer = 18 To 30
                    NTI(0) = NZ
                    NTI(1) = CInt(NTI(0) * RATIO)
                    RatioActual = NTI(1) / NTI(0) 'calculated ratio
                    ' Cone angles come from the ratio of the rounded counts, not the specified
                    ' ratio. The gear angle is the shaft angle minus the pinion angle.
                    S(0) = BevelGearSubs.BevelGearAngle(ShaftAng, RatioActual)
                    S(1) = ShaftAng - S(0)
                    For R As Double = 1 To MR Step 0.05
                        P = R 'normal module
                        PGParms.mn_Module = P
                        N = 25.4 / P 'Dia pitch
                        Dia(0) = NTI(0) * P
                        Dia(1) = NTI(1) * P
                        ' The cone distance is the gear pitch radius divided by the sine of the
                        ' gear cone angle; for example, 54 teeth at 3 mm and 71.57 deg gives 85.38
                        ' mm.
                        ConeDist = NTI(1) * P / (2 * Math.Sin(S(1) * DegToRad))
                        PGParms.b = Math.Min(0.3 * ConeDist, 10 / N * 25.4) 'facewidth
                        ' The face width is the smaller of 0.3 cone distance and 10 modules; for
                        ' example, 85.38 mm and 3 mm give min(25.6, 30) = 25.6 mm.
                        PGParms.b = Math.Min(0.3 * ConeDist, 10 * P)
                        PGParms.omega1 = OS
                        PGParms.dw1 = Dia(0)
                        ' BevelGearFact fills AGMAFacts for this trial. The cutter tip radius of
                        ' 0.111 module is passed to Bevel_ZI_YJ through SRKZ.
                        AGMAFunctions.BevelGearFact(PGParms, PGMaterial, AGMAFacts, SA)
                        PGParms.CutterTipRadius1 = 0.111 * PGParms.mn_Module
                        PGParms.CutterTipRadius2 = PGParms.CutterTipRadius1
                        Dim SRKZ() As Double = {0.0, 0.0}
                        SRKZ(0) = PGParms.CutterTipRadius1
                        SRKZ(1) = PGParms.CutterTipRadius2
                        PGParms.Z1 = NTI(0)
                        PGParms.Z2 = NTI(1)
                        PGParms.alpha_N = PAPN
                        PGParms.SpiralAngle = SpiralAng
                        PGParms.ShaftAngle = ShaftAng
                        PGParms.ConeDist = ConeDist
                        PGParms.mn_Module = P

                        BevelGearSubs.Bevel_ZI_YJ(PGParms.Z1, PGParms.Z2, PGParms.alpha_N, PGParms.SpiralAngle, PGParms.ShaftAngle, SRKZ, PGParms.ConeDist, PGParms.b, PGParms.mn_Module, PGParms.Quality, rbMetric.Checked, Ds, AGMAFacts.Z_I, AGMAFacts.YJ)
                        'Pitting power
                        Dim PPitt As Double = BevelGearSubs.PittFatigPowerBevel(PGParms, AGMAFacts, HoursLife, 0)
                        ' Bending is rated only after pitting passes. A trial is stored only when
                        ' both capacities exceed POWER.
                        If PPitt > POWER Then
                            'Bending power
                            Dim PBend As Double = BevelGearSubs.BendFatigPowerBevel(PGParms, AGMAFacts, HoursLife, 0)
                            If PBend > POWER Then
                                SJ(JTCount) = NZ
                                SS(JTCount) = RatioActual
                                SK(JTCount) = P
                                SG(JTCount) = S(0)
                                SD(JTCount) = ConeDist
                                SFW(JTCount) = PGParms.b
                                SZI(JTCount) = AGMAFacts.Z_I
                                SYJ(JTCount) = AGMAFacts.YJ(0)
                                JTCount = JTCount + 1 ' Increment number of solutions
                                Exit For
                            End If
                        End If
                    Next R
                Next NZ
                Dim Idx As Integer = 0 ' index
                ' With no stored solution, a warning is shown and the largest case in range is
                ' used: 30 pinion teeth and module MR.
                If JTCount <= 0 Then
                    SA = "No solution" & vbNewLine &
                         "Reqirement exceeds program capacity" & vbNewLine &
                         "Largest gear within program range will be given"
                    msgboxA(SA, MsgBoxStyle.Exclamation, "Warning")
                    Idx = 0
                    SJ(0) = 30
                    SK(0) = MR
                    NTI(1) = CInt(30 * RATIO)
                    RatioActual = NTI(1) / NTI(0)
                    If ShaftAng > 90 Then
                        ' The pinion cone angle is tan δ1 = sin Σ / (u + cos Σ), written with the
                        ' supplement above 90 deg and as atan(1/u) at 90 deg; for example, ratio 3
                        ' gives 18.43 deg.
                        S(0) = Math.Atan(Math.Sin((180 - ShaftAng) * DegToRad) / (RatioActual - Math.Cos((180 - ShaftAng) * DegToRad)))
                    ElseIf ShaftAng = 90 Then
                        S(0) = Math.Atan(1 / RatioActual)
                    Else
                        S(0) = Math.Atan(Math.Sin(ShaftAng * DegToRad) / (RatioActual + Math.Cos(ShaftAng * DegToRad)))
                    End If
                    S(0) *= RadToDeg
                    SG(0) = S(0)
                    S(1) = ShaftAng - S(0)
                    SD(0) = NTI(1) * P / (2 * Math.Sin(S(1) * DegToRad))
                    SFW(0) = Math.Min(0.3 * ConeDist, 10 / N * 25.4)
                Else
                    ' With several solutions, the one whose actual ratio is closest to RATIO by
                    ' squared difference wins. Only indices 0 to 3 are compared, and ties keep the
                    ' earlier, lower tooth count.
                    If JTCount = 1 Then
                        Idx = 0
                    Else
                        'choose the solution closest to the specified ratio
                        Dim MP As Double = (SS(0) - RATIO) ^ 2
                        For K2 As Integer = 1 To Math.Min(3, JTCount - 1)
                            If (SS(K2) - RATIO) ^ 2 < MP Then
                                MP = (SS(K2) - RATIO) ^ 2
                                Idx = K2
                            End If
                        Next
                    End If
                End If
                ' The chosen solution is read back, and the gear tooth count is recomputed from
                ' the pinion count and the specified ratio. Diameters are in mm.
                NTI(0) = SJ(Idx)
                NTI(1) = CInt(NTI(0) * RATIO)
                P = SK(Idx)
                PGParms.mn_Module = P
                N = 25.4 / P
                S(0) = SG(Idx)
                S(1) = ShaftAng - S(0)
                ConeDist = SD(Idx)
                FaceWidth = SFW(Idx)
                Dia(0) = NTI(0) * P
                Dia(1) = NTI(1) * P
                D = Dia(0)
                Dim Zip As Double = SZI(Idx)
                Dim YJp As Double = SYJ(Idx)
                SA = ("Pinion Diameter ".PadRight(35) & Format(D / 25.4, "0.000") & "-in").PadRight(55) &
                     Format(D, "0.00").PadLeft(6) & "-mm"

                ' Closing and reopening in Append mode keeps the header and design notes and adds
                ' the results after them.
                FileClose(FP)
                FileOpen(FP, TempPrintFile, OpenMode.Append)
                PrintLine(FP, SA)
                SA = ("Gear Diameter ".PadRight(35) & Format(Dia(1) / 25.4, "0.000") & "-in").PadRight(55) &
                     Format(Dia(1), "0.00").PadLeft(6) & "-mm"
                PrintLine(FP, SA)
                SA = ("Diametral Pitch/Module ".PadRight(35) & Format(N, "0.00#") & " Normal DP").PadRight(55) &
                     Format(P, "0.00#").PadLeft(6) & " Normal Module "
                PrintLine(FP, SA)
                SA = ("Cone Distance".PadRight(35) & Format(ConeDist / 25.4, "0.0##") & "-in").PadRight(55) &
                     Format(ConeDist, "0.0##").PadLeft(6) & "-mm"
                PrintLine(FP, SA)
                SA = ("Face Width".PadRight(35) & Format(FaceWidth / 25.4, "0.0##") & "-in").PadRight(55) &
                     Format(FaceWidth, "0.0##").PadLeft(6) & "-mm"
                PrintLine(FP, SA)
                ' Cone angles are printed in degrees, with the gear angle as the shaft angle minus
                ' the pinion angle.
                SA = "Pinion Cone Angle".PadRight(35) & Format(S(0), "0.00") & "-deg"
                PrintLine(FP, SA)
                SA = "Gear Cone Angle".PadRight(35) & Format(S(1), "0.00") & "-deg"
                PrintLine(FP, SA)
                SA = "Zip".PadRight(35) & Format(Zip, "0.000")
                PrintLine(FP, SA)
                SA = "YJp".PadRight(35) & Format(YJp, "0.000")
                PrintLine(FP, SA)
                ' Exit For ends the design loop once the bevel results are printed.
                Exit For
            End If
        Next

        If GearType = Spur Or GearType = Helical Then 'Spur, helical
            ' The pitch diameters are those of the final tooth counts in every sizing option.
            D = NTI(0) / N / Math.Cos(HelixAng * DegToRad)
            ' RatioActual comes from the final counts, so the gear diameter is D × RatioActual;
            ' for example, 20 teeth at 10.16 DP spur gives 1.969 in (50.0 mm) for the pinion.
            RatioActual = NTI(1) / NTI(0)
            SA = ("Pinion Pitch Diameter ".PadRight(35) & Format(D, "0.000") & "-in").PadRight(55) &
                 Format(25.4 * D, "0.00").PadLeft(6) & "-mm"
            ' The print file is closed and reopened for appending, as in the bevel branch.
            FileClose(FP)
            FileOpen(FP, TempPrintFile, OpenMode.Append)
            PrintLine(FP, SA)
            SA = ("Gear Pitch Diameter ".PadRight(35) & Format(D * RatioActual, "0.000") & "-in").PadRight(55) &
                 Format(25.4 * D * RatioActual, "0.00").PadLeft(6) & "-mm"
            PrintLine(FP, SA)
            SA = ("Diametral Pitch/Module ".PadRight(35) & Format(N, "0.00#") & " Normal DP").PadRight(55) &
                 Format(P, "0.00#").PadLeft(6) & " Normal Module "
            PrintLine(FP, SA)
            SA = ("Face Width ".PadRight(35) & Format(FaceWidth, "0.00") & "-in").PadRight(55) &
                 Format(FaceWidth * 25.4, "0.0").PadLeft(6) & "-mm"
            PrintLine(FP, SA)
        End If
        ' Tooth counts and both ratios are printed for every gear type.
        SA = "Number of teeth - Pinion".PadRight(35) & Format(NTI(0), "0")
        PrintLine(FP, SA)
        SA = "Number of teeth - Gear".PadRight(35) & Format(NTI(1), "0")
        PrintLine(FP, SA)
        SA = "Ratio - Specified".PadRight(35) & Format(RATIO, "0.000")
        PrintLine(FP, SA)
        SA = "Ratio - Actual".PadRight(35) & Format(NTI(1) / NTI(0), "0.000")
        PrintLine(FP, SA)
        SA = ""
        If GearType = Spur Or GearType = Helical Then 'Spur, helical
            ' The standard centre distance comes from the final counts; for example, 20 + 80 teeth
            ' at 10 DP spur gives 5 in.
            CD = (NTI(0) + NTI(1)) / N / (2 * Math.Cos(HelixAng * DegToRad))
            SA = ("Center Distance - Standard ".PadRight(35) & Format(CD, "0.###") & "-in").PadRight(55) &
                 Format(25.4 * CD, "0.###").PadLeft(6) & "-mm"
            PrintLine(FP, SA)
            If Dspec Then
                ' The operating centre distance adds the sum of shift coefficients divided by the
                ' DP, which turns them into inches; for example, shifts of 0.3 and 0.2 at 10 DP
                ' add 0.05 in.
                Dim CDAct As Double = CD + (ProfShift(0) + ProfShift(1)) / N
                SA = ("Center Distance - Actual ".PadRight(35) & Format(CDAct, "0.###") & "-in").PadRight(55) &
                     Format(25.4 * CDAct, "0.###").PadLeft(6) & "-mm"
                PrintLine(FP, SA)
                SA = "Profile Shift - Pinion".PadRight(35) & Format(ProfShift(0), "0.000")
                PrintLine(FP, SA)
                SA = "Profile Shift - Gear".PadRight(35) & Format(ProfShift(1), "0.000")
                PrintLine(FP, SA)
            End If
            ' A face narrower than one sixth of the pinion diameter triggers a warning that is
            ' both shown and printed. Otherwise helical pairs get the axial contact check.
            If FaceWidth / D < 1 / 6 Then
                SA = "Face Width is very narrow." & vbNewLine & "< 1/6 pinion diameter"
                msgboxA(SA, MsgBoxStyle.Exclamation, "Warning")
                PrintLine(FP, SA)
            ElseIf HelixAng > 0.005 Then
                ' FWMin is 1.2 axial pitches, where the axial pitch is π / (N sin β); for example,
                ' 23 deg at 10 DP gives 0.804 in, so FWMin is 0.965 in.
                Dim FWMin As Double = 1.2 * Math.PI / Math.Sin(HelixAng * DegToRad) / N
                If FaceWidth < FWMin Then
                    SA = "Axial Pitch ratio is less than 1.2" & vbNewLine &
                         "Gear has LACR (Low angular contact ratio)" & vbNewLine &
                         "Recomend increase in Face width to " & vbNewLine &
                         Format(FWMin, "0.00") & "in or" & vbNewLine &
                         Format(FWMin * 25.4, "0.00") & "mm"
                    msgboxA(SA, MsgBoxStyle.Exclamation, "Warning")
                End If
            End If
        End If
        FileClose(FP)
        ' The result boxes show both the DP and the module, using 25.4 / N.
        txtPitch.Text = Format(N, "0.000#")
        txtModule.Text = Format(25.4 / N, "0.000#")
        txtPinionTeeth.Text = Format(NTI(0), "0")
        txtGearTeeth.Text = Format(NTI(1), "0")
        ' Spur and helical face width is held in inches, while bevel face width is held in mm, so
        ' each branch converts the other way.
        If GearType = Spur Or GearType = Helical Then 'Face width is in inches
            txtFWCalcIn.Text = Format(FaceWidth, "0.00#")
            txtFWCalcmm.Text = Format(FaceWidth * 25.4, "0.000#")
        Else 'Face width is in mm
            txtFWCalcIn.Text = Format(FaceWidth / 25.4, "0.00#")
            txtFWCalcmm.Text = Format(FaceWidth, "0.000#")
        End If
        ' The profile shifts are zero unless the centre distance was specified.
        txtProfileShiftPinion.Text = Format(ProfShift(0), "0.000")
        txtProfileShiftGear.Text = Format(ProfShift(1), "0.000")
        gbxResults.Visible = True
        ' The results window is skipped when RegressionTest is set.
        If Not RegressionTest Then
            Dim PrintForm As New frmPrintResults
            ' ResultsFile is pointed at the print file before the dialog opens.
            ResultsFile = TempPrintFile
            PrintForm.ShowDialog(Me)
        End If
        If DBG Then FileClose(FileDebug)
        ' btnTransfer is enabled only here, after a complete run; every early exit returns before
        ' this line.
        btnTransfer.Enabled = True
    End Sub

#End Region

End Class
