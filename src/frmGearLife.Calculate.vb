' Rates a gear pair for pitting and bending capacity when Calculate is clicked, then writes the
' results as a text report and shows it. The handler reads and checks every input first; a problem
' answered with Yes only sets InputError, and the run stops before any file is opened. It then
' fills PGParms with geometry and material values and fills Testfactors through either the
' cylindrical or the bevel factor routines. The capacity routines take both and return one power
' per member for each entry in Hours. It writes the report to TempPrintFile using form-wide state
' (Hours, GearType, MaterialData, IdlerFactor, RadiusError, the debug strings) and shows it in
' frmPrintResults.
Option Explicit On

Imports System.Math
Imports System.Windows
Imports System.ComponentModel

Partial Public Class frmGearLife
    Inherits System.Windows.Forms.Form

    Private Sub btnCalculate_Click(sender As Object, e As EventArgs) Handles btnCalculate.Click
        Dim DP As Double, DPStub As Double, Lowerlimit As Integer
        ' A new GearDesc and new Testfactors are created on each click so no geometry or factor
        ' carries over from a previous run. Hours and the other shared values are not reset here.
        PGParms = New ProjectParameters.GearDesc
        Testfactors = New AGMAFactors
        Dim Qv As Integer, Cylindrical As Boolean
        Dim FWWarning As String = ""
        Dim HoursEntered As Double, L As Integer
        Dim Material(1) As ProjectParameters.GearMaterial
        ' Nr_pts is raised step by step as the run advances. The Catch block prints it as "point
        ' N", so an error message shows which stage was reached, for example 6 during the bevel
        ' geometry factors.
        Dim Nr_pts As Integer = 0
        ' InputError collects every problem the user chose to step past with Yes, so checking can
        ' go on after the first bad field. Only the summary check before the report file is opened
        ' acts on it.
        Dim InputError As Boolean = False
        Dim AtoUnit As Double, RTempW As Double, PitchAngle() As Double
        Dim StressU As String, FactorZE As Double, PrintFileNr As Integer
        Dim ForceFormat As String, CapacityFormat As String, TorqueFormat As String
        Dim FactorForce As Double, ForceGear As Double, ForcePinion As Double, BD As String
        Dim Material1 As Integer, Ratio As Double, MeshSign As Double
        Dim LengthUnit As String, LengthFactor As Double, HeadingPad As Integer
        Dim HandMatch As Boolean, Material0 As Integer, Units As Double
        Dim GearBendPower(,) As Double, PittingPower(,) As Double, unittxt As String, StaticBend() As Double
        Dim Pname As String, HertzU As String, FactorHertz As Double
        Dim BPvTorque As Double, FactorTorque As Double, G2 As Double, G1 As Double
        Dim BV As String, Atext As String
        Dim optDM As MsgBoxResult
        Dim ShaftAngle As Double, GearRatio As Double, PitchDiameter() As Double
        Dim FWLimitCone As Double, FWLimitModule As Double, BevelTCR() As Double
        Dim iSValue As Integer, index As Integer, RefPitchDia As Double

        ' With DBG set, the debug log is opened for append and gets a start line with the current
        ' date. Only the Catch block closes FileDebug in this method.
        If DBG Then FileDebug = FreeFile()
        If DBG Then FileClose(FileDebug)
        If DBG Then FileOpen(FileDebug, FilePathDebug, OpenMode.Append)
        If DBG Then PrintLine(FileDebug, "Start debug analysis ", CurrentDate)

        ' Five service lives are rated: the entered hours and 80, 60, 40 and 20 percent of it. For
        ' example, 10000 gives 10000, 8000, 6000, 4000 and 2000. A non-positive entry, or the
        ' Hours(0) the box already shows, leaves the previous Hours values in place, so the lives
        ' set by Options > Hours of Life or read from a file are kept. The report loops run 0 To 4
        ' and the result arrays are sized 4, so Hours must hold five entries.
        HoursEntered = Value(txtHoursOfLife.Text, "Hours of life")
        If HoursEntered > 0 And HoursEntered <> Hours(0) Then
            Hours(0) = HoursEntered : Hours(1) = 0.8 * HoursEntered : Hours(2) = 0.6 * HoursEntered : Hours(3) = 0.4 * HoursEntered : Hours(4) = 0.2 * HoursEntered
        End If
        DebugString = "" : DebugStringA = ""
        Try
            ' The form inputs are saved before any validation, so the saved file holds exactly
            ' what the form shows, even values that are rejected below.
            FileDataName = DataFolder & SaveForNext
            SaveData(FileDataName)

            ' Face width, cone distance and cutter tip radii are entered in the displayed unit and
            ' multiplied by AtoUnit into mm. A module derived from diametral pitch is already in mm
            ' through 25.4/DP.
            If rbMetric.Checked Then AtoUnit = 1 Else AtoUnit = 25.4


            ' Crowning sets KHmc to 0.8 and Zxc to 1.5. Uncrowned teeth get 1 and 2. Both values
            ' go into Testfactors before any factor routine runs.
            PGParms.Crowned = chkCrowned.Checked

            If chkCrowned.Checked Then
                Testfactors.KHmc = 0.8
                Testfactors.Zxc = 1.5
            Else
                Testfactors.KHmc = 1
                Testfactors.Zxc = 2
            End If
            PGParms.Shaved1 = chkShavedPinion.Checked
            PGParms.Shaved2 = chkShavedGear.Checked
            ' The reliability factor YZ follows the chosen failure rate: 1.5 for 1 in 10000, 1.25
            ' for 1 in 1000, and 1 for 1 in 100 or when no rate is checked.
            If rbFailRate10000.Checked Then Testfactors.YZ = 1.5 Else If rbFailRate1000.Checked Then Testfactors.YZ = 1.25 Else If rbFailRate100.Checked Then Testfactors.YZ = 1 Else Testfactors.YZ = 1


            ' An index below 1 counts as no selection, so both -1 and the first list entry are
            ' rejected. MaterialData is indexed directly by SelectedIndex.
            Material0 = cmbMaterialPinion.SelectedIndex
            If Material0 < 1 Then
                optDM = msgboxa("No pinion material selected." & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                If optDM = MsgBoxResult.No Then Exit Sub
                InputError = True
            Else
                Material(0) = MaterialData(Material0)
            End If

            Material1 = cmbMaterialGear.SelectedIndex
            If Material1 < 1 Then
                optDM = msgboxa("No gear material selected." & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                If optDM = MsgBoxResult.No Then Exit Sub
                InputError = True
            Else
                Material(1) = MaterialData(Material1)
            End If
            ' MeshSign carries the sign of Z1 in the center distance and operating pitch
            ' diameter formulas. Internal gears subtract it and external gears add it. For
            ' example, with m=2, Z1=20, Z2=60 and no helix, a_std is 80 for an external mesh and
            ' 40 for an internal one.
            If rbInternal.Checked Then
                ' MeshType is 1 for internal and 0 for external. Further down, the internal branch
                ' also builds a second description with MeshType -1 for the geometry factor
                ' routine.
                PGParms.MeshType = 1 : MeshSign = -1
            Else
                PGParms.MeshType = 0 : MeshSign = 1
            End If
            ' Angles are typed as degrees, minutes and seconds and folded into decimal degrees as
            ' (sec/60 + min)/60 + deg. For example, 20° 30' 0" gives (0/60 + 30)/60 + 20 = 20.5.
            PGParms.alpha_N = (Value(txtPressureAngleSec.Text, "Pressure Angle Sec") / 60 + Value(txtPressureAngleMin.Text, "Pressure Angle Min")) / 60 + Value(txtPressureAngleDeg.Text, "Pressure Angle Deg")
            If PGParms.alpha_N <= 0 Then
                optDM = msgboxa("Pressure angle must be greater than zero." & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                If optDM = MsgBoxResult.No Then Exit Sub
                InputError = True
            End If
            ' beta is reset to zero here and read again only for helical gears. Spur and bevel
            ' pairs therefore keep a zero helix angle in every formula below.
            PGParms.beta = 0
            ' GearType is 1 for spur, 2 for helical, 3 for bevel and 4 for spiral bevel. Cylindrical
            ' is true only for the cylindrical types 1 and 2, and it selects the cylindrical
            ' branch everywhere below.
            If rbSpur.Checked Then
                GearType = 1
                Cylindrical = True
            ElseIf rbHelical.Checked Then
                GearType = 2
                Cylindrical = True
                PGParms.beta = (Value(txtHelixAngleSec.Text, "Helix Angle Sec") / 60 + Value(txtHelixAngleMin.Text, "Helix Angle Min")) / 60 + Value(txtHelixAngleDeg.Text, "Helix Angle Deg")
                If PGParms.beta <= 0 Then
                    optDM = msgboxa("Helical selected but no helix angle entered" & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                    If optDM = MsgBoxResult.No Then Exit Sub
                    InputError = True
                End If
            ElseIf rbBevel.Checked Then
                GearType = 3
                Cylindrical = False
                PGParms.ShaftAngle = (Value(txtShaftAngSec.Text, "Shaft Angle Sec") / 60 + Value(txtShaftAngMin.Text, "Shaft Angle Min")) / 60 + Value(txtShaftAngDeg.Text, "Shaft Angle Deg")
                If PGParms.ShaftAngle <= 0 Then
                    optDM = msgboxa("Bevel selected but no shaft angle entered" & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                    If optDM = MsgBoxResult.No Then Exit Sub
                    InputError = True
                End If
            ElseIf rbSpiralBevel.Checked Then
                GearType = 4
                Cylindrical = False
                PGParms.ShaftAngle = (Value(txtShaftAngSec.Text, "Shaft Angle Sec") / 60 + Value(txtShaftAngMin.Text, "Shaft Angle Min")) / 60 + Value(txtShaftAngDeg.Text, "Shaft Angle Deg")
                If PGParms.ShaftAngle <= 0 Then
                    optDM = msgboxa("Spiral Bevel selected but no shaft angle entered" & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                    If optDM = MsgBoxResult.No Then Exit Sub
                    InputError = True
                End If
                ' The spiral angle may be zero; only a negative value is reported.
                PGParms.SpiralAngle = (Value(txtSpiralAngleSec.Text, "Spiral Angle Sec") / 60 + Value(txtSpiralAngleMin.Text, "Spiral Angle Min")) / 60 + Value(txtSpiralAngleDeg.Text, "Spiral Angle Deg")
                If PGParms.SpiralAngle < 0 Then
                    optDM = msgboxa("Negative value entered for spiral angle" & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                    If optDM = MsgBoxResult.No Then Exit Sub
                    InputError = True
                End If
            Else
                optDM = msgboxa("No mesh type selected", MsgBoxStyle.Critical, "Input check", 0)
                Exit Sub
            End If
            PGParms.GearType = GearType

            ' Because the mesh-type check above exits on no selection, GearType is always 1 to 4
            ' here, so Lowerlimit is always set.
            Select Case GearType
                Case 1 : Lowerlimit = MinPinionTeethCyl 'SpurGear
                Case 2 : Lowerlimit = MinPinionTeethCyl 'HelicalGear
                Case 3 : Lowerlimit = MinPinionTeethBevel 'BevelGear
                Case 4 : Lowerlimit = MinPinionTeethSBev 'SpiralBevelGear
            End Select

            PGParms.Z1 = Value(txtNrOfTeethPinion.Text, "Pinion teeth")
            ' A pinion below the minimum tooth count for its type prompts with a critical warning.
            ' Continuing still sets InputError, so the run cannot finish with it.
            If PGParms.Z1 < Lowerlimit Then
                optDM = msgboxa("Less than " & Format(Lowerlimit, "0") & " teeth on pinion." & vbCrLf & "Severe undercutting will occur!" & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, "Input Error", 0)
                If optDM = MsgBoxResult.No Then Exit Sub
                InputError = True
            End If

            PGParms.Z2 = Value(txtNrOfTeethGear.Text, "Gear teeth")

            ' On No, focus moves to the gear-teeth box before exiting, so the user lands on the
            ' field to correct.
            If PGParms.Z2 < PGParms.Z1 Then
                optDM = msgboxa("Nr. of Gear teeth must be >= nr. pinion teeth." & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                If optDM = MsgBoxResult.No Then txtNrOfTeethGear.Focus() : Exit Sub
                InputError = True
            End If

            Nr_pts = 1
            ' An internal pair needs at least 10 more teeth on the gear than on the pinion. For
            ' example, Z1 = 20 with Z2 = 28 stops at once, with no option to continue.
            If PGParms.MeshType = 1 And PGParms.Z2 - PGParms.Z1 < 10 Then
                optDM = msgboxa("Difference between number of teeth" & vbCrLf & "in pinion and internal gear is insufficient.", MsgBoxStyle.Critical, "Data Check", 0)
                Exit Sub
            End If

            ' The pinion speed omega1, in rpm, is the divisor in every torque and force figure of
            ' the report, so it must be positive.
            PGParms.omega1 = Value(txtSpeed.Text, "Speed")
            If PGParms.omega1 <= 0 Then
                optDM = msgboxa("Speed must be greater than 0." & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                If optDM = MsgBoxResult.No Then Exit Sub
                InputError = True
            End If

            If rbModule.Checked Then
                ' With a module entered, the stub module equals the module. Only the
                ' diametral-pitch path can give a different stub value.
                PGParms.mn_Module = Value(txtModule.Text, "Module")
                If PGParms.mn_Module <= 0 Then
                    optDM = msgboxa("Module must be greater than zero." & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                    If optDM = MsgBoxResult.No Then Exit Sub
                    InputError = True
                End If
                PGParms.mnstub = PGParms.mn_Module
            Else
                DP = Value(txtDP.Text, "Diametral pitch")
                If DP <= 0 Then
                    optDM = msgboxa("Diametral pitch must be greater than zero." & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                    If optDM = MsgBoxResult.No Then Exit Sub
                    InputError = True
                End If
                ' A diametral pitch is turned into a module in mm as 25.4/DP. For example, DP 10
                ' gives 2.54 mm.
                PGParms.mn_Module = 25.4 / DP
                If Cylindrical Then
                    ' A blank or zero stub pitch falls back to DP. A stub pitch below DP is
                    ' reported and the stub module falls back to the full module. For example, DP
                    ' 10 with stub 12 gives mnstub = 25.4/12 = 2.117 mm. For bevel pairs DPStub
                    ' equals DP, and on the module path both stay zero, so the report adds no stub
                    ' suffix in either case.
                    DPStub = Value(txtDPStub.Text, "Diametral stub pitch")
                    If DPStub = 0 Then DPStub = DP
                    If DPStub < DP Then
                        optDM = msgboxa("If entered, stub pitch must be equal to or greater than Diametral pitch" & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                        If optDM = MsgBoxResult.No Then Exit Sub
                        InputError = True
                        PGParms.mnstub = 25.4 / DP
                    Else
                        PGParms.mnstub = 25.4 / DPStub
                    End If
                Else
                    DPStub = DP
                End If
            End If
            Nr_pts = 2


            ' Non-cylindrical pairs get pitch angles in radians. PitchAngle(0) is the pinion angle
            ' and PitchAngle(1) is the gear angle, and the two add up to the shaft angle. Both are
            ' printed later in the report.
            ReDim PitchAngle(1)
            If Cylindrical Then
            Else
                ShaftAngle = PGParms.ShaftAngle
                GearRatio = PGParms.Z2 / PGParms.Z1
                ' BevelGearAngle takes the shaft angle in degrees and the ratio Z2/Z1. Its result
                ' is treated as degrees and converted to radians.
                PitchAngle(0) = BevelGearAngle(ShaftAngle, GearRatio) * (PI / 180)
                PitchAngle(1) = ShaftAngle * (PI / 180) - PitchAngle(0)
                ' A gear pitch angle of 90° or more ends the run after the warning, without going
                ' through InputError.
                If PitchAngle(1) >= PI / 2 Then
                    optDM = msgboxa("Warning: Gear pitch angle " & Format(ShaftAngle - PitchAngle(0) * (180 / PI), "0.###") & "indicates an internal gear ", MsgBoxStyle.Information, "Warning", 0)

                    Exit Sub
                End If
                If rbConeDist.Checked Then
                    PGParms.ConeDist = Value(txtConeDist.Text, "Cone distance") * AtoUnit
                    If PGParms.ConeDist <= 0 Then
                        optDM = msgboxa("Cone distance must be greater than zero." & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                        If optDM = MsgBoxResult.No Then Exit Sub
                        InputError = True
                    Else
                        ReDim PitchDiameter(1)
                        ' The gear pitch diameter is 2·R·sin(δ2), and the module is that diameter
                        ' over Z2. For example, R = 100 mm and δ2 = 60° give 173.2 mm, which with
                        ' Z2 = 40 is a module of 4.33. This replaces the module read earlier.
                        PitchDiameter(1) = PGParms.ConeDist * 2 * Math.Sin(PitchAngle(1))
                        PGParms.mn_Module = PitchDiameter(1) / PGParms.Z2
                    End If
                Else
                    PGParms.ConeDist = 0
                    If rbModuleDP.Checked Then
                        If rbModule.Checked Then
                            PGParms.mn_Module = Val(txtModule.Text)
                        Else
                            PGParms.mn_Module = 25.4 / Val(txtDP.Text)
                        End If
                        ' Here the cone distance comes from the module as Z1·m/(2·sin δ1). For
                        ' example, Z1 = 20, m = 3 and δ1 = 30° give 60/(2·0.5) = 60 mm. If neither
                        ' cone option is checked, ConeDist stays zero.
                        PGParms.ConeDist = PGParms.Z1 * PGParms.mn_Module / (2 * Math.Sin(PitchAngle(0))) 'Eq. 23.1
                    End If
                End If
            End If

            Nr_pts = 3
            ' The face width is entered in the display unit and scaled to mm here. All limits
            ' below are compared in mm.
            PGParms.b = Value(txtFaceWidth.Text, "Face Width")
            PGParms.b = PGParms.b * AtoUnit


            If Cylindrical Then

                ' Cylindrical face widths above 1020 mm prompt, and continuing sets InputError.
                If PGParms.b > 1020 Then
                    optDM = msgboxa("Facewidth exceeds range of AGMA standard" & vbCrLf & "Results may not be valid" & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                    If optDM = MsgBoxResult.No Then Exit Sub
                    InputError = True
                End If

            Else 'CONE FACEWIDTH OUGHT TO BE COMPATIBLE WITH AGMA STANDARD

                ' Answering Yes here leaves InputError unchanged, so this warning alone never blocks the
                ' run.
                If PGParms.b > 351 Then
                    optDM = msgboxa("Facewidth exceeds range of AGMA standard" & vbCrLf & "Results may not be valid" & vbCrLf & "  Continue?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                    If optDM = MsgBoxResult.No Then Exit Sub
                End If

                ' For bevel pairs the face width may be at most 30% of the cone distance and 10
                ' modules, with 5% leeway before a warning. For example, R = 100 mm and m = 4 give
                ' limits of 30 and 40. A 32 mm face exceeds 31.5 and warns on the cone limit only.
                FWLimitCone = 0.3 * PGParms.ConeDist
                FWLimitModule = 10 * PGParms.mn_Module
                ' A blank or zero bevel face width takes the smaller of the two limits instead of
                ' being rejected.
                If PGParms.b <= 0 Then PGParms.b = Min(FWLimitCone, FWLimitModule)
                FWWarning = ""
                If PGParms.b > 1.05 * FWLimitCone Then FWWarning = "Face width " & Format(PGParms.b / AtoUnit, "0.000") & "mm exceeds 30% of cone distance " & vbCrLf & "Largest value allowed is " & Format(FWLimitCone / AtoUnit, "0.000") & "mm" & vbCrLf
                If PGParms.b > 1.05 * FWLimitModule Then FWWarning = FWWarning & "Face width " & Format(PGParms.b / AtoUnit, "0.000") & "mm exceeds 10 times module " & vbCrLf & "Largest value allowed is " & Format(FWLimitModule / AtoUnit, "0.000") & "mm" & vbCrLf
                If FWWarning.Length > 0 Then
                    optDM = msgboxa(FWWarning & vbCrLf & "Results may not be valid" & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                    If optDM = MsgBoxResult.No Then Exit Sub
                    InputError = True
                End If
            End If

            ' beta_mb is kept in degrees: the helix angle times the cosine of the normal pressure
            ' angle. It is zero for every non-helical type.
            PGParms.beta_mb = PGParms.beta * Cos(PGParms.alpha_N * (PI / 180)) 'Eq. 6.1
            ' Without a quality grade the run stops at once with no prompt to continue.
            If cmbQuality.SelectedIndex < 0 Then
                optDM = msgboxa("Quality must be selected", MsgBoxStyle.Critical, "Input Check", 0)
                Exit Sub
            End If
            Pname = cmbQuality.Text
            If rbDP.Checked And Mid(Pname, 1, 3) = "ISO" Then
                rbModule.Checked = True
                rbDP.Checked = True
            End If
            If rbModule.Checked And Mid(Pname, 1, 3) = "AGM" Then
                rbDP.Checked = True
                rbModule.Checked = True
            End If
            ' The quality text is parsed by position: from the 4th character on the module path
            ' and from the 7th on the DP path. The two grades are tied by L = 17 − Qv, so a Qv of
            ' 10 gives L = 7. Only L is stored.
            If rbModule.Checked Then
                L = Value(Mid(cmbQuality.Text, 4), "")
                Qv = 17 - L
            Else
                Qv = Value(Mid(cmbQuality.Text, 7), "")
                L = 17 - Qv
            End If


            PGParms.Quality = L


            If Cylindrical Then
                ' Profile shifts are read only for cylindrical gears. Bevel pairs get zero so the
                ' center-distance terms below carry no shift.
                PGParms.ProfileShift1 = Value(txtProfileShiftPinion.Text, "Profile shift Pinion") 'Eq.23.6 Note
                PGParms.ProfileShift2 = Value(txtProfileShiftGear.Text, "Profile shift Gear") ' Eq. 23.7 Note
            Else
                PGParms.ProfileShift1 = 0
                PGParms.ProfileShift2 = 0
            End If

            ' The transverse pressure angle is atan(tan αn / cos β). For example, αn = 20° and β =
            ' 30° give atan(0.36397/0.86603) = 22.796°. For spur gears it equals αn.
            PGParms.alpha_Pt = Atan(Tan(PGParms.alpha_N * (PI / 180)) / Cos(PGParms.beta * (PI / 180))) * (180 / PI) 'Eq. 6.2


            If Cylindrical Then
                PGParms.a_std = PGParms.mn_Module * (PGParms.Z2 + MeshSign * PGParms.Z1) / (2 * Cos(PGParms.beta * (PI / 180))) 'Eq. 23.2
                ' Profile shift moves the operating center distance by m·MeshSign·(x1 + x2). For
                ' example, m = 2 with x1 = 0.3 and x2 = 0.2 turns an external a_std of 80 into 81
                ' mm.
                PGParms.a = PGParms.a_std + PGParms.mn_Module * MeshSign * (PGParms.ProfileShift1 + PGParms.ProfileShift2) 'Eqs. 23.3,.4
            Else
                PGParms.a = 0
            End If

            ' beta_r is atan(tan β / cos αPt). For example, β = 30° and αPt = 22.796° give about
            ' 32.06°. The report lists it only when it differs from β by more than 0.01°.
            PGParms.beta_r = Atan(Tan((PGParms.beta * (PI / 180))) / Cos((PGParms.alpha_Pt * (PI / 180)))) * (180 / PI) 'Eq. 6.3
            PGParms.P = Value(txtPower.Text, "Power")
            If PGParms.P <= 0 Then
                optDM = msgboxa("Power must be greater than 0." & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                If optDM = MsgBoxResult.No Then Exit Sub
                InputError = True
            Else
                ' Power entered in horsepower is stored in kW, for example 10 hp becomes 7.457 kW.
                ' Every capacity below is in kW until the report scales it by Units.
                If rbEnglish.Checked Then PGParms.P = PGParms.P * 0.7457
            End If

            ' With standard tip radii checked, both boxes are cleared so the zero defaults below
            ' apply.
            If chkStdTipRad.Checked Then
                txtCutterTipRadPinion.Text = "" : txtCutterTipRadGear.Text = ""
            End If

            PGParms.CutterTipRadius1 = Value(txtCutterTipRadPinion.Text, "Cutter tip radius Pinion")
            If PGParms.CutterTipRadius1 < 0 Then
                optDM = msgboxa("Cutter tip radius must not be less than 0." & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                If optDM = MsgBoxResult.No Then Exit Sub
                InputError = True
            End If
            ' Tip radii are scaled to mm before the defaults, so the 0.2, 0.25 and 0.4 module
            ' rules compare like units. For example, an unshaved cylindrical pinion with m = 3
            ' gets 0.6 mm, and anything above 1.2 mm prompts.
            PGParms.CutterTipRadius1 = PGParms.CutterTipRadius1 * AtoUnit
            If Cylindrical Then
                If PGParms.CutterTipRadius1 = 0 Then
                    If PGParms.Shaved1 Then
                        PGParms.CutterTipRadius1 = 0.25 * PGParms.mn_Module
                    Else
                        PGParms.CutterTipRadius1 = 0.2 * PGParms.mn_Module
                    End If
                Else
                    If PGParms.CutterTipRadius1 > 0.4 * PGParms.mn_Module Then
                        optDM = msgboxa("Pinion cutter radius too large." & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                        If optDM = MsgBoxResult.No Then Exit Sub
                        InputError = True
                    End If
                End If
            Else
                ' For bevel pairs a zero or negative pinion radius becomes 0.111 modules, for
                ' example 0.444 mm at m = 4.
                If PGParms.CutterTipRadius1 <= 0 Then
                    PGParms.CutterTipRadius1 = 0.111 * PGParms.mn_Module
                Else
                    If PGParms.CutterTipRadius1 > 0.4 * PGParms.mn_Module Then
                        optDM = msgboxa("Pinion cutter radius too large." & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                        If optDM = MsgBoxResult.No Then Exit Sub
                        InputError = True
                    End If
                End If
            End If

            PGParms.CutterTipRadius2 = Value(txtCutterTipRadGear.Text, "Cutter tip radius Gear")
            If PGParms.CutterTipRadius2 < 0 Then
                optDM = msgboxa("Cutter tip radius must not be less than 0." & vbCrLf & "  Continue checking input input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                If optDM = MsgBoxResult.No Then Exit Sub
                InputError = True
            End If
            PGParms.CutterTipRadius2 = PGParms.CutterTipRadius2 * AtoUnit
            If Cylindrical Then
                If PGParms.CutterTipRadius2 = 0 Then
                    If PGParms.Shaved2 Then
                        PGParms.CutterTipRadius2 = 0.25 * PGParms.mn_Module
                    Else
                        PGParms.CutterTipRadius2 = 0.2 * PGParms.mn_Module
                    End If
                Else
                    If PGParms.CutterTipRadius2 > 0.4 * PGParms.mn_Module Then
                        optDM = msgboxa("Gear cutter radius too large." & vbCrLf & "  Continue checking input?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Input Error", 0)
                        If optDM = MsgBoxResult.No Then Exit Sub
                        InputError = True
                    End If
                End If
            Else
                If PGParms.CutterTipRadius2 <= 0 Then
                    ' A zero bevel gear radius is scaled by the tooth ratio. For example, m = 4
                    ' with Z1 = 20 and Z2 = 40 gives 0.111·4·2 = 0.888 mm.
                    PGParms.CutterTipRadius2 = 0.111 * PGParms.mn_Module * PGParms.Z2 / PGParms.Z1
                Else
                    ' An entered bevel gear radius below the pinion radius is raised to the pinion
                    ' radius with no prompt.
                    If PGParms.CutterTipRadius2 < PGParms.CutterTipRadius1 Then PGParms.CutterTipRadius2 = PGParms.CutterTipRadius1
                End If
            End If
            PGParms.ToothThinning = 0

            ' Every "Continue checking input?" prompt answered Yes sets InputError, so the user sees all
            ' remaining input problems in one pass. The run then stops here, before the report
            ' file is opened or any rating is computed.
            If InputError Then
                optDM = msgboxa("Correct input errors.", MsgBoxStyle.Critical, "Input Error", 0)
                Exit Sub
            End If
            If Cylindrical Then
                ' The operating pinion pitch diameter divides the operating center distance in
                ' tooth proportion. For example, a = 81 with Z1 = 20 and Z2 = 60 external gives
                ' 2·81·20/80 = 40.5 mm.
                PGParms.dw1 = 2 * PGParms.a * PGParms.Z1 / (MeshSign * PGParms.Z1 + PGParms.Z2) 'Eq. 23.9
            Else
                ' For bevel pairs dw1 is the pinion pitch diameter Z1·m. The report derives the
                ' gear pitch diameter from it by the tooth ratio.
                PGParms.dw1 = PGParms.Z1 * PGParms.mn_Module
            End If
            PGParms.nc = 10000 : PGParms.Xo = 0

            ' Only spur pairs ask LShare. Its result decides whether the report shows the load
            ' type as HPSTC or Tip.
            If rbSpur.Checked Then PGParms.HPSTC = LShare(PGParms) Else PGParms.HPSTC = False

            ' Both flags are cleared before the factor routines run. The check after the report
            ' heading reads them and stops the run if either was set.
            RadiusError(0) = False : RadiusError(1) = False
            If Cylindrical Then
                RTempW = 0
                If RTempW = 0 Then
                    ' Cylindrical gears take the whole depth factor hao from the normal pressure
                    ' angle.
                    PGParms.hao = WholeDepthFactorFunction(PGParms.alpha_N)
                Else
                    If Abs(RTempW - PGParms.hao) > 0.0005 Then
                        optDM = msgboxa("Whole depth factor entered " & txtWholeDepthFactor.Text & " differs from normal value of " & Format(PGParms.hao, "0.0##") & vbCrLf & _
                            "for pressure angle of " & Format(PGParms.alpha_N, "0.###") & "deg" & vbCrLf & _
                            "Do you want to use value entered?" & vbCrLf & _
                            "Yes to use entered value" & vbCrLf & _
                            "No to use usual value" & vbCrLf & _
                            "Cancel to return to input screen", MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question, "Verification", 0)
                        If optDM = MsgBoxResult.Yes Then
                            PGParms.hao = RTempW
                        ElseIf optDM = MsgBoxResult.No Then
                        ElseIf optDM = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If
                    End If
                End If
            Else 'THIS IS AGMA 2003 calculation of thickness factor
            End If


            If rbSFStandard.Checked Then
                Testfactors.SF_Bending = 1 : Testfactors.SF_Surface = 1
            ElseIf rbSFWindT.Checked Then
                ' The second safety-factor option uses 1.56 for bending and its square root, about
                ' 1.249, for pitting.
                Testfactors.SF_Bending = 1.56 : Testfactors.SF_Surface = Sqrt(Testfactors.SF_Bending)
            ElseIf rbSFSpecial.Checked Then 'Eq. 7 & 8
                ' A special bending safety factor sets the pitting factor to its square root, for
                ' example 1.44 gives 1.2. A zero or missing entry can fall back to 1 for both.
                Testfactors.SF_Bending = Value(txtSafeSpecial_Bending.Text, "Safety factor Bending")
                If Testfactors.SF_Bending > 0 Then
                    Testfactors.SF_Surface = Sqrt(Testfactors.SF_Bending)
                Else
                    optDM = msgboxa("No value entered when special Bending safety factor selected" & vbCrLf & _
                               "Proceed using a safety factor of 1.0?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Error Check", 0)
                    If optDM = MsgBoxResult.No Then
                        Exit Sub
                    Else
                        Testfactors.SF_Bending = 1 : Testfactors.SF_Surface = Testfactors.SF_Bending
                    End If
                End If
            Else
                Testfactors.SF_Bending = 1 : Testfactors.SF_Surface = 1
            End If


            ' A member marked as an idler is reversely loaded. Its bending allowable is scaled to
            ' 70%, for example 300 N/mm² becomes 210.
            If chkIdlerPinion.Checked Then IdlerFactor(0) = 0.7 Else IdlerFactor(0) = 1
            If chkIdlerGear.Checked Then IdlerFactor(1) = 0.7 Else IdlerFactor(1) = 1

            ' HandMatch is true when the left-hand spiral and clockwise rotation options are both
            ' checked or both unchecked. It is passed to the bevel geometry factor routine.
            If rbPinSpiralLH.Checked And rbPinRotationCW.Checked Or rbPinSpiralLH.Checked = False And rbPinRotationCW.Checked = False Then HandMatch = True Else HandMatch = False

            ' Material values are read again by the selected index. The InputError check above
            ' guarantees both indices are at least 1 by this point.
            PGParms.sigmaFP1 = MaterialData(Material0).Bend * IdlerFactor(0)
            PGParms.sigmaFP2 = MaterialData(Material1).Bend * IdlerFactor(1)
            PGParms.sigmaHP1 = MaterialData(Material0).Contact
            PGParms.sigmaHP2 = MaterialData(Material1).Contact
            PGParms.SigmaS1 = MaterialData(Material0).Yield
            PGParms.SigmaS2 = MaterialData(Material1).Yield
            PGParms.E1 = MaterialData(Material0).Elastic
            PGParms.E2 = MaterialData(Material1).Elastic
            PGParms.mu1 = MaterialData(Material0).Poissons
            PGParms.mu2 = MaterialData(Material1).Poissons
            PGParms.HB1 = MaterialData(Material0).CoreBHN
            PGParms.HB2 = MaterialData(Material1).CoreBHN
            PGParms.BHNCode1 = MaterialData(Material0).BHNCode
            PGParms.BHNCode2 = MaterialData(Material1).BHNCode
            PGParms.HTTypeP = MaterialData(Material0).HTType
            PGParms.HTTypeG = MaterialData(Material1).HTType


            ' Opening in Output mode creates or empties the temporary report. The file is closed
            ' and reopened in Append mode before the first page is written.
            PrintFileNr = FreeFile()
            FileOpen(PrintFileNr, TempPrintFile, OpenMode.Output, OpenAccess.Write)
            Nr_pts = 4


            If Cylindrical Then 'Compute Factors Bending
                ' CylGearFact fills Testfactors from the geometry and both materials. The capacity
                ' routines below receive the same Testfactors.
                CylGearFact(PGParms, Material, Testfactors)


                ' For an internal mesh, PGParms_X takes the values of PGParms and is then
                ' recomputed with the external sum Z1 + Z2. For example, m = 2, Z1 = 20 and Z2 =
                ' 60 give a_std = 80 and dw1 = 40. MeshType -1 marks the variant.
                If PGParms.MeshType = 1 Then
                    PGParms_X = PGParms
                    PGParms_X.a_std = PGParms_X.mn_Module * (PGParms_X.Z2 + PGParms_X.Z1) / (2 * Cos(PGParms_X.beta * (PI / 180))) 'Eq. 23.2
                    PGParms_X.a = PGParms_X.a_std + PGParms_X.mn_Module * (PGParms_X.ProfileShift1 + PGParms_X.ProfileShift2) 'Eqs. 23.3,.4
                    PGParms_X.dw1 = 2 * PGParms_X.a * PGParms_X.Z1 / (PGParms_X.Z1 + PGParms_X.Z2) 'Eq. 23.9
                    PGParms_X.MeshType = -1

                    ZI_YJ_Cyl(PGParms_X, Testfactors, Testfactors.Z_I, Testfactors.YJ, " ")
                End If

                Atext = ""
                ' The call on the real mesh comes last and is given the same Z_I and YJ targets as
                ' the internal-mesh call above.
                ZI_YJ_Cyl(PGParms, Testfactors, Testfactors.Z_I, Testfactors.YJ, Atext)


            Else
                Nr_pts = 5
                ' Bevel factors are computed first, then the geometry factors from the cone
                ' geometry. Bevel_ZI_YJ takes the quality L, the unit option and HandMatch as
                ' plain arguments, with both tip radii packed into BevelTCR.
                BevelGearFact(PGParms, Material, Testfactors, " ")
                BevelTCR = New Double() {0, 0}
                BevelTCR(0) = PGParms.CutterTipRadius1 : BevelTCR(1) = PGParms.CutterTipRadius2
                Nr_pts = 6

                Bevel_ZI_YJ(PGParms.Z1, PGParms.Z2, PGParms.alpha_N, PGParms.SpiralAngle, PGParms.ShaftAngle, _
                            BevelTCR, PGParms.ConeDist, PGParms.b, PGParms.mn_Module, L, rbMetric.Checked, HandMatch, Testfactors.Z_I, Testfactors.YJ)
            End If

            Nr_pts = 7

            If InLbfToolStripMenuItem.Checked Then
                TorqueUnitUsed = InLbf
            Else
                TorqueUnitUsed = FtLbf
            End If
            ' Results are stored as (life index, member), with member 0 the pinion and 1 the gear.
            ' This matches the pinion and gear columns of the report.
            ReDim PittingPower(4, 1)
            ReDim GearBendPower(4, 1) : ReDim StaticBend(1)

            Nr_pts = 8
            For iSValue = 0 To 1
                For index = 0 To Hours.GetUpperBound(0)
                    If Cylindrical Then 'Compute Pitting Fatigue Power Cylindrical
                        PittingPower(index, iSValue) = PittFatigPowerCylGr(PGParms, Testfactors, Hours(index), iSValue)

                    Else 'Compute Pitting Fatigue Power Bevel
                        PittingPower(index, iSValue) = PittFatigPowerBevel(PGParms, Testfactors, Hours(index), iSValue)

                    End If
                Next
            Next

            Nr_pts = 9
            For iSValue = 0 To 1

                If Cylindrical Then 'Compute Static Bending Power for Cylindrical

                    ' A life of zero hours gives the static bending capacity of each cylindrical
                    ' member. No such value is computed for bevel pairs.
                    StaticBend(iSValue) = BendFatigPowerCylGr(PGParms, Testfactors, 0, iSValue, "")

                End If
                For index = 0 To Hours.GetUpperBound(0)

                    If Cylindrical Then
                        Atext = "" 'Compute Bending Fatigue Power for Cylindrical
                        GearBendPower(index, iSValue) = BendFatigPowerCylGr(PGParms, Testfactors, Hours(index), iSValue, Atext)
                        Atext = ""
                        ' Bending fatigue capacity never exceeds the static value. For example, 12
                        ' kW fatigue against 9 kW static reports 9 kW.
                        GearBendPower(index, iSValue) = Min(GearBendPower(index, iSValue), StaticBend(iSValue))
                    Else
                        GearBendPower(index, iSValue) = BendFatigPowerBevel(PGParms, Testfactors, Hours(index), iSValue)
                    End If
                Next
            Next
            Nr_pts = 10

            ' First is cleared so DebugStringA is written only once. DebugString is appended on
            ' every run. The Int/Ext table takes the same heading and record.
            If EITest Then IntExtTestHeading &= DebugStringA : IntExtTestValues &= DebugString
            If First Then
                DebugStringA = DebugStringA & vbCrLf
                ' The True argument makes WriteAllText append, so the debug list keeps growing
                ' across runs.
                My.Computer.FileSystem.WriteAllText(DataFolder & "Temp\DebugList.txt", DebugStringA, True)

                DebugStringA = ""
                First = False
            End If

            DebugString = DebugString & vbCrLf
            My.Computer.FileSystem.WriteAllText(DataFolder & "Temp\DebugList.txt", DebugString, True)
            DebugString = ""
            Nr_pts = 11
            ' The report is closed and reopened in Append mode, so the page lines follow anything
            ' already in it.
            FileClose(PrintFileNr)
            FileOpen(PrintFileNr, TempPrintFile, OpenMode.Append)
            Atext = "Page 1".PadLeft(75)
            PrintLine(PrintFileNr, Atext)
            Atext = " "
            PrintLine(PrintFileNr, Atext)
            Atext = "Fabrikam Gear Analysis".PadRight(50) & "Version 2016-04-28"
            PrintLine(PrintFileNr, Atext)
            ' Lines starting "<<*" carry a font name, size and flag. The Long literals 1L and 0L
            ' concatenate as "1" and "0".
            Atext = "<<*Courier New,14," & 1L
            PrintLine(PrintFileNr, Atext)

            ' The heading is centred in 47 columns by padding its length n to (47 + n)\2. For
            ' example, 2 characters pad to 24. Page 2 reuses the same HeadingPad.
            Atext = txtCalculationId.Text : Atext = "  "
            HeadingPad = Len(Atext) : HeadingPad = (47 + HeadingPad) \ 2
            Atext = Atext.PadLeft(HeadingPad)
            PrintLine(PrintFileNr, Atext)
            Atext = "<<*Courier New,10," & 0L
            PrintLine(PrintFileNr, Atext)
            Atext = "Calculation by: " & txtName.Text & "  " & CurrentDate
            PrintLine(PrintFileNr, Atext)
            If rbInternal.Checked Then
                Atext = "Internal "
            Else : Atext = "External "
            End If
            ' For the two bevel types the line is rebuilt without the Internal or External prefix.
            ' The helical case adds " LACR" when PGParms.LACR is set.
            Select Case GearType
                Case 1
                    Atext = Atext & "Spur Gear"
                Case 2
                    Atext = Atext & "Helical Gear, "
                    Atext = Atext & "Helix Angle " & Format(PGParms.beta, "0.###")
                    If PGParms.LACR Then Atext = Atext & " LACR"
                Case 3
                    Atext = "Bevel Gear, "
                    Atext = Atext & "Shaft Angle " & Format(PGParms.ShaftAngle, "0.000")
                Case 4
                    Atext = "Spiral Bevel Gear"
                    Atext = Atext & ", Shaft Angle " & Format(PGParms.ShaftAngle, "0.000")
                    Atext = Atext & ", Spiral Angle " & Format(PGParms.SpiralAngle, "0.000")
            End Select
            PrintLine(PrintFileNr, Atext)


            If rbModule.Checked Then
                ' Each label is cut from a dotted leader to 45 characters and its value padded to
                ' 10, so all values end in the same column.
                Atext = "Normal Module    .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & Format(PGParms.mn_Module, "0.###").PadLeft(10)
            Else
                Atext = "Normal Diametral Pitch    .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                ' The DP is printed back as 25.4/module. A stub pitch that differs is appended
                ' after a slash, for example "10/12".
                Atext = Atext & Format(25.4 / PGParms.mn_Module, "0.###").PadLeft(10)
                If DPStub <> DP Then
                    Atext = Atext & "/" & Format(DPStub, "0")
                End If
            End If
            PrintLine(PrintFileNr, Atext)
            If GearType = 4 Then
                If rbPinSpiralLH.Checked Then
                    Atext = "Pinion Spiral LH"
                Else
                    Atext = "Pinion Spiral RH"
                End If
                PrintLine(PrintFileNr, Atext)
                If rbPinRotationCW.Checked Then
                    Atext = "Pinion Rotation CW"
                Else
                    Atext = "Pinion Rotation CCW"
                End If
                PrintLine(PrintFileNr, Atext)
            End If


            Atext = "Quality    .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
            Atext = Atext & cmbQuality.Text.PadLeft(10)
            PrintLine(PrintFileNr, Atext)

            ' All sums run in mm, N, N·m and kW, and these factors scale them only for printing.
            ' The inch set uses 1/25.4 for length, 1.341022 for kW to hp and 0.224809 for N to
            ' lbf. Torque uses 8.850746 for in·lbf or 0.73756 for ft·lbf, so 95.49 N·m prints as
            ' 845.2 in·lbf.
            If rbMetric.Checked Then
                LengthFactor = 1 : LengthUnit = " mm" : FactorHertz = 1 : HertzU = " N/mm^2" : FactorZE = 1 : StressU = "(N/mm^2)^0.5" : Units = 1 : unittxt = "[kW]"
                FactorForce = 1 : FactorTorque = 1 : BV = "[N M]" : BD = "[N]"
            Else
                LengthFactor = 0.03937007874015748 : LengthUnit = " in"
                FactorHertz = StressMultInch : HertzU = " Lbf/in^2"
                FactorZE = 12.043 : StressU = "(Lbf/in^2)^0.5"

                Units = 1.341022 : unittxt = " HP"
                FactorForce = 0.224809
                If TorqueUnitUsed = InLbf Then
                    FactorTorque = 8.850746 : BV = "[In Lbf]"
                Else
                    FactorTorque = 0.7375621666666666 : BV = "[Ft Lbf]"
                End If
                BD = "[Lbf]"
            End If

            ' Ratio is Z1/Z2, for example 20/60 = 0.333. It gives the gear speed as omega1·Ratio
            ' and the gear pitch radius as dw1/Ratio/2.
            Ratio = Abs(PGParms.Z1 / PGParms.Z2)
            Atext = "Face Width    .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)

            Atext = Atext & Format(PGParms.b * LengthFactor, "0.###").PadLeft(10) & LengthUnit
            PrintLine(PrintFileNr, Atext)
            If Cylindrical = False Then
                Atext = "Cone Distance    .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & Format(PGParms.ConeDist * LengthFactor, "0.###").PadLeft(10) & LengthUnit
                PrintLine(PrintFileNr, Atext)
            End If

            Atext = "Pinion Teeth  .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
            Atext = Atext & Format(PGParms.Z1, "0").PadLeft(10)
            PrintLine(PrintFileNr, Atext)
            If rbRack.Checked Then
                Atext = "Gear Teeth    .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & "Rack".PadLeft(10)
            Else
                Atext = "Gear Teeth    .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & Format(Abs(PGParms.Z2), "0").PadLeft(10)
            End If
            PrintLine(PrintFileNr, Atext)

            Atext = ("Normal Pressure angle    " & AngDMS(PGParms.alpha_N * (PI / 180)) & "  .  .  .  .  .  .  .  .  .  .  .  .  .  .").Substring(0, 45)
            Atext = Atext & Format((PGParms.alpha_N), "0.###").PadLeft(10) & " deg"
            PrintLine(PrintFileNr, Atext)
            ' The operating pressure angle line is added only when it differs from the normal
            ' angle by more than 0.01°, which happens only when the helix angle is non-zero.
            If Abs(PGParms.alpha_N - PGParms.alpha_Pt) > 0.01 Then
                Atext = "Normal Pressure angle operating  .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & Format((PGParms.alpha_Pt), "0.###").PadLeft(10) & " deg"
                PrintLine(PrintFileNr, Atext)
            End If
            If GearType = 2 Then
                Atext = "Transverse pressure angle    .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & Format((PGParms.alpha_Pt), "0.###").PadLeft(10) & " deg"
                PrintLine(PrintFileNr, Atext)
                Atext = "Helix angle   .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & Format((PGParms.beta), "0.###").PadLeft(10) & " deg"
                PrintLine(PrintFileNr, Atext)
                If Abs(PGParms.beta - PGParms.beta_r) > 0.01 Then
                    Atext = "Helix angle - Operating   .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                    Atext = Atext & Format(PGParms.beta_r, "0.###").PadLeft(10) & " deg"
                    PrintLine(PrintFileNr, Atext)
                End If
            ElseIf GearType = 4 Then
                Atext = "Spiral angle  .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & Format(PGParms.SpiralAngle, "0.###").PadLeft(10) & " deg"
                PrintLine(PrintFileNr, Atext)
            End If

            Select Case GearType


                Case 1, 2

                    Atext = "Profile Shift - Pinion    .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                    Atext = Atext & Format((PGParms.ProfileShift1), "0.###").PadLeft(10)
                    PrintLine(PrintFileNr, Atext)
                    Atext = "Profile Shift - Gear   .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                    Atext = Atext & Format((PGParms.ProfileShift2), "0.###").PadLeft(10)

                    PrintLine(PrintFileNr, Atext)
                Case 3
                    ' Straight bevel depths follow the module: working depth 2m and whole depth
                    ' 2.188m + 0.0508 mm. For example, m = 4 gives 8 and 8.803 mm.
                    Atext = "Working Depth    .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)

                    Atext = Atext & Format((2 * PGParms.mn_Module * LengthFactor), "0.###").PadLeft(10) & LengthUnit
                    PrintLine(PrintFileNr, Atext)
                    Atext = "Whole Depth   .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)

                    Atext = Atext & Format((2.188 * PGParms.mn_Module + 0.0508) * LengthFactor, "0.###").PadLeft(10) & LengthUnit
                    PrintLine(PrintFileNr, Atext)
                Case 4
                    Atext = "Working Depth    .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)

                    ' Spiral bevel depths are 1.7m working and 1.888m whole, so m = 4 gives 6.8
                    ' and 7.552 mm.
                    Atext = Atext & Format((1.7 * PGParms.mn_Module * LengthFactor), "0.###").PadLeft(10) & LengthUnit
                    PrintLine(PrintFileNr, Atext)
                    Atext = "Whole Depth   .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)

                    Atext = Atext & Format((1.888 * PGParms.mn_Module * LengthFactor), "0.###").PadLeft(10) & LengthUnit
                    PrintLine(PrintFileNr, Atext)

            End Select
            ' Speeds of 10 rpm and more print as whole numbers. Slower speeds keep up to three
            ' decimals so they do not round to 0 or 1.
            If PGParms.omega1 >= 10 Then
                Atext = "Pinion Speed  .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & Format(PGParms.omega1, "0").PadLeft(10) & " RPM"
                PrintLine(PrintFileNr, Atext)
            Else
                Atext = "Pinion Speed  .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & Format(PGParms.omega1, "0.0##").PadLeft(10) & " RPM"
                PrintLine(PrintFileNr, Atext)
            End If
            If Cylindrical Then
                ' The reference pitch diameter is Z1·m/cos β, for example 40 mm for Z1 = 20, m = 2
                ' and no helix. The operating diameter is listed only when it differs by more than
                ' 0.001 mm, as 40.5 mm does once profile shift is applied.
                RefPitchDia = PGParms.Z1 * PGParms.mn_Module / Cos(PGParms.beta * (PI / 180)) : Atext = "Pinion Pitch Diameter  .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & Format(RefPitchDia * LengthFactor, "0.###").PadLeft(10) & LengthUnit : PrintLine(PrintFileNr, Atext)
                If Abs(PGParms.dw1 - RefPitchDia) > 0.001 Then
                    Atext = "Pinion Pitch Diameter - Operating  .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                    Atext = Atext & Format(PGParms.dw1 * LengthFactor, "0.###").PadLeft(10) & LengthUnit : PrintLine(PrintFileNr, Atext)
                End If
                Atext = "Circular Pitch   .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & Format(PI * PGParms.mn_Module * LengthFactor, "0.###").PadLeft(10) & LengthUnit : PrintLine(PrintFileNr, Atext)
            Else
                Atext = "Pinion Pitch Diameter  .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & Format(PGParms.dw1 * LengthFactor, "0.###").PadLeft(10) & LengthUnit
                PrintLine(PrintFileNr, Atext)
                Atext = "Gear Pitch Diameter    .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                ' The bevel gear pitch diameter is dw1 scaled by Z2/Z1.
                Atext = Atext & Format(PGParms.dw1 * (Abs(PGParms.Z2) / Abs(PGParms.Z1)) * LengthFactor, "0.###").PadLeft(10) & LengthUnit
                PrintLine(PrintFileNr, Atext)
                Atext = "Pinion Pitch Angle  .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & Format((PitchAngle(0) * (180 / PI)), "0.##").PadLeft(10) & " deg" : PrintLine(PrintFileNr, Atext)
                Atext = "Gear Pitch Angle    .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & Format((PitchAngle(1) * (180 / PI)), "0.###").PadLeft(10) & " deg" : PrintLine(PrintFileNr, Atext)
            End If

            If Cylindrical Then
                Atext = "Center Distance - Standard   .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                Atext = Atext & Format(Abs(PGParms.a_std) * LengthFactor, "0.###").PadLeft(10) & LengthUnit : PrintLine(PrintFileNr, Atext)
                If Abs(PGParms.a_std - PGParms.a) > 0.001 Then
                    Atext = "Center Distance - Operating  .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
                    Atext = Atext & Format(Abs(PGParms.a) * LengthFactor, "0.###").PadLeft(10) & LengthUnit : PrintLine(PrintFileNr, Atext)
                End If
            End If

            Atext = "Cutter tip radius - Pinion   .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
            Atext = Atext & Format((PGParms.CutterTipRadius1 * LengthFactor), "0.00#").PadLeft(10) & LengthUnit
            PrintLine(PrintFileNr, Atext)

            Atext = "Cutter tip radius - Gear  .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
            Atext = Atext & Format((PGParms.CutterTipRadius2 * LengthFactor), "0.00#").PadLeft(10) & LengthUnit
            PrintLine(PrintFileNr, Atext)

            Atext = "Reference Power  .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
            Atext = Atext & Format((PGParms.P * Units), "0.00#").PadLeft(10) & unittxt
            PrintLine(PrintFileNr, Atext)

            Atext = "Safety Factor Bending  .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
            Atext = Atext & Format(Testfactors.SF_Bending, "0.0##").PadLeft(10) : PrintLine(PrintFileNr, Atext)

            Atext = "Safety Factor Pitting  .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
            Atext = Atext & Format(Testfactors.SF_Surface, "0.0##").PadLeft(10) : PrintLine(PrintFileNr, Atext)

            Atext = "Reliability Factor  .  .  .  .  .  .  .  .  .  .  .  .  .  .".Substring(0, 45)
            Atext = Atext & Format(Testfactors.YZ, "0.0##").PadLeft(10) : PrintLine(PrintFileNr, Atext)

            PrintLine(PrintFileNr)
            Atext = "Pinion material - " & Material(0).Name & " " & Material(0).HeatTreat : PrintLine(PrintFileNr, Atext)
            Atext = ("     Yield Strength").PadRight(45) & Format(PGParms.SigmaS1 * FactorHertz, "0.").PadLeft(10) & HertzU
            PrintLine(PrintFileNr, Atext)
            Atext = ("     Bending strength").PadRight(45) & Format(PGParms.sigmaFP1 * FactorHertz, "0.").PadLeft(10) & HertzU
            PrintLine(PrintFileNr, Atext)
            Atext = ("     Surface strength").PadRight(45) & Format(PGParms.sigmaHP1 * FactorHertz, "0.").PadLeft(10) & HertzU
            PrintLine(PrintFileNr, Atext)
            Atext = ("     BHN").PadRight(45) & Format(PGParms.HB1, "0.").PadLeft(10)
            PrintLine(PrintFileNr, Atext)
            Atext = "Gear material - " & Material(1).Name & " " & Material(1).HeatTreat : PrintLine(PrintFileNr, Atext)
            Atext = ("     Yield Strength").PadRight(45) & Format(PGParms.SigmaS2 * FactorHertz, "0.").PadLeft(10) & HertzU
            PrintLine(PrintFileNr, Atext)
            Atext = ("     Bending strength").PadRight(45) & Format(PGParms.sigmaFP2 * FactorHertz, "0.").PadLeft(10) & HertzU
            PrintLine(PrintFileNr, Atext)
            Atext = ("     Surface strength").PadRight(45) & Format(PGParms.sigmaHP2 * FactorHertz, "0.").PadLeft(10) & HertzU
            PrintLine(PrintFileNr, Atext)
            Atext = ("     BHN").PadRight(45) & Format(PGParms.HB2, "0.").PadLeft(10)
            PrintLine(PrintFileNr, Atext)
            Atext = ""
            If GearType = 1 Then
                Atext = "Load Type".PadRight(45)
                If PGParms.HPSTC Then
                    Atext = Atext & "HPSTC  <<---<".PadLeft(18)

                Else

                    Atext = Atext & "Tip".PadLeft(10)

                End If
                PrintLine(PrintFileNr, Atext)
            End If
            PrintLine(PrintFileNr)
            ' If a geometry routine flagged a tip radius with no solution, the report stops after
            ' the heading and is shown at once. This path closes the file itself and exits before
            ' the capacity tables.
            If RadiusError(0) Or RadiusError(1) Then
                optDM = msgboxa("Cutter radius too large - No solution", MsgBoxStyle.Critical, "Error", 0)
                FileClose(PrintFileNr)

                Dim Tfrmprt As New frmPrintResults

                ResultsFile = TempPrintFile
                Tfrmprt.ShowDialog(Me)
                Exit Sub
            End If
            If rbFailRate100.Checked Then Atext = "B-1 Load/Life values" _
                Else If rbFailRate1000.Checked Then Atext = "B-0.1 Load/Life values - Very conservative" _
                    Else If rbFailRate10000.Checked Then Atext = "B-0.01 Load/Life values - Extremely conservative"
            PrintLine(PrintFileNr, Atext)

            Atext = " ".PadRight(15) & ("Pinion Capacity " & unittxt).PadLeft(21).PadRight(25) & ("Gear Capacity " & unittxt).PadLeft(22)
            PrintLine(PrintFileNr, Atext)

            Atext = "Hours".PadLeft(7).PadRight(15) & "Surface".PadLeft(7).PadRight(14) & "Bending".PadLeft(7).PadRight(14) & "Surface".PadLeft(7).PadRight(14) & "Bending".PadLeft(7)
            PrintLine(PrintFileNr, Atext)

            Atext = "of Life".PadRight(7).PadLeft(8) & "Fatigue".PadRight(7).PadLeft(14) & "Fatigue".PadRight(7).PadLeft(14) & "Fatigue".PadRight(7).PadLeft(14) & "Fatigue".PadRight(7).PadLeft(14)
            PrintLine(PrintFileNr, Atext)
            ' One number format is chosen from the pinion pitting capacity at the first life and
            ' used for every capacity column. For example, 7.457 kW shown as 10.0 hp falls in the
            ' 10 to 100 band and prints with one decimal.
            If Units * PittingPower(0, 0) >= 100 Then CapacityFormat = "#,##0" _
                Else If Units * PittingPower(0, 0) >= 10 Then CapacityFormat = "0.0" _
                    Else If Units * PittingPower(0, 0) >= 1 Then CapacityFormat = "0.00" _
                        Else If Units * PittingPower(0, 0) >= 0.1 Then CapacityFormat = "0.000" Else CapacityFormat = "0.0000"

            For index = 0 To 4
                Atext = Format(Hours(index), "#,##0").PadLeft(7)
                ' A pitting capacity of zero or less is printed as "*" instead of a number,
                ' keeping the 14-column spacing.
                If PittingPower(index, 0) > 0 Then Atext = Atext & Format(Units * PittingPower(index, 0), CapacityFormat).PadLeft(14) _
                    Else Atext = Atext & "*".PadLeft(13).PadRight(14)

                Atext = Atext & Format(Units * GearBendPower(index, 0), CapacityFormat).PadLeft(14)
                If PittingPower(index, 1) > 0 Then Atext = Atext & Format(Units * PittingPower(index, 1), CapacityFormat).PadLeft(14) _
                    Else Atext = Atext & "*".PadLeft(13).PadRight(14)
                Atext = Atext & Format(Units * GearBendPower(index, 1), CapacityFormat).PadLeft(14)

                PrintLine(PrintFileNr, Atext)
            Next
            If Cylindrical Then
                ' The static row is printed only for cylindrical pairs, the only ones with
                ' StaticBend values.
                Atext = """Static""".PadLeft(7).PadRight(12) & " ".PadLeft(9).PadRight(15) & Format(Units * StaticBend(0), CapacityFormat).PadLeft(8).PadRight(14) & " ".PadLeft(8).PadRight(13) & Format(Units * StaticBend(1), CapacityFormat).PadLeft(9)
                PrintLine(PrintFileNr, Atext)
            End If
            PrintLine(PrintFileNr)
            Atext = "Hours".PadLeft(7).PadRight(14) & ("Torque " & BV).PadLeft(19).PadRight(25) & ("Tangential Force " & BD).PadLeft(24)
            PrintLine(PrintFileNr, Atext)
            Atext = "of Life".PadLeft(8).PadRight(12) & "Pinion".PadLeft(9).PadRight(14) & "Gear".PadLeft(8).PadRight(13) & "Pinion".PadLeft(9).PadRight(14) & "Gear".PadLeft(8)

            PrintLine(PrintFileNr, Atext)
            ' Torque in N·m is power in kW times 9549.297 over speed in rpm, since 60000/(2π) =
            ' 9549.297. The smaller of pitting and bending capacity governs. For example, 10 kW at
            ' 1000 rpm gives 95.49 N·m, and FactorTorque then converts that to the chosen output unit.
            BPvTorque = Min(PittingPower(0, 0), GearBendPower(0, 0)) / PGParms.omega1 * 9549.297 * FactorTorque
            If BPvTorque >= 100 Then TorqueFormat = "#,##0" Else If BPvTorque >= 10 Then TorqueFormat = "0.0" Else If BPvTorque >= 1 Then TorqueFormat = "0.00" Else If BPvTorque >= 0.1 Then TorqueFormat = "0.000" Else TorqueFormat = "0.0000"
            ' Tangential force is torque over the pitch radius in metres, with dw1 in mm, so 2000
            ' turns the diameter into a radius in metres. Dividing by FactorTorque undoes the torque
            ' unit before FactorForce is applied. For example, 95.49 N·m on a 40 mm diameter gives
            ' 95.49/0.02 = 4774.6 N.
            BPvTorque = BPvTorque / (PGParms.dw1 / 2000) * FactorForce / FactorTorque
            If BPvTorque >= 100 Then ForceFormat = "#,##0" Else If BPvTorque > 10 Then ForceFormat = "0.0" Else If BPvTorque >= 1 Then ForceFormat = "0.00" Else If BPvTorque >= 0.1 Then ForceFormat = "0.000" Else ForceFormat = "0.0000"
            ' With a positive governing force the torque and force table is printed; otherwise a
            ' note about the unsupported case is printed in its place.
            If BPvTorque > 0 Then

                For index = 0 To 4
                    ' Each member's torque uses the smaller of its pitting and bending capacity at
                    ' that life. The gear torque uses the gear speed omega1·Ratio. For example, 10
                    ' kW at 1000 rpm with Ratio 1/3 gives 286.5 N·m on the gear.
                    G1 = Min(PittingPower(index, 0), GearBendPower(index, 0)) / PGParms.omega1 * 9549.297 * FactorTorque
                    G2 = Min(PittingPower(index, 1), GearBendPower(index, 1)) / (PGParms.omega1 * Ratio) * 9549.297 * FactorTorque
                    ForcePinion = G1 / (PGParms.dw1 / 2000) * FactorForce / FactorTorque
                    ' The gear pitch radius in metres is dw1/Ratio/2000. For example, dw1 = 40 mm
                    ' with Ratio 1/3 gives 0.06 m, so 286.5 N·m becomes 4774.6 N, the same force
                    ' as the pinion.
                    ForceGear = G2 / (PGParms.dw1 / Ratio / 2000) * FactorForce / FactorTorque
                    Atext = Format(Hours(index), "#,##0").PadLeft(7).PadRight(12) & Format(G1, TorqueFormat).PadLeft(9).PadRight(12) & Format(G2, TorqueFormat).PadLeft(10).PadRight(15)
                    Atext = Atext & Format(ForcePinion, ForceFormat).PadLeft(9).PadRight(15) & Format(ForceGear, ForceFormat).PadLeft(9)
                    PrintLine(PrintFileNr, Atext)
                Next
            Else
                Atext = " " & vbCrLf & "".PadLeft(15) & "* This case not covered by AGMA/ISO standard" & vbCrLf & _
                    "".PadLeft(15) & "Increase pinion profile offset or" & vbCrLf & _
                    "".PadLeft(15) & "increase number of pinion teeth." & vbCrLf & " "
                PrintLine(PrintFileNr, Atext)
            End If
            If Cylindrical Then
                ' Static torques and forces use the StaticBend values and are always printed as
                ' whole numbers.
                G1 = StaticBend(0) / PGParms.omega1 * 9549.297 * FactorTorque
                G2 = StaticBend(1) / (PGParms.omega1 * Ratio) * 9549.297 * FactorTorque
                ForcePinion = G1 / (PGParms.dw1 / 2000) * FactorForce / FactorTorque
                ForceGear = G2 / (PGParms.dw1 / Ratio / 2000) * FactorForce / FactorTorque
                Atext = "Static".PadLeft(7).PadRight(12) & Format(G1, "#,##0").PadLeft(9).PadRight(12) & Format(G2, "#,##0").PadLeft(10).PadRight(15)
                Atext = Atext & Format(ForcePinion, "#,##0").PadLeft(9).PadRight(15) & Format(ForceGear, "#,##0").PadLeft(9)
                PrintLine(PrintFileNr, Atext)
            End If

            ' The closing note names the members marked as idlers. With neither marked it gives
            ' the 70% bending rule as general advice.
            Atext = " reverse loaded.  Bending fatigue is 70% of unidirectional capacity."
            If chkIdlerPinion.Checked And chkIdlerGear.Checked Then
                Atext = "Pinion and Gear are" & Atext
            ElseIf chkIdlerPinion.Checked And chkIdlerGear.Checked = False Then
                Atext = "Pinion is" & Atext
            ElseIf chkIdlerPinion.Checked = False And chkIdlerGear.Checked Then
                Atext = "Gear is" & Atext
            ElseIf chkIdlerPinion.Checked = False And chkIdlerGear.Checked = False Then
                Atext = "70% of the Bending capacity should be used for idler gears and other " & vbCrLf & _
                    "gears where the teeth are completely reverse loaded on every cycle."
            End If
            PrintLine(PrintFileNr, Atext)

            ' The factor page is written only when its option is checked. Cylindrical pairs list
            ' the 2101-D04 factors and bevel pairs the 2003-B97 ones.
            If chkFactors.Checked Then
                Atext = "<<NEW PAGE>>" : PrintLine(PrintFileNr, Atext)
                Atext = "" : PrintLine(PrintFileNr, Atext) : PrintLine(PrintFileNr, Atext)
                Atext = "Page 2".PadLeft(75) : PrintLine(PrintFileNr, Atext)
                Atext = "" : PrintLine(PrintFileNr, Atext)
                Atext = "Fabrikam Gear Analysis".PadRight(55) & "Version 2016-04-28"
                PrintLine(PrintFileNr, Atext)
                Atext = "<<*Courier New,14," & 1L : PrintLine(PrintFileNr, Atext)

                Atext = txtCalculationId.Text
                Atext = "  " : Atext = Atext.PadLeft(HeadingPad)
                PrintLine(PrintFileNr, Atext)
                Atext = "<<*Courier New,10," & 0L : PrintLine(PrintFileNr, Atext)

                Atext = "Calculation by: " & txtName.Text & "  " & CurrentDate : PrintLine(PrintFileNr, Atext)
                If Cylindrical Then
                    Atext = "ANSI/AGMA factors are from ANSI/AGMA 2101-D04 except where noted." : PrintLine(PrintFileNr, Atext)
                    ' The note on internal gear geometry factors is added only when MeshType is 1.
                    If PGParms.MeshType = 1 Then Atext = "* ANSI/AGMA standards do not cover geometry factors (J-Factors)" & vbCrLf & _
                        "* for internal gears. These internal gear factors are based on " & vbCrLf & _
                        "* extrapolation of AGMA standards and the experience of Fabrikam Inc." _
                        : PrintLine(PrintFileNr, Atext)

                    Atext = ""
                    PrintLine(PrintFileNr, Atext)
                    Atext = "AGMA variable name precedes description and is followed by " & vbCrLf & "2101-D04 section number where variable is first used."
                    PrintLine(PrintFileNr, Atext)
                    PrintLine(PrintFileNr)
                    If rbInternal.Checked Then
                        Atext = "Internal "
                    Else : Atext = "External "
                    End If

                    Select Case GearType
                        Case 1 : Atext = Atext & "Spur Gear"
                        Case 2 : Atext = Atext & "Helical Gear"
                            Atext = Atext & ", Helix Angle " & Format((PGParms.beta), "0.###")

                    End Select

                    Atext = Atext & ", Pressure Angle " & Format((PGParms.alpha_N), "0.###")
                    PrintLine(PrintFileNr, Atext)

                    ' The colon-joined stub check belongs to the Else clause, so the stub suffix
                    ' can appear only on the diametral-pitch path.
                    If rbModule.Checked Then Atext = "mn - Normal Module".PadRight(45) & Format(PGParms.mn_Module, "0.###").PadLeft(10) Else Atext = "Normal Diametral Pitch".PadRight(45) & Format((25.4 / PGParms.mn_Module), "0.###").PadLeft(10) : If DPStub <> DP Then Atext = Atext & "/" & Format(DPStub, "0.###")
                    PrintLine(PrintFileNr, Atext)
                    Atext = "Quality".PadRight(45) & cmbQuality.Text.PadLeft(10)
                    PrintLine(PrintFileNr, Atext)
                    Atext = "b  - Face Width".PadRight(45) & (Format(PGParms.b * LengthFactor, "0.###")).PadLeft(10) & LengthUnit : PrintLine(PrintFileNr, Atext)
                    Atext = "z1 - Pinion Teeth".PadRight(45) & Format(PGParms.Z1, "0").PadLeft(10)
                    PrintLine(PrintFileNr, Atext)
                    If rbRack.Checked Then
                        Atext = "z2 - Gear Teeth".PadRight(45) & "Rack".PadLeft(10)
                    Else
                        Atext = "z2 - Gear Teeth".PadRight(45) & Format(Abs(PGParms.Z2), "0").PadLeft(10)
                    End If
                    PrintLine(PrintFileNr, Atext)
                    PrintLine(PrintFileNr)
                    Atext = "CH - Helical factor".PadRight(47)
                    Atext = Atext & Format(Testfactors.CH, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "KB - Rim Thickness Factor 5.2.5".PadRight(47)
                    Atext = Atext & Format(Testfactors.KB, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "Kf - Stress Correction Factor 5.72".PadRight(47)
                    Atext = Atext & Format(Testfactors.Kf(0), "0.###").PadLeft(7) & Format(Testfactors.Kf(1), "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "KH - Load Distribution Factor 15.1".PadRight(47)
                    Atext = Atext & Format(Testfactors.KH, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "  KHe - Mesh alignment correction Factor 15.3".PadRight(47)
                    Atext = Atext & Format(Testfactors.KHe, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "  KHma - Mesh alignment Factor 15.3".PadRight(47)
                    Atext = Atext & Format(Testfactors.KHma, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "  KHmc - Lead Correction Factor 15.3".PadRight(47)
                    Atext = Atext & Format(Testfactors.KHmc, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "  KHpf - Pinion proportion Factor 15.3".PadRight(47)
                    Atext = Atext & Format(Testfactors.KHpf, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "  KHpm - Pinion proportion modifier 15.3".PadRight(47)
                    Atext = Atext & Format(Testfactors.KHpm, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "Ko - Overload Factor 9".PadRight(47)
                    Atext = Atext & Format(Testfactors.Ko, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "Ks - Size Factor 20".PadRight(47)
                    Atext = Atext & Format(Testfactors.Ks(0), "0.###").PadLeft(7) & Format(Testfactors.Ks(1), "0.###").PadLeft(7)
                    PrintLine(PrintFileNr, Atext)
                    Atext = "Ksf - Service Factor Bending fw".PadRight(47)
                    Atext = Atext & (Format(Testfactors.Ksf, "0.###")).PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "Kv - Dynamic Factor 5.2.1".PadRight(47)
                    Atext = Atext & Format(Testfactors.Kv, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "Ky - Yield Strength Factor 16.5".PadRight(47)
                    Atext = Atext & Format(Testfactors.Ky(0), "0.###").PadLeft(7) & Format(Testfactors.Ky(1), "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "SF - Safety Factor Bending 11".PadRight(47)
                    Atext = Atext & Format(Testfactors.SF_Bending, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "SH - Safety Factor Pitting 11".PadRight(47)
                    Atext = Atext & Format(Testfactors.SF_Surface, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "ZI - Geometry Factor Pit 6.1".PadRight(47)
                    Atext = Atext & Format(Testfactors.Z_I, "0.000").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "YJ - Geometry Factor - bending 6.2".PadRight(47)
                    Atext = Atext & Format(Testfactors.YJ(0), "0.00").PadLeft(7) & Format(Testfactors.YJ(1), "0.00").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "YZ - Reliability Factor 18".PadRight(47)
                    Atext = Atext & Format(Testfactors.YZ, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "Ytheta - Temperature Factor 19".PadRight(47)
                    Atext = Atext & Format(Testfactors.YTheta, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "ZE - Elastic Coefficient 12".PadRight(47)
                    Atext = Atext & Format(Testfactors.ZE * FactorZE, "0").PadLeft(7) & StressU : PrintLine(PrintFileNr, Atext)
                    Atext = "ZR - Surface Condition Factor Pit 13".PadRight(47)
                    Atext = Atext & Format(Testfactors.Zr(0), "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "ZW - Hardness Ratio Factor 17".PadRight(47)
                    Atext = Atext & Format(Testfactors.Zw(0), "0.###").PadLeft(7) & Format(Testfactors.Zw(1), "0.###").PadLeft(7)
                    PrintLine(PrintFileNr, Atext)
                    Atext = "sigmaFP - Allowable Stress Nr. 5.2.2".PadRight(47)
                    Atext = Atext & Format(Testfactors.SigmaFP(0) * FactorHertz, "0.#").PadLeft(7) & Format(Testfactors.SigmaFP(1) * FactorHertz, "0.#").PadLeft(7) & HertzU
                    PrintLine(PrintFileNr, Atext)
                    Atext = "sigmaHP - Allowable Stress Nr. 5.1.2".PadRight(47)
                    Atext = Atext & Format(Testfactors.SigmaHP(0) * FactorHertz, "0.#").PadLeft(7) & Format(Testfactors.SigmaHP(1) * FactorHertz, "0.#").PadLeft(7) & HertzU
                    PrintLine(PrintFileNr, Atext)
                    Atext = "sigmaS - Yield Strength Nr. 16.4".PadRight(47)
                    Atext = Atext & Format(Testfactors.SigmaS(0) * FactorHertz, "0.#").PadLeft(7) & Format(Testfactors.SigmaS(1) * FactorHertz, "0.#").PadLeft(7) & HertzU
                    PrintLine(PrintFileNr, Atext)

                    PrintLine(PrintFileNr)
                    Atext = "YN - Stress Cycle Life Factor - bending 17"
                    PrintLine(PrintFileNr, Atext)
                    ' The life factors are stored as (member, life index). Each row prints one
                    ' life with the pinion and then the gear value.
                    For index = 0 To Hours.GetUpperBound(0)
                        Atext = " ".PadRight(47) & (Format(Hours(index), "#,##0")).PadLeft(7)
                        Atext = Atext & (Format(Testfactors.Yn(0, index), "0.000")).PadLeft(8)
                        Atext = Atext & (Format(Testfactors.Yn(1, index), "0.000")).PadLeft(8)
                        PrintLine(PrintFileNr, Atext)
                    Next
                    Atext = "ZN - Stress Cycle Life Factor - Pitting 17"
                    PrintLine(PrintFileNr, Atext)

                    For index = 0 To Hours.GetUpperBound(0)
                        Atext = " ".PadRight(47) & (Format(Hours(index), "#,##0")).PadLeft(7)
                        Atext = Atext & (Format(Testfactors.Zn(0, index), "0.000")).PadLeft(8)
                        Atext = Atext & (Format(Testfactors.Zn(1, index), "0.000")).PadLeft(8)
                        PrintLine(PrintFileNr, Atext)
                    Next
                    Atext = "sigmaH - Contact Stress Nr. 5.1.1"
                    PrintLine(PrintFileNr, Atext)
                    For index = 0 To Hours.GetUpperBound(0)
                        Atext = " ".PadRight(47)
                        Atext = Atext & (Format(Hours(index), "#,##0")).PadLeft(7)
                        Atext = Atext & (Format(Testfactors.sigmaH(0, index) * FactorHertz, "0")).PadLeft(8)
                        Atext = Atext & (Format(Testfactors.sigmaH(1, index) * FactorHertz, "0")).PadLeft(8)
                        Atext = Atext & HertzU
                        PrintLine(PrintFileNr, Atext)
                    Next
                    ' After the cylindrical factor page is written, the failure rate returns to 1
                    ' in 100 and the safety factor to standard with a special value of 1.0. The
                    ' next click uses these unless the user changes them.
                    rbFailRate100.Checked = True
                    rbSFStandard.Checked = True : txtSafeSpecial_Bending.Text = "1.0"
                Else
                    Atext = "ANSI/AGMA factors are from ANSI/AGMA 2003-B97 except where noted."
                    PrintLine(PrintFileNr, Atext)
                    Atext = ""
                    PrintLine(PrintFileNr, Atext)
                    Atext = "AGMA variable name precedes description and is followed by " & vbCrLf & "2003-B97 section number where variable is first used."
                    PrintLine(PrintFileNr, Atext)
                    PrintLine(PrintFileNr)
                    Select Case GearType
                        Case 3
                            Atext = "Bevel Gear"
                            Atext = Atext & ", Shaft Angle " & Format((PGParms.ShaftAngle), "0.0##")
                        Case 4
                            Atext = "Spiral Bevel Gear"
                            Atext = Atext & ", Shaft Angle " & Format((PGParms.ShaftAngle), "0.0##")
                            Atext = Atext & ", Spiral Angle " & Format((PGParms.SpiralAngle), "0.0##")
                    End Select

                    Atext = Atext & ", Pressure Angle " & Format((PGParms.alpha_N), "0.###")
                    PrintLine(PrintFileNr, Atext)

                    If rbModule.Checked = True Then
                        Atext = "Outer Transverse Module".PadRight(47) & (Format(PGParms.mn_Module, "0.###")).PadLeft(7)
                    Else
                        Atext = "Normal Diametral Pitch".PadRight(47) & (Format(25.4 / PGParms.mn_Module, "0.###")).PadLeft(7)
                    End If
                    PrintLine(PrintFileNr, Atext)
                    ' For bevel pairs dw1 is Z1·m, printed here as the outer pitch diameter in the
                    ' display unit.
                    Atext = "de1 (d) - Pinion outer pitch diameter".PadRight(47) & (Format(PGParms.dw1 * LengthFactor, "0.###")).PadLeft(7) & LengthUnit : PrintLine(PrintFileNr, Atext)
                    Atext = "KA (Ko) - Overload Factor 7".PadRight(47) & (Format(Testfactors.Ko, "0.###")).PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "KHbeta (Km) - Load distribution factor 12".PadRight(47) & (Format(Testfactors.KHBeta, "0.###")).PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "Ktheta (Kt) - Temperature factor 18".PadRight(47) & (Format(Testfactors.YTheta, "0.###")).PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "Kv - Dynamic Factor 10".PadRight(47) & Format(Testfactors.Kv, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    If rbMetric.Checked = True Then
                        Atext = "met - Metric outer transverse module".PadRight(47) & Format(PGParms.mn_Module, "0.###").PadLeft(7)
                    Else
                        Atext = "DP - Outer transverse Diametral Pitch".PadRight(47) & Format(25.4 / PGParms.mn_Module, "0.###").PadLeft(7)
                    End If
                    PrintLine(PrintFileNr, Atext)
                    Atext = "SF - Safety Factor Bending 8".PadRight(47) & Format(Testfactors.SF_Bending, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "SH - Contact Safety Factor 8".PadRight(47) & Format(Testfactors.SF_Surface, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = ("sigma Flim(Sat)-Allowable Bending Stress Nr. 21").PadRight(47) & Format((Testfactors.SigmaFP(0) * FactorHertz), "0.").PadLeft(7) & Format((Testfactors.SigmaFP(1) * FactorHertz), "0.").PadLeft(7) & HertzU : PrintLine(PrintFileNr, Atext)
                    Atext = ("sigma Hlim(Sac)-Allowable Contact Stress Nr. 21").PadRight(47) & Format((Testfactors.SigmaHP(0) * FactorHertz), "0.").PadLeft(7) & Format((Testfactors.SigmaHP(1) * FactorHertz), "0.").PadLeft(7) & HertzU : PrintLine(PrintFileNr, Atext)
                    Atext = "Ybeta (Kx) - Tooth lengthwise curvature factor 14".PadRight(47) & Format(Testfactors.Ybeta, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "YJ (J) - Geometry Factor - Bending 15".PadRight(47) & Format(Testfactors.YJ(0), "0.000").PadLeft(7) & Format(Testfactors.YJ(1), "0.000").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    If GearType = 1 Or GearType = 2 Then
                        Atext = "YX (Ks) - Size Factor for bending 11".PadRight(47)
                        Atext = Atext & (Format(Testfactors.Ks(0), "0.###")).PadLeft(7) & (Format(Testfactors.Ks(1), "0.###")).PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    End If
                    Atext = "YZ (KR) - Reliability factor 19".PadRight(47) & Format(Testfactors.YZ, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "ZE (CP) - Elastic Coefficient 21".PadRight(47) & Format(Testfactors.ZE * FactorZE, "0").PadLeft(7) & StressU : PrintLine(PrintFileNr, Atext)
                    Atext = "ZI (I) - Geometry Factor - Pitting 15".PadRight(47) & Format(Testfactors.Z_I, "0.000").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "ZW (CH) - Hardness Ratio Factor 17".PadRight(47) & Format(Testfactors.Zw(0), "0.###").PadLeft(7) & Format(Testfactors.Zw(1), "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    If GearType = 3 Or GearType = 4 Then
                        Atext = "Zx (Cs) - Size factor 11".PadRight(47)
                        Atext = Atext & (Format(Testfactors.Ks(0), "0.###")).PadLeft(7) & (Format(Testfactors.Ks(1), "0.###")).PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    End If
                    Atext = "Zxc (Cxc) - Crowning factor 13".PadRight(47) & Format(Testfactors.Zxc, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "ZZ (CR) - Reliability factor 19.".PadRight(47) & Format(Testfactors.YZ, "0.###").PadLeft(7) : PrintLine(PrintFileNr, Atext)
                    Atext = "YNT (KL) - Stress Cycle Life Factor - bending 16"
                    PrintLine(PrintFileNr, Atext)
                    For index = 0 To Hours.GetUpperBound(0)
                        Atext = " ".PadRight(39) & (Format(Hours(index), "#,##0")).PadLeft(7)
                        Atext = Atext & (Format(Testfactors.Yn(0, index), "0.000")).PadLeft(8)
                        Atext = Atext & (Format(Testfactors.Yn(1, index), "0.000")).PadLeft(8)
                        PrintLine(PrintFileNr, Atext)
                    Next
                    Atext = "ZNT (CL) - Stress Cycle Life Factor - Pitting 16"
                    PrintLine(PrintFileNr, Atext)

                    For index = 0 To Hours.GetUpperBound(0)
                        Atext = " ".PadRight(39) & (Format(Hours(index), "#,##0")).PadLeft(7)
                        Atext = Atext & (Format(Testfactors.Zn(0, index), "0.000")).PadLeft(8)
                        Atext = Atext & (Format(Testfactors.Zn(1, index), "0.000")).PadLeft(8)
                        PrintLine(PrintFileNr, Atext)
                    Next
                End If

            End If


            FileClose(PrintFileNr)

        Catch ex As Exception
            ' Any exception shows the message with the Nr_pts stage, and both files are closed.
            ' Execution then continues past the Try block, so the report written so far is still
            ' shown unless printing is suppressed.
            msgboxa("Error in analysis calculation" & vbCrLf & ex.Message & vbCrLf & "point " & Format(Nr_pts, "0"), MsgBoxStyle.Critical, "Data Check", 0)

            FileClose(FileDebug)
            FileClose(PrintFileNr)
            If Debugger.IsAttached Then Stop
        End Try

        ' Regression runs and suppressed printing end here, after the report file has been written
        ' but before the dialog opens.
        If RegressionTest Or SuppressPrint Then Exit Sub
        Dim frmprt As New frmPrintResults

        ResultsFile = TempPrintFile
        frmprt.ShowDialog(Me)
    End Sub

End Class
