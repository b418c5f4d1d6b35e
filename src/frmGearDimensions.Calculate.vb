' Runs the gear-pair calculation when the Calculate button is clicked and leaves its results in
' the form's shared arrays. It first checks and normalises the inputs, prompting or stopping
' through message boxes, and converts every length to millimetres. It gives an internal gear a
' negative tooth count, so the same formulas serve all three mesh types. The order of work is:
' helix and pressure angles and diameters, then backlash allowances, then profile shifts and
' centre distance, then a per-gear loop for measurement dimensions, tip diameters, crest checks
' and tolerances, then contact ratios. Warnings the user accepts are collected in ErrorMessages,
' and a finished run writes TempPrintFile and shows it in frmPrintResults.
Option Strict On
Option Explicit On
Partial Public Class frmGearDimensions
    Inherits System.Windows.Forms.Form
    Private Sub btnCalculate_Click(sender As System.Object, e As System.EventArgs) Handles btnCalculateDimensions.Click
        ' Set by ProfileShiftFromBallDim; when it comes back True the run ends without a report.
        Dim bWarn1 As Boolean
        Dim HelixAngleRad As Double
        Dim BOutBox As Boolean
        Dim hz, WorkValue As Double
        Dim IErrorMessage As Integer

        ' The inputs are saved before any check, so the save happens even when a later check ends
        ' the run.
        FileDataName = DataFolder & SaveForNext
        SaveData(FileDataName)

        Dim BacklashSpecialMax, BacklashSpecialMin As Double
        Dim KnownBallDiameter(1), DiameterBall(1) As Double
        Dim BaseTangentNominal As Double
        Dim BaseTangentLength(1) As Double
        Dim BCalculateHelixAngle As Boolean
        Dim CenterDistance_Entered, GP, CrestMinDeflt As Double
        Dim ContactRatioPart(1) As Double
        Dim dimdif As Double
        Dim DiameterOverBalls(1) As Double
        Dim BDogClutch As Boolean
        Dim FaceContactRatio, PressureAngleBallCenter, PressureAngleTip, PressureAngleTransverse, ArgInvA, InvArgB, HelixAngleUsed As Double
        Dim SpecialTeethSpanned(1), KnownTeethSpanned(1) As Integer
        Dim LineOfActionLength, k, k1 As Double
        Dim MesgTitle As String = "Input Data Check"
        Dim BallCenterDiaA, BallCenterDiaB As Double
        Dim msg, msg3 As String
        Dim ScaleCoef, TeethSum As Double
        ' Holds the virtual tooth counts z / cos^3 of the helix angle, one per member; the
        ' undercut and preferred-shift routines take them in place of the real counts.
        Dim TiSTS(1) As Double
        Dim ODReduced As Double
        Dim ODReductionMax(1) As Double
        Dim ArgInv As Double
        ' TPS and TPP receive the preferred shifts for equal bending and equal sliding, TPS_TP the
        ' minimum shifts that avoid undercut, and SpecifiedProfileShift what the user typed.
        Dim TPS(1), TPP(1), SpecifiedProfileShift(1), TPS_TP(1) As Double
        Dim ProfileShiftSumMin, ProfileShiftReduced As Double
        ' ta(i) is True once member i has a fixed profile shift, whether typed or derived from a
        ' measurement. Later branches only solve for members whose flag is still False.
        Dim ta(1) As Boolean
        Dim ProfileShiftSum As Double
        Dim Quality_AGMA_A(1) As Integer
        Dim ContactStartLength(1) As Double
        Dim DeltaB, DeltaC As Double
        Dim Tolerance_fpt(1) As Double
        Dim MessageText As String = ""
        Dim Tolerance_FD(1) As Double
        Dim ApproachLength(1) As Double
        Dim BasePitch, ContactRatio, RackSpaceWidth, tPia As Double
        Dim x As String = ""
        Dim WholeDepthReduced, rwork As Double
        Dim iq As Integer = 0
        Dim BallDiameterPreferredMax, BallDiameterMax, BallDiameterLimit, BallDiameterMin, MinimumFaceWidth As Double
        Dim Mess1 As String
        Dim YesNo As MsgBoxResult
        Dim i As Integer
        Dim SpanRecommended, SpanMin, SpanMax As Integer
        Dim MsgPrefix As String
        Dim ArgInvB, ETP, ArcThickness, CrestCheck, CosDiamBase As Double
        Dim FPrintForm As frmPrintResults

        ' These arrays are not declared here and outlive the call, so values from an earlier run
        ' are cleared, and so are the warnings of a run that stopped before its report. Index 0
        ' is the pinion and 1 is the gear.
        NrErrorMessages = 0
        ' Zero means "not given" to later code; for example, a TeethSpanned of 0 makes the
        ' per-gear loop compute its own span. A mode left unchecked this run therefore cannot
        ' reuse an earlier value.
        For iq = 0 To 1
            BallDiameter(iq) = 0.0#
            KnownBallDiameter(iq) = 0.0#
            DiameterBall(iq) = 0.0#
            DiameterOverBalls(iq) = 0.0#
            ProfileShift(iq) = 0.0#
            SpecifiedProfileShift(iq) = 0.0#
            TeethSpanned(iq) = 0
            SpecialTeethSpanned(iq) = 0
            KnownTeethSpanned(iq) = 0
        Next iq

        CenterDistance_Entered = 0.0#

        ' While the inputs are read, ScaleCoef is the factor from millimetres to the displayed
        ' unit, so dividing an entry by it gives millimetres. After conversion it is reset to the
        ' same role for output.
        ScaleCoef = 1.0#
        If (rbEnglish.Checked) Then
            ScaleCoef = 1 / 25.4
        End If

        Try

            PartNumber(0) = txtPartNumberP.Text
            PartNumber(1) = txtPartNumberG.Text

            ' These reads are overwritten by the unit-specific branch further down, which also
            ' prompts when the chosen field is not positive.
            GModule = Value(txtModule.Text, "")
            DiametralPitch = Value(txtDiametralPitch.Text, "")
            CircularPitchMM = Value(txtCircularPitchMM.Text, "")
            CircularPitchIN = Value(txtCircularPitchIN.Text, "")
            ReferenceDiameters(0, 0) = Value(txtDia1P.Text, "")
            ReferenceDiameters(0, 1) = Value(txtDia2P.Text, "")
            ' The gear of a rack has no reference diameters. Leaving them zero makes the tolerance
            ' loop skip them, because it only works on positive diameters.
            If rbRack.Checked Then
                'rack
                ReferenceDiameters(1, 0) = 0.0#
                ReferenceDiameters(1, 1) = 0.0#
            Else
                ReferenceDiameters(1, 0) = Value(txtDia1G.Text, "")
                ReferenceDiameters(1, 1) = Value(txtDia2G.Text, "")
            End If

            ' Fixing both members' dimensions and also the centre distance (standard or entered)
            ' would over-determine the shift sum, so this combination ends the run at once.
            If (rbStandardCD.Checked Or rbNonStandardCD.Checked) And (rbSpecifiedProfileShiftP.Checked Or rbStandardProfileShiftP.Checked Or rbBallDimensionP.Checked Or rbBaseTanDimensionKnownP.Checked) And (rbSpecifiedProfileShiftG.Checked Or rbStandardProfileShiftG.Checked Or rbBallDimensionG.Checked Or rbBaseTanDimensionKnownG.Checked) Then
                YesNo = msgboxA("Dimensions of both gears(Profileshift/Dimension over Balls/Base Tangent)" + vbNewLine + _
                    "cannot be specified when" + vbNewLine + _
                    "the center distance is specified" + vbNewLine + _
                    "Change Center distance option to 'Calculate'" + vbNewLine + _
                    "or do not specify dimensions of both gears.", MsgBoxStyle.Critical, MesgTitle)
                Exit Sub
            End If

            PressureAngle = Value(txtPressureAngleDeg.Text, "")
            ' Any value below 10 degrees, including an empty or unreadable field, brings up the
            ' prompt. Cancelling the prompt returns an empty string and abandons the run.
            Do While PressureAngle < 10
                x = InputBox("Enter Pressure Angle", "Input data check", "20")
                If Len(x) <= 0 Then Exit Sub
                txtPressureAngleDeg.Text = x
                PressureAngle = Value(x, "")
            Loop

            ' Degrees, minutes and seconds are combined as deg + (sec/60 + min)/60; for example,
            ' 20, 30 and 0 give 20.5 degrees.
            PressureAngle = (Value(txtPressureAngleSec.Text, "") / 60.0# + Value(txtPressureAngleMin.Text, "")) / 60.0# + Value(txtPressureAngleDeg.Text, "")
            ' ArgInv holds the normal pressure angle in radians; every formula below uses it as
            ' the normal angle.
            ArgInv = PressureAngle * DegToRad

            'get module or diametral pitch and convert to module.
            If rbModule.Checked Then
                GModule = Value(txtModule.Text, "")
                ' The prompt loop repeats until a positive module is entered or the prompt is
                ' cancelled.
                Do While GModule <= 0
                    x = InputBox("Enter module", "Input data check", "5")
                    If Len(x) <= 0 Then Exit Sub
                    txtModule.Text = x
                    GModule = Value(x, "")
                Loop
                ' hz is the addendum height used for tip diameters and whole depth. It equals the
                ' module except when a separate stub pitch is given.
                hz = GModule

            ElseIf rbDiametralPitch.Checked Then
                DiametralPitch = Value(txtDiametralPitch.Text, "")
                'get module through diamteral pitch
                Do While DiametralPitch <= 0
                    x = InputBox("Enter Diametral Pitch", "Input data check", "6")
                    If Len(x) <= 0 Then Exit Sub
                    txtDiametralPitch.Text = x
                    DiametralPitch = Value(x, "")
                Loop
                ' A diametral pitch of 6 per inch gives a module of 25.4 / 6, about 4.233 mm.
                GModule = 25.4 / DiametralPitch
                DiametralPitchStub = Value(txtDiametralPitchStub.Text, "") 'Setting Diametral Pitch stub
                ' Without a stub pitch the addendum equals the module. With a stub pitch of 8, hz
                ' is 3.175 mm, which is smaller than the module and later selects the 1.8-module
                ' whole depth.
                If DiametralPitchStub <= 0 Then DiametralPitchStub = DiametralPitch
                hz = 25.4 / DiametralPitchStub

            ElseIf rbCircularPitchMm.Checked Then
                CircularPitchMM = Value(txtCircularPitchMM.Text, "")
                Do While CircularPitchMM <= 0
                    x = InputBox("Enter circular pitch", "Input data check", "15")
                    If Len(x) <= 0 Then Exit Sub
                    txtCircularPitchMM.Text = x
                    CircularPitchMM = Value(x, "")
                Loop
                hz = GModule
            ElseIf rbCircularPitchIn.Checked Then
                CircularPitchIN = Value(txtCircularPitchIN.Text, "")
                Do While CircularPitchIN <= 0
                    x = InputBox("Enter circular pitch", "Input data check", "0.5")
                    If Len(x) <= 0 Then Exit Sub
                    txtCircularPitchIN.Text = x
                    CircularPitchIN = Value(x, "")
                Loop
                hz = GModule
            End If

            If rbInternalGear.Checked Then
                ' MeshCode is 0 for external, 1 for internal and 2 for a rack. Later branches test
                ' these numbers directly, and the backlash and tolerance routines receive them.
                MeshCode = 1
            ElseIf rbExternalGear.Checked Then
                MeshCode = 0
            Else 'RbRacK.Checked
                MeshCode = 2
            End If

            If rbHelical.Checked Then
                ' When the helix angle is to be solved, it stays zero until a centre distance is
                ' known. The standard centre distance computed below uses cos 0 until then.
                If chkCalculateHelixAngle.Checked Then
                    HelixAngleDeg = 0.0#
                    HelixAngleRad = 0.0#
                Else
                    HelixAngleDeg = (Value(txtHelixAngleSec.Text, "") / 60.0# + Value(txtHelixAngleMin.Text, "")) / 60.0# + Value(txtHelixAngleDeg.Text, "")
                    HelixAngleRad = HelixAngleDeg * DegToRad
                    ' A zero or negative helix angle on a helical gear stops the run, and so does
                    ' one above 60 degrees.
                    If HelixAngleRad <= 0.0# Then
                        YesNo = msgboxA("Helical gear specified but no helix angle entered" + vbNewLine + "Select spur gear or enter helix angle", MsgBoxStyle.Critical, MesgTitle)
                        Exit Sub
                    ElseIf HelixAngleDeg > 60.0# Then
                        YesNo = msgboxA("Helix angle specified is too large (>60-deg)", MsgBoxStyle.Critical, MesgTitle)
                        Exit Sub
                    End If
                End If

            Else
                HelixAngleDeg = 0.0#
            End If

            ta(0) = False
            ' Both the specified and the standard shift options read the same text box. Either one
            ' marks the pinion's shift as fixed.
            If rbSpecifiedProfileShiftP.Checked Or rbStandardProfileShiftP.Checked Then
                SpecifiedProfileShift(0) = Value(txtSpecifiedProfileShiftP.Text, "")
                ta(0) = True
            Else
                SpecifiedProfileShift(0) = 0.0#
            End If
            ProfileShift(0) = SpecifiedProfileShift(0)
            ta(1) = False

            If rbSpecifiedProfileShiftG.Checked Or rbStandardProfileShiftG.Checked Then
                SpecifiedProfileShift(1) = Value(txtSpecifiedProfileShiftG.Text, "")
                ta(1) = True
            Else
                SpecifiedProfileShift(1) = 0.0#
            End If
            ProfileShift(1) = SpecifiedProfileShift(1)

            For i = 0 To 1
                ' And binds tighter than Or, so the warning appears for any shift beyond plus or
                ' minus 1.5, and also for a pinion shift below -0.5.
                If Math.Abs(SpecifiedProfileShift(i)) > 1.5 Or i = 0 And ProfileShift(i) < -0.5 Then
                    MsgPrefix = "Excesive profile shift specified.  "
                    msg = Format(SpecifiedProfileShift(i), "0.0##") + vbNewLine + "Do you want to proceed with the calculation?"
                    YesNo = msgboxA(MsgPrefix + msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, MesgTitle)
                    If YesNo = MsgBoxResult.No Then Exit Sub
                End If
            Next i

            ' At standard centre distance with neither shift given, both shifts are forced to
            ' zero.
            If rbStandardCD.Checked And rbUnspecifiedProfileShiftP.Checked And rbUnspecifiedProfileShiftG.Checked Then
                ProfileShift(0) = 0.0#
                ProfileShift(1) = 0.0#
            End If

            If rbNonStandardCD.Checked Then
                ' A typed centre distance is also the starting operating distance. Zero here means
                ' none was entered; the helix-angle and non-standard checks below rely on that.
                CenterDistance_Entered = Value(txtNonStandardCD.Text, "")
                debugR("Dim", "CenterDistance_Entered", CenterDistance_Entered, "rbNonStandardCD.Checked")
            Else
                CenterDistance_Entered = 0.0#
                debugR("Dim", "CenterDistance_Entered", CenterDistance_Entered, "Not rbNonStandardCD.Checked")
            End If

            CenterDistance_Operating = CenterDistance_Entered
            debugR("Dim", "CenterDistance_Operating", CenterDistance_Operating, "Center distance entered")

            If rbBacklashSpecial.Checked Then
                ' English inputs are divided by ScaleCoef (1/25.4), which turns inches into
                ' millimetres for comparison with the module. For example, 0.004 in becomes 0.1016
                ' mm; with module 5 the limits are 0.75 mm (stop) and 0.35 mm (ask).
                BacklashSpecialMax = Value(txtSpecialBklashMax.Text, "") / ScaleCoef
                BacklashSpecialMin = Value(txtSpecialBklashMin.Text, "") / ScaleCoef
                If BacklashSpecialMax > 0.15 * GModule Then
                    YesNo = msgboxA("Excessive Maximum Backlash tolerance specified " + Format(ScaleCoef * BacklashSpecialMax, "0.0###"), MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                ElseIf BacklashSpecialMax > 0.07 * GModule Then
                    YesNo = msgboxA("Unusually large Maximum Backlash tolerance specified " + Format(ScaleCoef * BacklashSpecialMax, "0.0###") + vbNewLine + "Do you want to proceed with the calculation?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, MesgTitle)
                    If YesNo <> MsgBoxResult.Yes Then
                        Exit Sub
                    End If
                End If
                ' Equal limits are rejected as well. Zero or negative limits only bring up a
                ' question, because the stop check runs first.
                If BacklashSpecialMin >= BacklashSpecialMax Then
                    YesNo = msgboxA("Minimum Backlash must be less than Maximum Backlash " + Format(ScaleCoef * BacklashSpecialMin, "0.0##"), MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                ElseIf BacklashSpecialMax <= 0.0# Or BacklashSpecialMin <= 0.0# Then
                    YesNo = msgboxA("Warning - Zero or negative backlash tolerance specified" + vbNewLine + "Do you want to proceed with the calculation?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, MesgTitle)
                    If YesNo <> MsgBoxResult.Yes Then
                        Exit Sub
                    End If
                End If
                ' The limits go back to the entered unit here. The metric block below then
                ' multiplies them by 25.4 together with every other length.
                BacklashSpecialMax = ScaleCoef * BacklashSpecialMax
                BacklashSpecialMin = ScaleCoef * BacklashSpecialMin
            Else
                BacklashSpecialMax = 0.0#
                BacklashSpecialMin = 0.0#
            End If

            ' The letter code chooses the allowance band inside the backlash routines. It is
            ' changed to "Special" later if any allowance comes back zero.
            If rbBacklashBC.Checked Then
                BacklashLetters = "BC"
            ElseIf rbBacklashCD.Checked Then
                BacklashLetters = "CD"
            ElseIf rbBacklashD.Checked Then
                BacklashLetters = "D"
            ElseIf rbBacklashF.Checked Then
                BacklashLetters = "F"
            ElseIf rbBacklashG.Checked Then
                BacklashLetters = "G"
            ElseIf rbBacklashSpecial.Checked Then
                BacklashLetters = "Special"
            ElseIf rbBacklashStandard.Checked Then
                BacklashLetters = "Standard"
            ElseIf rbBacklashReduced.Checked Then
                BacklashLetters = "Reduced"
            End If

            If rbEnglish.Checked Then
                ' Mess1 is only the default text offered in the face-width prompt, 2 in inches or
                ' 25 in millimetres.
                Mess1 = "2"
            Else
                Mess1 = "25"
            End If
            FaceWidth(0) = Value(txtFaceWidthP.Text, "")
            Do While FaceWidth(0) <= 0
                x = InputBox("Enter pinion face width (>0)", "Input data check", Mess1)
                If Len(x) <= 0 Then Exit Sub
                txtFaceWidthP.Text = x
                FaceWidth(0) = Value(x, "")
            Loop
            FaceWidth(1) = Value(txtFaceWidthG.Text, "")
            Do While FaceWidth(1) <= 0
                ' The gear width prompt offers the pinion's width as its default.
                x = InputBox("Enter gear face width (>0)", "Input data check", txtFaceWidthP.Text)
                If Len(x) <= 0 Then Exit Sub
                txtFaceWidthG.Text = x
                FaceWidth(1) = Value(x, "")
            Loop
            Nteeth(0) = CInt(Value(txtNTeethP.Text, ""))
            ' Fewer than 6 pinion teeth forces a prompt. From 6 to 17 teeth the undercut question
            ' below is asked instead.
            Do While Nteeth(0) < 6
                x = InputBox("Too few Pinion Teeth(18 or more recommended)", "Input data check", "20")
                If Len(x) <= 0 Then Exit Sub
                txtNTeethP.Text = x
                Nteeth(0) = CInt(Value(x, ""))
            Loop

            If Nteeth(0) < 18 Then
                YesNo = msgboxA("Less than 18 teeth can result in severe undercutting" + vbNewLine + "Do you want to proceed?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, MesgTitle)
                If YesNo = MsgBoxResult.No Then Exit Sub
            End If

            Nteeth(1) = CInt(Value(txtNTeethG.Text, ""))
            ' The gear may not have fewer teeth than the pinion. Equal counts on an internal gear
            ' make it a dog clutch.
            Do While Nteeth(1) < Nteeth(0)
                x = InputBox("Number of teeth on gear must be >= number of teeth on pinion." + vbNewLine + "Enter number of Gear teeth", "Input data check", txtNTeethP.Text)
                If Len(x) <= 0 Then Exit Sub
                txtNTeethG.Text = x
                Nteeth(1) = CInt(Value(x, ""))
            Loop

            If rbDIN3963.Checked Or rbISOStandards.Checked Or rbAGMA2015.Checked Then
                ' Val reads the number that starts at the fourth character of the combo text. The
                ' two quality scales are linked by n' = 17 - n, so AGMA 10 becomes 7 and DIN/ISO 7
                ' becomes AGMA 10.
                QualityDIN_ISO_AGMA_A(0) = CInt(Val(Mid(cmbQualityP.Text, 4)))
                QualityDIN_ISO_AGMA_A(1) = CInt(Val(Mid(cmbQualityG.Text, 4)))
                Quality_AGMA_A(0) = 17 - QualityDIN_ISO_AGMA_A(0)
                Quality_AGMA_A(1) = 17 - QualityDIN_ISO_AGMA_A(1)
            Else
                Quality_AGMA_A(0) = CInt(Val(Mid(cmbQualityP.Text, 4)))
                Quality_AGMA_A(1) = CInt(Val(Mid(cmbQualityG.Text, 4)))
                QualityDIN_ISO_AGMA_A(0) = 17 - Quality_AGMA_A(0)
                QualityDIN_ISO_AGMA_A(1) = 17 - Quality_AGMA_A(1)
            End If

            msg = ""
            ' Only the DIN/ISO/AGMA 2015 number is tested. A quality of 0 or one that cannot be
            ' parsed stops the run here.
            If QualityDIN_ISO_AGMA_A(0) < 1 Then msg = msg + "Pinion Quality not set" + vbNewLine
            If QualityDIN_ISO_AGMA_A(1) < 1 Then msg = msg + "Gear Quality not set"

            If msg.Length > 0 Then
                YesNo = msgboxA(msg, MsgBoxStyle.Critical, MesgTitle)
                Exit Sub
            End If

            MesgTitle = "Error Check"

            ' Ball limits scale with the module. For module 5 the hard range is 7.2 to 12.5 mm and
            ' the recommended open range is 8.14 to 10 mm.
            BallDiameterMin = 1.44 * GModule
            BallDiameterLimit = 1.628 * GModule
            BallDiameterPreferredMax = 2.0# * GModule
            BallDiameterMax = 2.5 * GModule

            ' The default ball diameter is computed first, so an empty special entry can fall back
            ' to it.
            BallDiameter(0) = BallDiameterDefault(0, ProfileShift(0))

            If chkInspectionBallDiaP.Checked Then
                DiameterBall(0) = Value(txtInspectionBallDiameterP.Text, "")
                If rbEnglish.Checked Then
                    ' The entry is converted to millimetres so that it can be compared with the
                    ' module-based limits.
                    DiameterBall(0) = DiameterBall(0) * 25.4
                End If

                If DiameterBall(0) <= 0.0# Then
                    MsgPrefix = "Special inspection ball diameter not entered for pinion" + vbNewLine + "Do you wish to proceed using default value?  (" + Format(ScaleCoef * BallDiameter(0), "0.000") + " )"
                    YesNo = msgboxA(MsgPrefix, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, MesgTitle)
                    If YesNo = MsgBoxResult.No Then Exit Sub
                Else
                    BallDiameter(0) = DiameterBall(0)
                    If BallDiameter(0) < BallDiameterMin Then
                        MsgPrefix = "Pin diameter for pinion measurement is to small" + vbNewLine + _
                            "Minimum is " + Format(ScaleCoef * BallDiameterMin, "0.000")
                        YesNo = msgboxA(MsgPrefix, MsgBoxStyle.Critical, MesgTitle)
                        Exit Sub
                    ElseIf BallDiameter(0) > BallDiameterMax Then
                        MsgPrefix = "Pin diameter for pinion measurement is to large" + vbNewLine + "Maximum is " + Format(ScaleCoef * BallDiameterMax, "0.000")
                        YesNo = msgboxA(MsgPrefix, MsgBoxStyle.Critical, MesgTitle)
                        Exit Sub
                    ElseIf Not (BallDiameter(0) > BallDiameterLimit And BallDiameter(0) < BallDiameterPreferredMax) Then
                        MsgPrefix = "Pin diameter for pinion measurement " + Format(ScaleCoef * BallDiameter(0), "0.000#") + " is out of recommended range" + vbNewLine + _
                           "Range is " + Format(ScaleCoef * (BallDiameterLimit + 0.001), "0.000") + " to " + Format(ScaleCoef * BallDiameterPreferredMax - 0.001, "0.000")
                        msg = MsgPrefix
                        msg = msg + vbNewLine + "Results may be inaccuate." + vbNewLine + "Do you want to continue"
                        YesNo = msgboxA(msg, MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, MesgTitle)
                        If YesNo = MsgBoxResult.No Then Exit Sub
                    End If
                End If
            End If

            If rbEnglish.Checked Then
                ' The value is turned back into inches here only because the metric block below
                ' multiplies every BallDiameter by 25.4. The net result is millimetres.
                BallDiameter(0) /= 25.4
            End If

            If (chkInspectionBaseTanTeethSpannedP.Checked) Then
                SpecialTeethSpanned(0) = CInt(Value(txtInspTeethSpannedP.Text, ""))
                ' The span must lie between 2 and z/4. The / operator divides as Double, so a
                ' 20-tooth pinion allows at most 5 teeth spanned.
                If SpecialTeethSpanned(0) < 2 Or SpecialTeethSpanned(0) > Nteeth(0) / 4 Then
                    MsgPrefix = "Nr. of pinion teeth spanned cannot be less than 2" + vbNewLine + " or greater than " + Format(CInt(Nteeth(0) / 4), "0")
                    YesNo = msgboxA(MsgPrefix, MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If
                ' Recommended span is z*alpha/(180 cos beta) + 0.5 + 2x/(pi + tan alpha), rounded
                ' by CInt. For 20 teeth, 20 degrees, spur and zero shift: 2.222 + 0.5 = 2.722,
                ' which gives 3.
                SpanRecommended = CInt(Nteeth(0) * PressureAngle / (180.0# * Math.Cos(HelixAngleRad)) + 0.5 + 2.0# * ProfileShift(0) / (Math.PI + Math.Tan(ArgInv)))

                ' The recommended band is one tooth either side, but never below 2. For the
                ' example above it is 2 to 4.
                SpanMin = Math.Max(SpanRecommended - 1, 2)

                SpanMax = SpanRecommended + 1

                If SpecialTeethSpanned(0) < SpanMin Or SpecialTeethSpanned(0) > SpanMax Then
                    msg = "Nr. of pinon teeth spanned ( " + Format(SpecialTeethSpanned(0), "0") + " ) is outside recomended range." + vbNewLine
                    If SpanMin = SpanMax Then
                        msg = msg + "Recommended number of pinion teeth spanned is " + Format(SpanMin, "0")
                    Else
                        msg = msg + "Range for number of pinion teeth spanned is " + Format(SpanMin, "0") + " to " + Format(SpanMax, "0")
                    End If

                    msg = msg + vbNewLine + "Results may be inaccurate." + vbNewLine + "Do you want to proceed?"
                    YesNo = msgboxA(msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, MesgTitle)
                    If YesNo = MsgBoxResult.No Then Exit Sub
                End If
                ' A user span that is accepted goes into TeethSpanned, so the per-gear loop does
                ' not compute its own.
                TeethSpanned(0) = SpecialTeethSpanned(0)
            Else
                SpecialTeethSpanned(0) = 0
            End If

            ' The internal gear gets its own ball range, with the lower limit equal to the
            ' minimum. For module 5 that is 7.2 to 12.5 mm hard and below 8.64 mm recommended.
            If rbInternalGear.Checked Then
                BallDiameterMin = 1.44 * GModule
                BallDiameterLimit = 1.44 * GModule
                BallDiameterPreferredMax = 1.728 * GModule
                BallDiameterMax = 2.5 * GModule
            End If

            ' The gear default is computed after the internal-gear limits are set and after its
            ' profile shift is known.
            BallDiameter(1) = BallDiameterDefault(1, ProfileShift(1))

            If chkInspectionBallDiaG.Checked Then
                DiameterBall(1) = Value(txtInspectionBallDiameterG.Text, "")
                If rbEnglish.Checked Then
                    DiameterBall(1) = DiameterBall(1) * 25.4
                End If
                If DiameterBall(1) <= 0.0# Then
                    MsgPrefix = "Special inspection ball diameter not entered for gear" + vbNewLine + "Proceed using default value?"
                    YesNo = msgboxA(MsgPrefix, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, MesgTitle)
                    If YesNo = MsgBoxResult.No Then Exit Sub
                Else
                    BallDiameter(1) = DiameterBall(1)
                    If BallDiameter(1) < BallDiameterMin Then
                        MsgPrefix = "Pin diameter for gear measurement is too small" + vbNewLine + "Minimum is " + Format(ScaleCoef * BallDiameterMin, "0.000")
                        YesNo = msgboxA(MsgPrefix, MsgBoxStyle.Critical, MesgTitle)
                        Exit Sub
                    ElseIf BallDiameter(1) > BallDiameterMax Then
                        MsgPrefix = "Pin diameter for gear measurement is to large" + vbNewLine + "Maximum is " + Format(ScaleCoef * BallDiameterMax, "0.000")
                        YesNo = msgboxA(MsgPrefix, MsgBoxStyle.Critical, MesgTitle)
                        Exit Sub
                    ElseIf Not (BallDiameter(1) > BallDiameterLimit And BallDiameter(1) < BallDiameterPreferredMax) Then
                        MsgPrefix = "Pin diameter for gear measurement " + Format(ScaleCoef * BallDiameter(1), "0.000#") + " is out of recommended range" + vbNewLine + _
                           "Range is " + Format(ScaleCoef * BallDiameterLimit + 0.001, "0.000#") + " to " + Format(ScaleCoef * BallDiameterPreferredMax - 0.001, "0.000#")
                        msg = MsgPrefix
                        msg = msg + vbNewLine + "Results may be inaccurate." + vbNewLine + "Do you want to continue"
                        YesNo = msgboxA(msg, MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, MesgTitle)
                        If YesNo = MsgBoxResult.No Then Exit Sub
                    End If
                End If
            End If
            If rbEnglish.Checked Then
                BallDiameter(1) /= 25.4
            End If

            If (chkInspectionBaseTanTeethSpannedG.Checked) Then
                SpecialTeethSpanned(1) = CInt(Value(txtInspTeethSpannedG.Text, ""))
                ' The span check mirrors the pinion's check, with z/4 taken from the gear tooth
                ' count.
                If SpecialTeethSpanned(1) < 2 Or SpecialTeethSpanned(1) > Nteeth(1) / 4 Then
                    MsgPrefix = "Nr. of gear teeth spanned cannot be less than 2" + vbNewLine + " or greater than " + Format(Nteeth(1) / 4, "0")
                    YesNo = msgboxA(MsgPrefix, MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If
                SpanRecommended = CInt(Nteeth(1) * PressureAngle / (180.0# * Math.Cos(HelixAngleRad)) + 0.5 + 2.0# * ProfileShift(1) / (Math.PI + Math.Tan(ArgInv)))

                SpanMin = Math.Max(SpanRecommended - 1, 2)

                SpanMax = SpanRecommended + 1
                If SpecialTeethSpanned(1) < SpanMin Or SpecialTeethSpanned(1) > SpanMax Then
                    msg = "Nr. of gear teeth spanned ( " + Format(SpecialTeethSpanned(1), "0") + " ) is outside recomended range" + vbNewLine
                    If SpanMin = SpanMax Then
                        msg = msg + "Recommended number of gear teeth spanned is " + Format(SpanMin, "0")
                    Else
                        msg = msg + "Range for number of gear teeth spanned is " + Format(SpanMin, "0") + " to " + Format(SpanMax, "0")
                    End If
                    msg = msg + vbNewLine + "Results may be inaccurate" + vbNewLine + "Do you want to proceed?"
                    YesNo = msgboxA(msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, MesgTitle)
                    If YesNo = MsgBoxResult.No Then Exit Sub
                End If
                TeethSpanned(1) = SpecialTeethSpanned(1)
            Else
                SpecialTeethSpanned(1) = 0
            End If

            ' With a measured base tangent, its span becomes TeethSpanned and replaces any
            ' inspection span chosen above, because this step runs later.
            If rbBaseTanDimensionKnownP.Checked Then
                BaseTangentLength(0) = Value(txtBaseTangentKnownP.Text, "")
                If BaseTangentLength(0) <= 0.0# Then
                    YesNo = msgboxA("Base tangent dimension not entered.", MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If

                KnownTeethSpanned(0) = CInt(Value(txtKnownTeethSpannedP.Text, ""))
                If KnownTeethSpanned(0) < 2 Then
                    YesNo = msgboxA("Number of teeth spanned for Base tangent" + vbNewLine + "must be greater than 1", MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If
                TeethSpanned(0) = KnownTeethSpanned(0)
            Else
                BaseTangentLength(0) = 0.0#
            End If

            ' With a measured dimension over balls, the known ball diameter replaces both the
            ' default and the inspection value for that member, and the range checks above are not
            ' applied to it.
            If rbBallDimensionP.Checked Then
                DiameterOverBalls(0) = Value(txtDimensionOverPinsExistingP.Text, "")

                If DiameterOverBalls(0) <= 0.0# Then
                    YesNo = msgboxA("Dimension over balls not entered for pinion.", MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If
                KnownBallDiameter(0) = Value(txtBallDiaKnownP.Text, "")
                BallDiameter(0) = KnownBallDiameter(0)
                If BallDiameter(0) <= 0.0# Then
                    YesNo = msgboxA("Ball diameter for pinion measurement not entered", MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If

            Else
                DiameterOverBalls(0) = 0.0#
                KnownBallDiameter(0) = 0.0#
            End If
            If rbBaseTanDimensionKnownG.Checked Then
                BaseTangentLength(1) = Value(txtBaseTangentKnownG.Text, "")
                If BaseTangentLength(1) <= 0.0# Then
                    YesNo = msgboxA("Base tangent dimension not entered.", MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If
                KnownTeethSpanned(1) = CInt(Value(txtKnownTeethSpannedG.Text, ""))
                If KnownTeethSpanned(1) < 2 Then
                    YesNo = msgboxA("Number of teeth spanned for Base tangent" + vbNewLine + "must be greater than 1", MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If
                TeethSpanned(1) = KnownTeethSpanned(1)
            Else
                BaseTangentLength(1) = 0.0#
            End If

            If rbBallDimensionG.Checked Then
                DiameterOverBalls(1) = Value(txtDimensionOverPinsExistingG.Text, "")
                If DiameterOverBalls(1) <= 0.0# Then
                    YesNo = msgboxA("Dimension over balls not entered.", MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If
                KnownBallDiameter(1) = Value(txtBallDiaKnownG.Text, "")
                ' The known ball diameter is stored before it is checked, but a zero value ends
                ' the run before it is used.
                BallDiameter(1) = KnownBallDiameter(1)
                If KnownBallDiameter(1) <= 0.0# Then
                    YesNo = msgboxA("Ball diameter not entered for Gear", MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If

            Else
                DiameterOverBalls(1) = 0.0#
                KnownBallDiameter(1) = 0.0#
            End If

            ' Every length is now converted to millimetres, and from here ScaleCoef turns
            ' millimetres back into the displayed unit for messages and output.
            If rbEnglish.Checked Then
                BacklashSpecialMax = BacklashSpecialMax * 25.4
                BacklashSpecialMin = BacklashSpecialMin * 25.4
                CenterDistance_Entered = CenterDistance_Entered * 25.4
                CenterDistance_Operating = CenterDistance_Operating * 25.4
                For iq = 0 To 1
                    FaceWidth(iq) = FaceWidth(iq) * 25.4
                    ReferenceDiameters(iq, 0) = ReferenceDiameters(iq, 0) * 25.4
                    ReferenceDiameters(iq, 1) = ReferenceDiameters(iq, 1) * 25.4
                    BaseTangentLength(iq) = BaseTangentLength(iq) * 25.4
                    BallDiameter(iq) = BallDiameter(iq) * 25.4
                    DiameterOverBalls(iq) = DiameterOverBalls(iq) * 25.4
                Next iq
                ScaleCoef = .03937007874015748031496062992125984 'convert mm to inches
            Else
                ScaleCoef = 1.0#
            End If

            BCalculateHelixAngle = chkCalculateHelixAngle.Checked

            ' Equal tooth counts on an internal mesh are treated as a dog clutch. That case allows
            ' neither a solved helix angle nor a computed or non-standard centre distance.
            BDogClutch = (Nteeth(1) = Nteeth(0)) And rbInternalGear.Checked

            If BCalculateHelixAngle = True Then
                HelixAngleDeg = 0.0#
                ' A solved helix angle needs an operating centre distance to work from, so a zero
                ' value stops the run.
                If CenterDistance_Operating = 0.0# Then
                    MsgPrefix = "Center distance must be entered" + vbNewLine + " if helix angle is to be calculated"
                    YesNo = msgboxA(MsgPrefix, MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If
            End If
            If BDogClutch = True Then
                If BCalculateHelixAngle = True Then
                    msg = "Cannot calculate helix angle for a dog clutch."
                    YesNo = msgboxA(msg, MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                ElseIf rbNonStandardCD.Checked Then
                    YesNo = msgboxA("Cannot have non-standard center distance for dog clutch", MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                ElseIf rbCalculateCD.Checked Then
                    YesNo = msgboxA("Do not use calculate center distance for dog clutch", MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If
            ElseIf rbNonStandardCD.Checked And CenterDistance_Entered <= 0.0# Then
                YesNo = msgboxA("Non-standard center distance checked but no value entered.", MsgBoxStyle.Critical, MesgTitle)
                Exit Sub

            End If

            If rbInternalGear.Checked Then
                ' For an internal mesh the gear's tooth count, its dimension over balls and both
                ' centre distances become negative. The shared formulas then give signed results,
                ' and absolute values are taken near the end.
                Nteeth(1) = -Nteeth(1)
                DiameterOverBalls(1) = -DiameterOverBalls(1)
                CenterDistance_Entered = -CenterDistance_Entered
                CenterDistance_Operating = -CenterDistance_Operating
                ' With hz equal to the module this needs z1 - z2 <= -10. For example, 20 and 28
                ' teeth give -8 and are rejected, while 20 and 30 give -10 and are accepted.
                If (BDogClutch = False) And ((Nteeth(0) + Nteeth(1)) > (-10.0# * hz / GModule)) Then
                    YesNo = msgboxA("Difference between number of teeth" + vbNewLine + _
                                     "in pinion and internal gear is insufficient.", MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If
            End If

            ' TeethSum holds the signed sum z1 + z2. Every standard
            ' centre distance and shift-sum formula below divides or multiplies by it.
            TeethSum = Nteeth(0) + Nteeth(1)

            ' Standard centre distance is (z1 + z2) m / (2 cos beta). For 20 and 40 teeth, module
            ' 5 and spur gears it is 150 mm; an internal mesh gives a negative value.
            CenterDistance_Standard = TeethSum * GModule / (2.0# * Math.Cos(HelixAngleRad))
            ' From here on HelixAngleUsed holds the helix angle in radians. It is replaced when the
            ' helix angle is solved from the centre distance.
            HelixAngleUsed = HelixAngleRad

            If BCalculateHelixAngle = True Then
                If CenterDistance_Operating <> 0 Then
                    ' The helix angle is solved from cos beta = |(z1 + z2) m / (2a)|. For 60 teeth
                    ' in total, module 5 and a = 160 mm the ratio is 0.9375, so beta is about 20.4
                    ' degrees.
                    WorkValue = Math.Abs(TeethSum * GModule / (2.0# * CenterDistance_Operating))
                End If
                If WorkValue > 1.0# Or CenterDistance_Operating = 0.0# Then
                    YesNo = msgboxA("Center distance too small" + vbNewLine + "for helix angle to be calculated" + vbNewLine + "Minimum center distance is " + Format(Math.Abs(TeethSum * GModule / 2.0#), ""), MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If
                HelixAngleUsed = Math.Acos(WorkValue)
                HelixAngleDeg = HelixAngleUsed * RadToDeg
                CenterDistance_Standard = TeethSum * GModule / (2.0# * Math.Cos(HelixAngleUsed))
            End If

            For iq = 0 To 1
                ' For 20 teeth at a 15-degree helix, cos^3 is 0.9012, so the virtual count is
                ' about 22.2.
                TiSTS(iq) = Nteeth(iq) / Math.Pow(Math.Cos(HelixAngleUsed), 3.0)
            Next iq
            ' PressureAngleTransverse holds the transverse pressure angle, atan(tan an / cos b).
            ' For 20 deg normal and 15 deg helix it is about 20.65 deg.
            PressureAngleTransverse = Math.Atan(Math.Tan(ArgInv) / Math.Cos(HelixAngleUsed))
            ArgInvA = PressureAngleTransverse
            ' DeltaB comes from sin an = sin at cos(DeltaB), which makes it the base helix angle.
            ' For spur gears it is 0.
            DeltaB = Math.Acos(Math.Sin(ArgInv) / Math.Sin(PressureAngleTransverse))
            For iq = 0 To 1
                ' Pitch diameter is z m / cos beta and base diameter is that times cos at. For 20
                ' teeth, module 5 and 20 degrees this gives 100 mm and about 93.97 mm; an internal
                ' gear gets negative values.
                DiameterPitch(iq) = Nteeth(iq) * GModule / Math.Cos(HelixAngleUsed)
                DiameterBase(iq) = DiameterPitch(iq) * Math.Cos(PressureAngleTransverse)
            Next iq

            If (rbISOStandards.Checked Or rbDIN3963.Checked) Then
                ' Allowances come back as negative thickness changes per member. AllowanceMin is
                ' the smaller reduction and AllowanceMax the larger.
                BackLashAllowanceISO(MeshCode, DiameterPitch, GModule, QualityDIN_ISO_AGMA_A, BacklashSpecialMin, BacklashSpecialMax, BacklashLetters, IErrorMessage, AllowanceMin, AllowanceMax)
                If IErrorMessage > 0 Then
                    YesNo = msgboxA("DIN/ISO standards do not apply to this case." + vbNewLine + _
                        "AGMA standard backlash is used" + vbNewLine + _
                        "Alternatively, rerun after entering" + vbNewLine + _
                        "special backlash values on main screen", MsgBoxStyle.Information, "Backlash Range Check")
                    ' The fallback is -0.015 m for the minimum and 1.5 times that for the maximum.
                    ' For module 5 these are -0.075 and -0.1125 mm per member.
                    AllowanceMin(0) = -0.03 * GModule / 2.0#
                    AllowanceMin(1) = AllowanceMin(0)
                    AllowanceMax(0) = 1.5 * AllowanceMin(0)
                    AllowanceMax(1) = 1.5 * AllowanceMin(1)
                End If
            Else
                BackLashAllowanceAGMA(MeshCode, DiameterPitch, GModule, QualityDIN_ISO_AGMA_A, BacklashSpecialMin, BacklashSpecialMax, BacklashLetters, IErrorMessage, AllowanceMin, AllowanceMax)
            End If
            For iq = 0 To 1
                ' If either allowance comes back zero, the letter code is relabelled "Special".
                If AllowanceMin(iq) = 0.0# Then BacklashLetters = "Special"
            Next iq

            ' Backlash is the negated sum of both members' allowances. The fallback example gives
            ' 0.15 mm minimum and 0.225 mm maximum, and both members share the same values.
            BackLashMin(0) = -AllowanceMin(0) - AllowanceMin(1)
            BackLashMin(1) = BackLashMin(0)

            BackLashMax(0) = -AllowanceMax(0) - AllowanceMax(1)
            BackLashMax(1) = BackLashMax(0)

            ProfileShiftSum = 0.0#
            debugR("Dim", "ProfileShiftSum", ProfileShiftSum, "Initalize")
            ' The standard centre distance is recomputed with the helix angle in use.
            CenterDistance_Standard = TeethSum * GModule / (2.0# * Math.Cos(HelixAngleUsed))

            If rbStandardCD.Checked Then
                CenterDistance_Operating = CenterDistance_Standard
                debugR("Dim", "CenterDistance_Operating", CenterDistance_Operating, "rbStandardCD.Checked")
            ElseIf rbNonStandardCD.Checked Then
                If rbRack.Checked Then
                    ' For a rack mesh, the entered value is added to half the reference diameter
                    ' of member 1, z m / (2 cos beta), to give the operating distance.
                    CenterDistance_Operating = Nteeth(1) * GModule / (2.0# * Math.Cos(HelixAngleUsed)) + CenterDistance_Entered
                    debugR("Dim", "CenterDistance_Operating", CenterDistance_Operating, "rbRack.Checked")
                Else
                    CenterDistance_Operating = CenterDistance_Entered
                    debugR("Dim", "CenterDistance_Operating", CenterDistance_Operating, "Not rbRack.Checked")
                End If
            End If

            For iq = 0 To 1
                ' A member whose shift is already fixed is left alone. Otherwise a measured
                ' dimension over balls or base tangent, if given, sets its shift.
                If (iq = 0 And ta(iq)) Or (iq = 1 And ta(iq)) Then
                    'do nothing
                ElseIf (iq = 0 And rbBallDimensionP.Checked) Or (iq = 1 And rbBallDimensionG.Checked) Then
                    ' The mean of the two backlash limits is passed, so the derived shift matches
                    ' a tooth that is halfway inside its thickness tolerance.
                    ProfileShift(iq) = ProfileShiftFromBallDim(DiameterOverBalls(iq), Nteeth(iq), BallDiameter(iq), DeltaB, DiameterBase(iq), 0.5 * (BackLashMin(iq) + BackLashMax(iq)), PressureAngleTransverse, ArgInv, ScaleCoef, bWarn1)

                    If bWarn1 = True Then
                        Exit Sub
                    End If
                    ta(iq) = True
                    ' Shifts above 3 or below -0.5 need confirmation. Once accepted, the warning
                    ' is kept for the report.
                    If ProfileShift(iq) > 3.0# Or ProfileShift(iq) < -0.5 Then
                        msg = "***Dimension over Balls results in excessive profile shift.  " + Format(ProfileShift(iq), "0.###") + vbNewLine + "Check values specified for" + vbNewLine + "dimension over balls, ball diameter," + _
                            vbNewLine + "number of teeth, helix angle" + vbNewLine + _
                            "Do you want to proceed with the calculation?"
                        YesNo = msgboxA(msg, MsgBoxStyle.Question Or MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, MesgTitle)
                        If YesNo = MsgBoxResult.No Then Exit Sub
                        ErrorMessages(NrErrorMessages) = "Excessive profile shift " + Format(ProfileShift(iq), "0.###")
                        NrErrorMessages = NrErrorMessages + 1
                    End If
                ElseIf (iq = 0 And rbBaseTanDimensionKnownP.Checked) Or (iq = 1 And rbBaseTanDimensionKnownG.Checked) Then
                    ' Unlike the ball path, this call gets both backlash limits separately,
                    ' together with the span that was measured.
                    ProfileShift(iq) = ProfileShiftFromBaseTan(GModule, Nteeth(iq), ArgInv, PressureAngleTransverse, BaseTangentLength(iq), KnownTeethSpanned(iq), BackLashMin(iq), BackLashMax(iq))
                    If ProfileShift(iq) > 3.0# Or ProfileShift(iq) < -0.5 Then
                        YesNo = msgboxA("***Base Tangent specified results in excessive profile shift.  " + Format(ProfileShift(iq), "0.###") + vbNewLine + "Check values specified for" + vbNewLine + " Base tangent," + vbNewLine + " Number of teeth spanned" + vbNewLine + "Do you want to proceed with the calculation?", MsgBoxStyle.Question Or MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, MesgTitle)
                        If YesNo = MsgBoxResult.No Then Exit Sub
                        ErrorMessages(NrErrorMessages) = "Excessive profile shift " + Format(ProfileShift(iq), "0.###")
                        NrErrorMessages = NrErrorMessages + 1
                    End If
                    ta(iq) = True
                    DiameterBall(0) = Value(txtInspectionBallDiameterP.Text, "")
                    If rbEnglish.Checked Then
                        DiameterBall(0) = DiameterBall(0) * 25.4
                    End If
                End If

            Next iq

            If rbRack.Checked Then
                'rack or pinion with straight generator
                ProfileShift(1) = 0.0#
                ta(1) = True
            End If

            If rbStandardCD.Checked Then
                ProfileShiftSum = 0.0#
                debugR("Dim", "ProfileShiftSum", ProfileShiftSum, "rbStandardCD.Checked")

                If Not (ta(0) Or ta(1)) Then
                    'Profile shift not previously calculated for either gear
                Else
                    ' At standard centre distance the shifts must cancel. If both are fixed, the
                    ' first line sets the gear to the pinion's negative and the second then leaves
                    ' the pinion unchanged, so the pinion's value wins.
                    If ta(0) Then ProfileShift(1) = -ProfileShift(0)
                    If ta(1) Then ProfileShift(0) = -ProfileShift(1)
                End If
            ElseIf rbNonStandardCD.Checked Then
                ' cos aw = a0 cos at / aw. For a0 = 150 mm, 20 degrees and aw = 152 mm the ratio
                ' is 0.9273, which gives an operating angle of about 22 degrees.
                ArgInvB = CenterDistance_Standard * Math.Cos(PressureAngleTransverse) / CenterDistance_Operating
                If Math.Abs(ArgInvB) <= 1.0# Then
                    ArgInvA = Math.Acos(ArgInvB)
                Else
                    msg = "Center distance specified is too small." + vbNewLine + _
                        "Pinion teeth " + Format(Nteeth(0), "0") + vbNewLine + _
                        "Gear teeth   " + Format(Nteeth(1), "0") + vbNewLine + _
                        "Standard CD  " + Format(ScaleCoef * CenterDistance_Standard, "0.###") + vbNewLine + _
                        "Specified CD " + Format(ScaleCoef * CenterDistance_Operating, "0.###")
                    YesNo = msgboxA(msg, MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If

                ' The shift sum is (z1 + z2)(inv aw - inv at) / (2 tan an). For the example above,
                ' (0.02005 - 0.01490) * 60 / 0.728 is about 0.42.
                ProfileShiftSum = TeethSum * (Involute(ArgInvA) - Involute(PressureAngleTransverse)) / (2.0# * Math.Tan(ArgInv))
                debugR("Dim", "ProfileShiftSum", ProfileShiftSum, "rbNonStandardCD.Checked")
                ArgInvA = Math.Acos((DiameterBase(0) + DiameterBase(1)) / (2.0# * CenterDistance_Operating))
                If Not (ta(0) Or ta(1)) Then
                    ' When neither shift is fixed, ProfileShiftNonStdCD splits the required sum
                    ' between the two members and writes both shifts.
                    ProfileShiftNonStdCD(GModule, hz, ProfileShiftSum, TiSTS(0) + TiSTS(1), Nteeth, BDogClutch, MeshCode, TPS_TP, ProfileShift)
                Else
                    If ta(0) Then ProfileShift(1) = ProfileShiftSum - ProfileShift(0)
                    If ta(1) Then ProfileShift(0) = ProfileShiftSum - ProfileShift(1)
                End If

            End If

            If rbCalculateCD.Checked Then
                If Not rbInternalGear.Checked Then
                    ProfileShiftSum = ProfileShift(1) + ProfileShift(0)
                    debugR("Dim", "ProfileShiftSum", ProfileShiftSum, "rbCalculateCD.Checked")
                    ' From inv aw = inv at + 2 (x sum) tan an / (z1 + z2), the operating angle
                    ' follows by inverse involute. An internal mesh uses the gear's shift minus
                    ' the pinion's in place of the sum.
                    ArgInvA = InverseInvolute(Involute(PressureAngleTransverse) + 2.0# * ProfileShiftSum * Math.Tan(ArgInv) / TeethSum)
                Else
                    ProfileShiftSum = ProfileShift(1) - ProfileShift(0)
                    debugR("Dim", "ProfileShiftSum", ProfileShiftSum, "rbCalculateCD.Checked")
                    ArgInvA = InverseInvolute(Involute(PressureAngleTransverse) + 2.0# * ProfileShiftSum * Math.Tan(ArgInv) / TeethSum)
                End If
                ' The operating centre distance is a0 cos at / cos aw, which keeps the base
                ' circles fixed while the pressure angle changes.
                CenterDistance_Operating = CenterDistance_Standard * Math.Cos(PressureAngleTransverse) / Math.Cos(ArgInvA)
                debugR("Dim", "CenterDistance_Operating", CenterDistance_Operating, "rbCalculateCD.Checked")
            End If

            If Not BDogClutch And rbNonStandardCD.Checked Then
                WorkValue = CenterDistance_Standard * Math.Cos(PressureAngleTransverse) / CenterDistance_Operating

                If WorkValue > 1.0# Then
                    YesNo = msgboxA("Impossible GeometryCenter distance is too small", MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If
                ArgInvA = Math.Acos(WorkValue)
                ' Below MinAllowPressAng the run stops. Below MinRecPressAng the user is asked,
                ' and an accepted case is kept as a warning.
                If ArgInvA * RadToDeg < MinAllowPressAng Then
                    msg = "Center distance specified is too small." + vbNewLine + _
                        "Operating pressure angle is below " + Format(MinAllowPressAng, "0.0") + " deg(" + Format(ArgInvA * RadToDeg, "0.00") + ")"
                    YesNo = msgboxA(msg, MsgBoxStyle.OkOnly, MesgTitle)

                    Exit Sub
                ElseIf ArgInvA * RadToDeg < MinRecPressAng Then
                    msg = "Center distance specified is small." + vbNewLine + _
                        "Operating pressure angle is below " + Format(MinRecPressAng, "0.0") + " deg(" + Format(ArgInvA * RadToDeg, "0.00") + ")" + vbNewLine + _
                        "Do you want to continue"
                    YesNo = msgboxA(msg, MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, MesgTitle)
                    If YesNo = MsgBoxResult.No Then Exit Sub

                    ErrorMessages(NrErrorMessages) = "Center distance specified is small."
                    NrErrorMessages = NrErrorMessages + 1
                End If

                ' The operating angle is recomputed from the signed base diameters and the
                ' operating distance, which gives the same angle for internal meshes.
                ArgInvA = Math.Acos((DiameterBase(0) + DiameterBase(1)) / (2.0# * CenterDistance_Operating))
            End If

            For iq = 0 To 1
                ' Kmin gives each member the shift below which its teeth would be undercut, using
                ' its virtual tooth count.
                TPS_TP(iq) = Kmin(GModule, hz, TiSTS(iq))
            Next iq

            If (BDogClutch = True) Then
                ProfileShiftSumMin = TPS_TP(0) + TPS_TP(1)
            Else
                ' ProfileShiftSumMin starts as the shift sum at which the operating pressure angle falls to 5 deg
                ' (0.0873 rad). This sum is negative. If the two undercut minima need more, it is
                ' raised to their sum, so it ends as the smallest allowed shift sum.
                ProfileShiftSumMin = (Nteeth(0) + Math.Abs(Nteeth(1))) * (Involute(0.08726646259971647) - Involute(PressureAngleTransverse)) / (2.0# * Math.Tan(ArgInv))
                If (TPS_TP(0) + TPS_TP(1)) > ProfileShiftSumMin Then
                    TPS_TP(0) = Math.Max(TPS_TP(0), Nteeth(0) * ProfileShiftSumMin / (Nteeth(0) + Math.Abs(Nteeth(1))))
                    TPS_TP(1) = Math.Max(TPS_TP(1), ProfileShiftSumMin - TPS_TP(0))
                    ProfileShiftSumMin = TPS_TP(0) + TPS_TP(1)
                End If
            End If

            ' Kpref fills TPS with the preferred shifts for equal bending and sets BOutBox, which
            ' decides whether those shifts are shown.
            Kpref(GModule, hz, ProfileShiftSum, TiSTS(0) + TiSTS(1), Nteeth, BDogClutch, MeshCode, TPS_TP, TPS, BOutBox)

            If BCalculateHelixAngle = True Then
                For iq = 0 To 1
                    ' Each unfixed shift becomes its undercut minimum, but never negative. Fixed
                    ' shifts keep the value the user typed.
                    ProfileShift(iq) = Math.Max(0.0#, TPS_TP(iq))
                    If ta(iq) Then
                        ProfileShift(iq) = SpecifiedProfileShift(iq)
                    End If

                Next iq
                ProfileShiftSum = ProfileShift(0) + ProfileShift(1)
                ' The standard distance is set back from the operating one by the shift sum times
                ' the module. For example, 160 mm with a sum of 0.3 and module 5 gives 158.5 mm.
                CenterDistance_Standard = CenterDistance_Operating - ProfileShiftSum * GModule

                debugR("Dim", "CenterDistance_Standard", CenterDistance_Standard, "CalculateHelixAngle")

                ' With 60 teeth and module 5 this is 0.946, so the helix angle is about 18.8
                ' degrees. Every angle and diameter that depends on it is then recomputed.
                WorkValue = TeethSum * GModule / (2.0# * CenterDistance_Standard)
                If WorkValue > 1.0# Then
                    YesNo = msgboxA("Center distance too small for module and number of teeth", MsgBoxStyle.Critical, MesgTitle)
                    Exit Sub
                End If
                HelixAngleUsed = Math.Acos(WorkValue)
                HelixAngleDeg = HelixAngleUsed * RadToDeg
                HelixAngleRad = HelixAngleUsed
                PressureAngleTransverse = Math.Atan(Math.Tan(ArgInv) / Math.Cos(HelixAngleUsed))
                For iq = 0 To 1
                    DiameterPitch(iq) = Nteeth(iq) * GModule / Math.Cos(HelixAngleUsed)
                    DiameterBase(iq) = DiameterPitch(iq) * Math.Cos(PressureAngleTransverse)
                Next iq
                ArgInvA = Math.Acos(CenterDistance_Standard * Math.Cos(PressureAngleTransverse) / CenterDistance_Operating)
            End If

            ' The base helix angle is recomputed here because the helix angle may have just
            ' changed.
            DeltaB = Math.Acos(Math.Sin(ArgInv) / Math.Sin(PressureAngleTransverse))
            ' The base pitch uses member 1. For an internal gear the diameter and the tooth count
            ' are both negative, so the pitch stays positive.
            BasePitch = Math.PI * DiameterBase(1) / Nteeth(1)
            FaceContactRatio = 0.0#
            MinimumFaceWidth = Math.Min(FaceWidth(0), FaceWidth(1))

            If rbHelical.Checked Then
                ' The face contact ratio is the narrower face width times tan(base helix) divided
                ' by the base pitch. ETP is the width that would make it exactly 1.15.
                FaceContactRatio = MinimumFaceWidth * Math.Tan(DeltaB) / BasePitch
                If FaceContactRatio < 1.15 Then
                    ETP = 1.15 * BasePitch / Math.Tan(DeltaB)
                    YesNo = msgboxA("**Face width is less than absolute minimum required." + vbNewLine + "Increase to minimum? " + Format(ScaleCoef * ETP, "0.000"), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question Or MsgBoxStyle.AbortRetryIgnore, MesgTitle)
                    If YesNo = MsgBoxResult.Cancel Then
                        Exit Sub
                    ElseIf YesNo = MsgBoxResult.Yes Then
                        ' On Yes both widths are raised to at least ETP, the boxes show them in
                        ' the displayed unit, and the ratio is taken as 1.15.
                        FaceWidth(0) = Math.Max(FaceWidth(0), ETP)
                        FaceWidth(1) = Math.Max(FaceWidth(1), ETP)
                        txtFaceWidthP.Text = Format(ScaleCoef * FaceWidth(0), "0.###")
                        txtFaceWidthG.Text = Format(ScaleCoef * FaceWidth(1), "0.###")
                        FaceContactRatio = 1.15
                    End If
                End If
                MesgTitle = "Information"

                If FaceContactRatio < 1.4 Then
                    YesNo = msgboxA("**Face width is less than preferred minimum of " + Format(ScaleCoef * 1.4 * BasePitch / Math.Tan(DeltaB), "0.000") + vbNewLine + vbNewLine + _
                           "Do you want to change face width?" + vbNewLine + _
                           "Yes to enter change (>= preferred mnimum)" + vbNewLine + _
                           "No to keep present value" + vbNewLine + _
                           "Cancel to return to main screen", MsgBoxStyle.Information Or MsgBoxStyle.YesNoCancel Or MsgBoxStyle.AbortRetryIgnore, MesgTitle)
                    If YesNo = MsgBoxResult.Cancel Then Exit Sub
                    If YesNo = MsgBoxResult.Yes Then
                        ' The loop keeps asking until the ratio is strictly above 1.4. The entry
                        ' is divided by ScaleCoef to get millimetres, and an empty entry abandons
                        ' the run.
                        Do While FaceContactRatio <= 1.4
                            ETP = ScaleCoef * 1.4 * BasePitch / Math.Tan(DeltaB) + 0.0005
                            x = InputBox("Enter face width >= " + Format(ETP, "0.000"), "Input Data Check", Format(ETP, "0.000"))
                            If Len(x) > 0 Then
                                WorkValue = Value(x, "") / ScaleCoef
                                FaceContactRatio = WorkValue * Math.Tan(DeltaB) / BasePitch
                            Else
                                Exit Sub
                            End If
                        Loop
                        ' Only a face narrower than the accepted value is raised. Each box then
                        ' shows the text as typed.
                        If FaceWidth(0) < WorkValue Then
                            FaceWidth(0) = WorkValue
                            txtFaceWidthP.Text = x
                        End If
                        If FaceWidth(1) < WorkValue Then
                            FaceWidth(1) = WorkValue
                            txtFaceWidthG.Text = x
                        End If
                    End If

                End If
                ' The axial pitch, base pitch / tan(base helix), is the width step at which the
                ' number of teeth in contact stays even across the face.
                msg3 = "*For minimum tooth load fluctuation, make face width  an integral multiple of " + Format(ScaleCoef * BasePitch / Math.Tan(DeltaB), "0.000") + vbNewLine + vbNewLine

                YesNo = msgboxA(msg3, MsgBoxStyle.Information, MesgTitle)

            End If

            If BDogClutch = True Or BCalculateHelixAngle = True Then
                GP = 0.0#
            Else
                InvArgB = InverseInvolute(Involute(PressureAngleTransverse) + 2.0# * ProfileShiftSumMin * Math.Tan(ArgInv) / TeethSum)
                ' GP is the operating centre distance at shift sum ProfileShiftSumMin. That is the smallest
                ' centre distance that avoids undercut, and it is quoted in the undercut messages.
                ' A dog clutch gets 0, and so does a solved helix angle, whose ProfileShiftSumMin was found
                ' for the helix angle before it was solved and whose branch reads no GP.
                GP = CenterDistance_Standard * Math.Cos(PressureAngleTransverse) / Math.Cos(InvArgB)
            End If

            If BCalculateHelixAngle = False Then
                ' When both shifts are fixed, their sum overrides any sum found earlier.
                If (ta(0) And ta(1)) Then
                    ProfileShiftSum = ProfileShift(0) + ProfileShift(1)
                End If

                ' A centre distance more than 0.001 mm away from standard means the shifts must
                ' add up to the computed sum.
                If Math.Abs(CenterDistance_Operating - CenterDistance_Standard) > 0.001 Then
                    If ta(0) And (ta(1) = False) Then
                        ProfileShift(1) = ProfileShiftSum - ProfileShift(0)
                    ElseIf ta(1) And (ta(0) = False) Then
                        ProfileShift(0) = ProfileShiftSum - ProfileShift(1)
                    ElseIf ta(0) And ta(1) Then
                        ' When both shifts are fixed, they must match the distance-derived sum to
                        ' within 0.0001, or the run stops.
                        If Math.Abs(ProfileShift(0) + ProfileShift(1) - ProfileShiftSum) > 0.0001 Then
                            YesNo = msgboxA("***Center distance specified does not agree" + vbNewLine + "with other data", MsgBoxStyle.Critical, "Error Check")
                            Exit Sub
                        End If
                    ElseIf (ta(0) = False And (ta(1) = False)) Then
                        ' The 0.0005 mm margin lets a distance rounded at GP pass. Anything
                        ' smaller than GP undercuts and stops the run.
                        If GP > CenterDistance_Operating + 0.0005 Then
                            YesNo = msgboxA("**Operating center distance specified" + vbNewLine + "will cause undercutting." + vbNewLine + _
                                           "To avoid undercutting, change to " + Format(ScaleCoef * Math.Abs(GP), "0.000"), MsgBoxStyle.Critical, MesgTitle)
                            Exit Sub
                        End If
                    End If

                    ' Shifts beyond plus or minus 1.5 need confirmation, and an accepted case is
                    ' kept as a warning.
                    If Math.Abs(ProfileShift(0)) > 1.5 Or Math.Abs(ProfileShift(1)) > 1.5 Then
                        msg = "***Center distance specified requires excessive Profile Shift" + vbNewLine + _
                              "Pinion " + Format(ProfileShift(0), "0.000").PadLeft(6) + vbNewLine + _
                              "Gear " + Format(ProfileShift(1), "0.000").PadLeft(6) + vbNewLine + _
                              "Continue?"
                        YesNo = msgboxA(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Input Data Check")
                        If YesNo = MsgBoxResult.No Then Exit Sub
                        ErrorMessages(NrErrorMessages) = "Center distance specified requires excessive Profile Shift"
                        NrErrorMessages = NrErrorMessages + 1
                    End If

                ElseIf (ta(0) Or ta(1)) = False Then
                    ' At standard distance the shift sum is zero here. An external pair whose
                    ' minimum sum is positive gets the undercut notice. Otherwise both shifts are
                    ' reset to zero.
                    If Not rbInternalGear.Checked And ProfileShiftSumMin > ProfileShiftSum Then
                        YesNo = msgboxA("**Standard operating center distance will cause undercutting." + vbNewLine + "To avoid undercutting, change to " + Format(ScaleCoef * Math.Abs(GP), "0.000") + " Minimum or use preferred Profile shifts", MsgBoxStyle.Information, "Data Check")
                    Else
                        ProfileShift(0) = 0.0#
                        ProfileShift(1) = 0.0#
                    End If

                ElseIf ta(0) And ta(1) Then

                    ProfileShiftSum = ProfileShift(0) + ProfileShift(1)
                    ' This is inv aw for the fixed shifts. Below inv(5 degrees) the run stops, and
                    ' below inv(10 degrees) it only warns.
                    WorkValue = Involute(PressureAngleTransverse) + 2.0# * ProfileShiftSum * Math.Tan(ArgInv) / TeethSum
                    If WorkValue < Involute(0.08726646259971647) Then
                        YesNo = msgboxA("*** Profile shift specified will result in operating" + vbNewLine + "pressure angle of less than 5 deg", MsgBoxStyle.Critical, MesgTitle)
                        Exit Sub
                    End If

                    ' The operating distance is taken as standard plus module times shift sum, and
                    ' the operating angle is then rebuilt from the base diameters.
                    CenterDistance_Operating = CenterDistance_Standard + GModule * ProfileShiftSum

                    debugR("Dim", "CenterDistance_Operating", CenterDistance_Operating, "Both set")

                    ArgInvA = Math.Acos((DiameterBase(0) + DiameterBase(1)) / (2.0# * CenterDistance_Operating))

                    If WorkValue < Involute(0.17453292519943295) Then
                        YesNo = msgboxA("*** Profile shift specified will result in operating" + vbNewLine + "pressure angle of less than 10 deg.", MsgBoxStyle.Exclamation, "Data Check")
                    End If
                ElseIf ta(0) Then
                    ProfileShift(1) = ProfileShiftSum - ProfileShift(0)
                ElseIf ta(1) Then
                    ProfileShift(0) = ProfileShiftSum - ProfileShift(1)
                End If

                msg3 = ""

                If (MeshCode <> 1) Then

                    ' K4Slide fills TPP with the shifts that equalise sliding. Internal meshes
                    ' skip it, so their TPP stays zero and shows nothing.
                    Call K4Slide(CenterDistance_Operating, ArgInvA, ProfileShiftSum, MeshCode, GModule, hz, Nteeth, BackLashMin, DiameterPitch, DiameterBase, TPS_TP, TPP)

                    If Math.Max(Math.Abs(TPP(0)), Math.Abs(TPP(1))) >= 0.0005 Then
                        msg3 = msg3 + "Preferred Profile shifts  (Equalized sliding)" + vbNewLine + "Pinion " + Format(TPP(0), "0.000")
                        If Not rbRack.Checked Then
                            msg3 = msg3 + "     Gear " + Format(TPP(1), "0.000")
                        End If
                        msg3 = msg3 + vbNewLine + vbNewLine
                    End If
                End If

                ' Bending-balanced shifts are shown only when Kpref set BOutBox and at least one
                ' of them rounds to something other than zero.
                If Math.Max(Math.Abs(TPS(0)), Math.Abs(TPS(1))) >= 0.0005 And BOutBox = True Then
                    msg3 = msg3 + "Preferred Profile shifts  (Equalized bending)" + vbNewLine + "Pinion " + Format(TPS(0), "0.000")
                    If rbRack.Checked = False Then msg3 = msg3 + "     Gear " + Format(TPS(1), "0.000")
                    msg3 = msg3 + vbNewLine + vbNewLine
                End If

                ' The combined message is not shown for a rack mesh.
                If msg3 <> "" And MeshCode <> 2 Then
                    YesNo = msgboxA(msg3, MsgBoxStyle.Information, "Profile shift information")
                End If

                For iq = 0 To 1
                    ' The precedence groups each test by member. A chosen preferred-shift option
                    ' replaces that member's shift with the sliding or bending value.
                    If iq = 0 And rbPrefProfileShiftESP.Checked Or iq = 1 And rbPrefProfileShiftESG.Checked Then
                        ProfileShift(iq) = TPP(iq)
                    ElseIf iq = 0 And rbPrefProfileShiftEBP.Checked Or iq = 1 And rbPrefProfileShiftEBG.Checked Then
                        ProfileShift(iq) = TPS(iq)
                    End If
                Next iq
            End If

            ' These are notices only; the run continues. The gear of an internal mesh is not
            ' checked.
            If ProfileShift(0) < TPS_TP(0) Then
                YesNo = msgboxA("*Warning: The Pinion teeth will be undercut" + vbNewLine + "To avoid undercutting, set Profile shift to preferred value" + vbNewLine + "or above a minimum of " + Format(TPS_TP(0), "0.000"), MsgBoxStyle.Information, "Data Check")
            End If
            If ProfileShift(1) < TPS_TP(1) And MeshCode <> 1 Then
                YesNo = msgboxA("*Warning: The Gear teeth will be undercut" + vbNewLine + "To avoid undercutting, set Profile shift to preferred value" + vbNewLine + "or above a minimum of " + Format(TPS_TP(1), "0.000"), MsgBoxStyle.Information, "Data Check")
            End If

            If rbLACR.Checked Then
                ' For the high contact ratio option both outside diameters must be entered. They
                ' are converted to millimetres like every other length.
                OD_Hcr(0) = Value(txtHCRAddendumP.Text, "")
                If OD_Hcr(0) <= 0.0# Then
                    YesNo = msgboxA("OD for HCR pinion not entered.", MsgBoxStyle.Critical, "Data Check")
                    Exit Sub
                End If
                OD_Hcr(1) = Value(txtHCRAddendumG.Text, "")
                If OD_Hcr(1) <= 0.0# Then
                    YesNo = msgboxA("OD for HCR gear not entered.", MsgBoxStyle.Critical, "Data Check")
                    Exit Sub
                End If
                If rbEnglish.Checked Then
                    OD_Hcr(0) = OD_Hcr(0) * 25.4
                    OD_Hcr(1) = OD_Hcr(1) * 25.4
                End If
            End If

            For i = 0 To 1
                ' This is the involute of the pressure angle at the ball centre. For 20 teeth,
                ' zero shift, an 8.64 mm ball and a 93.97 mm base: 0.0919 + 0.0149 - 0.0785 =
                ' 0.0283, about 24.5 degrees.
                WorkValue = 2.0# * ProfileShift(i) * Math.Tan(ArgInv) / Nteeth(i) + BallDiameter(i) / Math.Cos(DeltaB) / DiameterBase(i) + Involute(PressureAngleTransverse) - Math.PI / (2.0# * Nteeth(i))
                If WorkValue <= 0.0# Then
                    YesNo = msgboxA("*Warning: Base pressure angle" + vbNewLine + "cannot be calculated", MsgBoxStyle.Critical, "Data Check")
                    Exit Sub
                End If
                PressureAngleBallCenter = InverseInvolute(WorkValue)
                ' This is the pressure angle on the circle of radius r + x m cos beta. If the
                ' ratio goes above 1, the angle is taken as 0.
                WorkValue = Math.Cos(PressureAngleTransverse) * Nteeth(i) / (Nteeth(i) + 2.0# * ProfileShift(i) * Math.Cos(HelixAngleUsed))
                If WorkValue <= 1.0# Then
                    WorkValue = Math.Acos(WorkValue)
                Else
                    WorkValue = 0.0#
                End If

                If TeethSpanned(i) = 0 Then
                    ' The span is computed only when none was given. For 20 teeth, spur, zero
                    ' shift: (0.364 - 0.0149) * 20 / pi = 2.22, and adding 0.5 gives 3. The Sign
                    ' term rounds a negative internal count the same way.
                    TeethSpanned(i) = CInt((Math.Tan(WorkValue) / Math.Pow(Math.Cos(DeltaB), 2.0) - 2.0# * ProfileShift(i) * Math.Tan(ArgInv) / Nteeth(i) - Involute(PressureAngleTransverse)) * Nteeth(i) / Math.PI + 0.5 * Math.Sign(Nteeth(i)))
                End If

                ' Three tolerance columns are computed. Column 0 adds nothing; for module 5
                ' columns 1 and 2 add 0.15 and 0.185 mm per side.
                For iq = 0 To 2
                    WorkValue = 0.0#
                    If iq = 1 Then
                        WorkValue = 0.01 * GModule + 0.1
                    ElseIf iq = 2 Then
                        If GModule < 10.0# Then
                            WorkValue = 0.015 * GModule + 0.11
                        Else
                            WorkValue = 0.006 * GModule + 0.2
                        End If
                    End If

                    ' Ball-centre diameter is db / cos(phi) plus the thickness change turned
                    ' radial by cos at / sin phi. Because allowances are negative, AllowanceMax
                    ' gives the smaller dimensions.
                    BallCenterDiaA = DiameterBase(i) / Math.Cos(PressureAngleBallCenter) + (2.0# * WorkValue + AllowanceMin(i)) * (Math.Cos(PressureAngleTransverse) / Math.Sin(PressureAngleBallCenter))
                    BallCenterDiaB = DiameterBase(i) / Math.Cos(PressureAngleBallCenter) + (2.0# * WorkValue + AllowanceMax(i)) * (Math.Cos(PressureAngleTransverse) / Math.Sin(PressureAngleBallCenter))
                    ' With an odd tooth count the balls are not diametrically opposite. The centre
                    ' diameter is scaled by cos(pi / 2z), which is 0.9972 for 21 teeth.
                    If Nteeth(i) Mod 2 <> 0 Then
                        rwork = Math.Cos(Math.PI / (2.0# * Nteeth(i)))
                    Else
                        rwork = 1.0#
                    End If

                    ' One-ball dimensions are radial, so the diameter is halved. Abs makes the
                    ' internal gear's negative diameters positive.
                    DimensionOverOneBallMax(i, iq) = Math.Abs(BallCenterDiaA + BallDiameter(i)) / 2.0#
                    DimensionOverOneBallMin(i, iq) = Math.Abs(BallCenterDiaB + BallDiameter(i)) / 2.0#

                    DimensionOverBallsMax(i, iq) = Math.Abs(BallCenterDiaA * rwork + BallDiameter(i))
                    DimensionOverBallsMin(i, iq) = Math.Abs(BallCenterDiaB * rwork + BallDiameter(i))

                    ' Base tangent is (pi(k - 0.5) + z inv at) m cos an + 2 x m sin an. For 20
                    ' teeth, k = 3, module 5 and zero shift it is about 38.3 mm.
                    BaseTangentNominal = (Math.PI * (TeethSpanned(i) - 0.5) + Nteeth(i) * Involute(PressureAngleTransverse)) * Math.Cos(ArgInv) * GModule + 2.0# * ProfileShift(i) * Math.Sin(ArgInv) * GModule
                    BaseTangentMax(i, iq) = Math.Abs(BaseTangentNominal + (2.0# * WorkValue + AllowanceMin(i)))
                    BaseTangentMin(i, iq) = Math.Abs(BaseTangentNominal + (2.0# * WorkValue + AllowanceMax(i)))

                    ' If the tangent measured along the helix, W sin(base helix), is wider than
                    ' the face, the gauge cannot fit. -1 marks that column, and only column 0
                    ' shows a message.
                    If (BaseTangentMax(i, iq) * Math.Sin(DeltaB)) > FaceWidth(i) Then
                        BaseTangentMax(i, iq) = -1.0#
                        BaseTangentMin(i, iq) = -1.0#
                        If iq = 0 Then
                            If i = 0 Then
                                YesNo = msgboxA("Pinion Face Width Specified Is Too Narrow" + vbNewLine + "For Gauging Base Tangent", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Information")
                            End If
                            If i = 1 And MeshCode <> 2 Then
                                YesNo = msgboxA("Gear Face Width Specified Is Too Narrow" + vbNewLine + "For Gauging Base Tangent", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Information")
                            End If

                        End If
                    End If
                Next iq

                ' The tip diameter is d + 2 hz + 2 x m. For 20 teeth, module 5 and zero shift it
                ' is 110 mm; for an internal gear it stays negative.
                DiameterODMax(i) = DiameterPitch(i) + 2.0# * hz + 2.0# * ProfileShift(i) * GModule
                If rbLACR.Checked Then
                    If OD_Hcr(i) > DiameterODMax(i) Then
                        DiameterODMax(i) = OD_Hcr(i)
                    Else
                        YesNo = msgboxA("High Contact Ratio Addendum Diameter" + vbNewLine + "less than standard addemdum diameter." + vbNewLine + "Standard addendum used.", MsgBoxStyle.Critical, "Data Check")
                    End If
                End If

                ' The tip tolerance grows with the logarithm of the diameter. For 110 mm it is
                ' 0.105 ln(10.45), about 0.246 mm.
                Tolerance_OD = 0.105 * Math.Log(0.095 * Math.Abs(DiameterODMax(i)))
                DiameterODMin(i) = DiameterODMax(i) - Tolerance_OD

                If i = 1 And MeshCode = 1 And DiameterODMin(i) > DiameterBase(i) Then
                    DiameterODMin(1) = DiameterBase(1)
                    DiameterODMax(1) = DiameterODMin(1) - Tolerance_OD
                End If

                ' The cosine is clamped to plus or minus 1 so that Acos stays defined. A tip at or
                ' inside the base circle gives a 0-degree tip angle.
                CosDiamBase = DiameterBase(i) / DiameterODMin(i)
                If Math.Abs(CosDiamBase) > 1.0# Then
                    CosDiamBase = Math.Sign(CosDiamBase)
                End If

                PressureAngleTip = Math.Acos(CosDiamBase)
                ' The helix angle at the tip is atan(da tan beta / d). For spur gears it is 0, so
                ' the crest needs no helix correction.
                DeltaC = Math.Atan(DiameterODMin(i) * Math.Tan(HelixAngleRad) / DiameterPitch(i))

                ' The thinned normal arc thickness at the reference circle, (pi/2 + 2 x tan at) m
                ' plus twice the allowance over cos at, is turned into the transverse plane by
                ' dividing by cos beta.
                ArcThickness = ((1.5707963267948966 + 2.0# * ProfileShift(i) * Math.Tan(PressureAngleTransverse)) * GModule + 2.0# * AllowanceMin(i) / Math.Cos(PressureAngleTransverse)) / Math.Cos(HelixAngleUsed)
                ' sa = da(s/d + inv at - inv aa) cos(tip helix). For 20 teeth, module 5, zero
                ' shift and allowance, da = 109.75 mm gives aa of about 31.1 degrees and a crest
                ' of about 3.6 mm.
                CrestThickness(i) = DiameterODMin(i) * (ArcThickness / DiameterPitch(i) + Involute(PressureAngleTransverse) - Involute(PressureAngleTip)) * Math.Cos(DeltaC)

                If CrestThickness(i) <= 0.0# Then
                    If i = 0 Then
                        msg = "** Pinion "
                    Else
                        msg = "** Gear "
                    End If
                    msg = msg + "Teeth are pointed **."
                    YesNo = msgboxA(msg + vbNewLine + "Do you wish to continue?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Question")
                    If YesNo = MsgBoxResult.No Then Exit Sub
                    ErrorMessages(NrErrorMessages) = msg
                    NrErrorMessages = NrErrorMessages + 1
                End If

                ' The hard ball limit here is 1.685 m for an internal gear and 2 m otherwise. The
                ' message quotes the limit less 0.05 in the displayed unit.
                If i = 1 And MeshCode = 1 Then
                    BallDiameterLimit = 1.685 * GModule
                    If BallDiameter(i) > BallDiameterLimit Then
                        YesNo = msgboxA("*Warning: Ball diameter exceeds recommended maximum of " + Format(ScaleCoef * (BallDiameterLimit - 0.05), "0.000") + vbNewLine + "Result may be inaccurate.Do you want to proceed?", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Data Check")
                        If YesNo <> MsgBoxResult.Yes Then
                            Exit Sub
                        End If
                    End If
                Else
                    BallDiameterLimit = 2.0# * GModule
                    If BallDiameter(i) > BallDiameterLimit Then
                        YesNo = msgboxA("*Warning: Ball diameter exceeds recommended maximum of " + Format(ScaleCoef * (BallDiameterLimit - 0.05), "0.000") + vbNewLine + "Result may be inaccurate.Do you want to proceed?", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Data Check")
                        If YesNo <> MsgBoxResult.Yes Then
                            Exit Sub
                        End If
                    End If
                End If

                If i = 0 Then
                    MsgPrefix = "Pinion"
                Else
                    If MeshCode = 1 Then
                        ' The gear of an internal mesh jumps past both crest-width checks straight
                        ' to the tolerance step.
                        GoTo 630
                    Else
                        MsgPrefix = "Gear"
                    End If
                End If

                ' The first crest minimum is 0.4 m (2 mm for module 5). A negative rndchk3 result
                ' on the displayed values counts as too thin.
                CrestMinDeflt = 0.4 * GModule
                CrestCheck = rndchk3(ScaleCoef * CrestThickness(i), ScaleCoef * CrestMinDeflt)

                If CrestCheck < 0.0# Then
                    ' The advice reduces the tip diameter by the missing crest divided by tan(tip
                    ' angle), which takes half that amount off the whole depth. K_MinCrest gives
                    ' the shift that would reach the minimum instead.
                    ODReduced = DiameterODMax(i) - (CrestMinDeflt - CrestThickness(i)) / Math.Tan(PressureAngleTip)
                    WholeDepthReduced = (CrestMinDeflt - CrestThickness(i)) / (2.0# * Math.Tan(PressureAngleTip))
                    ProfileShiftReduced = K_MinCrest(CrestMinDeflt, DiameterPitch(i), GModule, hz, ProfileShift(i), ODReductionMax(i), DiameterBase(i), PressureAngleTransverse, HelixAngleUsed, AllowanceMin(i))

                    MessageText = MsgPrefix + " tooth crest width = " + Format(ScaleCoef * CrestThickness(i), "0.000") + " is too thin, MINIMUM = " + Format(ScaleCoef * CrestMinDeflt, "0.000") + _
                           vbNewLine + "To correct this, either reduce O.D. to " + Format(ScaleCoef * ODReduced, "0.000") + " max and note on DRG." + vbNewLine + _
                           "Whole depth is reduced by " + Format(ScaleCoef * WholeDepthReduced, "0.000") + vbNewLine + _
                           "or alternatively decrease Profile Shift to " + Format(ProfileShiftReduced, "0.000") + " or less"

                    YesNo = msgboxA(MessageText + vbNewLine + "Do you want to continue?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Question")
                    If YesNo = MsgBoxResult.No Then Exit Sub
                    ErrorMessages(NrErrorMessages) = MsgPrefix + "Tooth crest width is too thin " + Format(ScaleCoef * CrestThickness(i), "0.000")
                    NrErrorMessages = NrErrorMessages + 1
                End If

                CrestMinDeflt = 0.5 * GModule + 0.12
                CrestCheck = rndchk3(ScaleCoef * CrestThickness(i), ScaleCoef * CrestMinDeflt)

                ' The case-hardening minimum is 0.5 m + 0.12. It is checked only for crests
                ' thicker than 0.4 m, so a crest already reported above is not reported twice, and
                ' this one is informational.
                If CrestCheck < 0.0# And CrestThickness(i) > 0.4 * GModule Then

                    ODReduced = DiameterODMax(i) - (CrestMinDeflt - CrestThickness(i)) / Math.Tan(PressureAngleTip)
                    WholeDepthReduced = (CrestMinDeflt - CrestThickness(i)) / (2.0# * Math.Tan(PressureAngleTip))
                    ProfileShiftReduced = K_MinCrest(CrestMinDeflt, DiameterPitch(i), GModule, hz, ProfileShift(i), ODReductionMax(i), DiameterBase(i), PressureAngleTransverse, HelixAngleUsed, AllowanceMin(i))

                    MessageText = MsgPrefix + " tooth crest width = " + Format(ScaleCoef * CrestThickness(i), "0.000") + " is too thin for case hardened gear, MINIMUM = " + Format(ScaleCoef * CrestMinDeflt, "0.000") + _
                           vbNewLine + "To correct this, either reduce O.D. to " + Format(ScaleCoef * ODReduced, "0.000") + " max and note on DRG." + vbNewLine + _
                           "Whole depth is reduced by " + Format(ScaleCoef * WholeDepthReduced, "0.000") + vbNewLine + _
                           "or alternatively decrease Profile Shift to " + Format(ProfileShiftReduced, "0.000") + " or less"

                    YesNo = msgboxA(MessageText, MsgBoxStyle.Information, "Data Check")
                    ErrorMessages(NrErrorMessages) = MsgPrefix + " tooth crest width to thin for case hardening"
                    NrErrorMessages = NrErrorMessages + 1

                End If

630:            If rbAGMA2000.Checked Then
                    ' AGMA 2000 tolerances use the AGMA quality number and the diametral pitch
                    ' rather than the module.
                    CalcTolAGMA2000(i, MeshCode, DiameterPitch(i), Quality_AGMA_A(i), DiametralPitch, FaceWidth(i), HelixAngleRad, Tolerance_FF(i), Tolerance_FP(i), Tolerance_FPA(i), Tolerance_FR(i), _
                                    Tolerance_FB(i), Tolerance_Tct(i), Tolerance_Ttct(i), Tolerance_ISO_Index)
                ElseIf rbAGMA2015.Checked Then
                    ' AGMA 2015 fills the shared tolerance arrays through the ISO routine and then
                    ' its own Tol... arrays from the tip diameter.
                    CalcTolerancesISO(i, MeshCode, DiameterPitch(i), QualityDIN_ISO_AGMA_A(i), GModule, FaceWidth(i), HelixAngleRad, Tolerance_FF(i), Tolerance_FP(i), Tolerance_FPA(i), Tolerance_FR(i), _
                                    Tolerance_FB(i), Tolerance_Tct(i), Tolerance_Ttct(i), Tolerance_ISO_Index)

                    CalcTolAGMA2015(i, MeshCode, Nteeth(i), QualityDIN_ISO_AGMA_A(i), DiameterODMax(i), GModule, FaceWidth(i), HelixAngleRad, _
                                    TolFalphaT(i), TolFfalphaT(i), TolFHalphaT(i), TolFbetaT(i), TolFfbetaT(i), TolFHbetaT(i), TolFisT(i), _
                                    TolFisTtt(i), TolfptT(i), TolFpT(i))
                ElseIf rbISOStandards.Checked Then

                    CalcTolerancesISO(i, MeshCode, DiameterPitch(i), QualityDIN_ISO_AGMA_A(i), GModule, FaceWidth(i), HelixAngleRad, Tolerance_FF(i), Tolerance_FP(i), Tolerance_FPA(i), Tolerance_FR(i), _
                                    Tolerance_FB(i), Tolerance_Tct(i), Tolerance_Ttct(i), Tolerance_ISO_Index)

                ElseIf rbDIN3963.Checked Then
                    ' DIN runs the ISO routine first. The DIN routine then receives the same
                    ' arrays and adds FD and fpt.
                    CalcTolerancesISO(i, MeshCode, DiameterPitch(i), QualityDIN_ISO_AGMA_A(i), GModule, FaceWidth(i), HelixAngleRad, Tolerance_FF(i), Tolerance_FP(i), Tolerance_FPA(i), Tolerance_FR(i), _
                                    Tolerance_FB(i), Tolerance_Tct(i), Tolerance_Ttct(i), Tolerance_ISO_Index)
                    CalcTolerancesDIN(i, MeshCode, DiameterPitch(i), QualityDIN_ISO_AGMA_A(i), GModule, FaceWidth(i), HelixAngleRad, Tolerance_FF(i), Tolerance_FP(i), Tolerance_FPA(i), Tolerance_FR(i), _
                                  Tolerance_FB(i), Tolerance_Tct(i), Tolerance_Ttct(i), Tolerance_FD(i), Tolerance_fpt(i))
                Else
                    ' With no tolerance standard selected the run stops, even after every earlier
                    ' check has passed.
                    YesNo = msgboxA("Quality not specified", MsgBoxStyle.Critical, "Input Check")
                    Exit Sub
                End If

                If (i = 1 And MeshCode = 2) Then
                    ' Rack space width is half the circular pitch plus the allowance / cos an.
                    RackSpaceWidth = 0.5 * CircularPitchMM + Math.Abs(AllowanceMin(i)) / Math.Cos(ArgInv)
                    ' For a rack, the pin's chord cos an is compared with the thinned space width.
                    ' Half their difference over tan an moves the pin from its standard seat,
                    ' giving dimensions for both allowances.
                    tPia = BallDiameter(i) * Math.Cos(ArgInv)
                    dimdif = 0.5 * (tPia - RackSpaceWidth)
                    DimensionOverPinsMax = 0.5 * BallDiameter(i) * (1.0# + Math.Sin(ArgInv)) + dimdif / Math.Tan(ArgInv)
                    RackSpaceWidth = 0.5 * CircularPitchMM + Math.Abs(AllowanceMax(i)) / Math.Cos(ArgInv)
                    dimdif = 0.5 * (tPia - RackSpaceWidth)
                    DimensionOverPinsMin = 0.5 * BallDiameter(i) * (1.0# + Math.Sin(ArgInv)) + dimdif / Math.Tan(ArgInv)
                    Addendum = hz
                    ToothThicknessMax = CircularPitchMM / 2.0# + AllowanceMin(i) / Math.Cos(ArgInv)
                    ToothThicknessMin = CircularPitchMM / 2.0# + AllowanceMax(i) / Math.Cos(ArgInv)
                End If

                ' The third reference-diameter slot holds the absolute pitch diameter, so every
                ' member gets its own shaft, bore and runout tolerances.
                ReferenceDiameters(i, 2) = Math.Abs(DiameterPitch(i))

                'Calculate tolerance for diameters
                For iq = 0 To 2
                    WorkValue = ReferenceDiameters(i, iq)
                    If WorkValue > 0.0# Then
                        ' k is piecewise linear in log10 of the diameter. For 100 mm, the 250
                        ' mm-or-less branch gives 20 + 6.9 = 26.9.
                        k = 15.85 + 9.86 * (Math.Log10(WorkValue) - 1.0)
                        If WorkValue <= 250.0# Then k = 20.0# + 6.9 * (Math.Log10(WorkValue) - 1.0)
                        If (WorkValue > 1000.0#) Then k = 4.08 + 15.74 * (Math.Log10(WorkValue) - 1.0)

                        'calculate shaft tolerance
                        k1 = M2(QualityDIN_ISO_AGMA_A(i))
                        ' The tolerance is 10^((k + k1)/20), with k1 coming from the member's
                        ' quality number.
                        Tolerance_shaft(i, iq) = 10.0 ^ ((k + k1) / 20.0#)
                        'now bore
                        k1 = M3(QualityDIN_ISO_AGMA_A(i))
                        Tolerance_Bore(i, iq) = (10.0) ^ ((k + k1) / 20.0#)
                        Tolerance_Run(i, iq) = funRunTolerance(ReferenceDiameters(i, iq), QualityDIN_ISO_AGMA_A(i))
                    Else
                        ' A diameter of zero or less gets zero bore and runout tolerances.
                        Tolerance_Bore(i, iq) = 0.0#
                        Tolerance_Run(i, iq) = 0.0#
                    End If
                Next iq

                If (MeshCode <> 1) Then
                    ' The approach length is half of (sqrt(da^2 - db^2) minus the shifted pitch
                    ' diameter times sin aw). It is not computed for internal meshes, which use
                    ' the contact-start lengths instead.
                    ApproachLength(i) = 0.5 * (Math.Sqrt(DiameterODMax(i) ^ 2 - DiameterBase(i) ^ 2) - (DiameterPitch(i) + 2.0# * ProfileShift(i) * GModule) * Math.Sin(ArgInvA))
                End If

                ' This is the roll angle at the smallest tip, tan of the tip pressure angle, in
                ' radians.
                RollFinish(i) = Math.Sqrt(DiameterODMin(i) ^ 2 - DiameterBase(i) ^ 2) / DiameterBase(i)

            Next i

            ' The line-of-action length between the two base-circle tangent points is |a| sin aw.
            LineOfActionLength = Math.Abs(CenterDistance_Operating) * Math.Sin(ArgInvA)

            ' The pinion's contact start is measured back from the gear's tip along the line of
            ' action. An internal mesh adds the length for the gear.
            ContactStartLength(0) = 0.5 * (Math.Sqrt(DiameterODMax(1) ^ 2 - DiameterBase(1) ^ 2)) - (LineOfActionLength)
            If MeshCode = 1 Then
                ContactStartLength(1) = 0.5 * (Math.Sqrt(DiameterODMax(0) ^ 2 - DiameterBase(0) ^ 2)) + LineOfActionLength
            Else
                ContactStartLength(1) = 0.5 * (Math.Sqrt(DiameterODMax(0) ^ 2 - DiameterBase(0) ^ 2)) - (LineOfActionLength)
            End If

            For iq = 0 To 1
                ' Tct is in mm, so times 2 sin an it gives the backlash spread in mm.
                If ((2.0# * Math.Sin(ArgInv) * Tolerance_Tct(iq)) > Math.Abs(BackLashMax(iq) - BackLashMin(iq))) Then
                    If (iq = 0) Then
                        MessageText = "** Pinion"
                    Else
                        MessageText = "** Gear"
                    End If
                    MessageText = MessageText + " Backlash variation permitted by specified quality number" + vbNewLine + " exceeded specified backlash tolerance." + vbNewLine + "Total composite tolerance and runout tolerance" + vbNewLine + " have been reduced to agree with specified backlash"
                    YesNo = msgboxA(MessageText, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Information")
                    ' The runout tolerance is scaled by the same factor as the composite
                    ' tolerance, so the two stay in proportion while the spread is brought down to
                    ' the backlash band.
                    Tolerance_FR(iq) = Tolerance_FR(iq) * Math.Abs(BackLashMax(iq) - BackLashMin(iq)) / (2.0# * Math.Sin(ArgInv) * Tolerance_Tct(iq))
                    Tolerance_Tct(iq) = Math.Abs(BackLashMax(iq) - BackLashMin(iq)) / (2.0# * Math.Sin(ArgInv))
                End If
                If MeshCode = 1 Then
                    ' Internal meshes take the start roll angle from the contact-start length. The
                    ' others take it from the finish angle minus the combined approach length over
                    ' the base radius.
                    RollStart(iq) = ContactStartLength(iq) * 2.0# / Math.Abs(DiameterBase(iq))
                Else
                    RollStart(iq) = RollFinish(iq) - 2.0# * (ApproachLength(0) + ApproachLength(1)) / DiameterBase(iq)
                End If
                ContactRatioPart(iq) = ApproachLength(iq) / BasePitch
                ' The form diameter is sqrt(db^2 + (2 L)^2), the diameter at which contact starts.
                DiameterForm(iq) = Math.Sqrt(DiameterBase(iq) ^ 2 + (2.0# * ContactStartLength(iq)) ^ 2)
            Next iq

            ' The internal gear's diameters become positive only here, after every signed formula
            ' has used them.
            DiameterODMin(1) = Math.Abs(DiameterODMin(1))
            DiameterODMax(1) = Math.Abs(DiameterODMax(1))
            DiameterBase(1) = Math.Abs(DiameterBase(1))

            msg3 = ""

            If MeshCode = 1 Then
                ' The internal contact ratio is the pinion's tip length minus the gear's, plus the
                ' line of action, all over the base pitch. External meshes add the two approach
                ' parts.
                ContactRatio = (0.5 * (Math.Sqrt(DiameterODMin(0) ^ 2 - DiameterBase(0) ^ 2) - Math.Sqrt(DiameterODMin(1) ^ 2 - DiameterBase(1) ^ 2)) + (Math.Abs(CenterDistance_Operating) * Math.Sin(ArgInvA))) / BasePitch
            Else
                ContactRatio = ContactRatioPart(0) + ContactRatioPart(1)
            End If

            msg3 = msg3 + " Transverse contact ratio " + Format(ContactRatio, "0.000") + vbNewLine + vbNewLine

            ' The centre distance and the gear's span lose their sign before output.
            CenterDistance_Operating = Math.Abs(CenterDistance_Operating)
            TeethSpanned(1) = Math.Abs(TeethSpanned(1))

            If FaceContactRatio <> 0.0# Then
                msg3 = msg3 + "Face contact ratio " + Format(FaceContactRatio, "0.000") + vbNewLine + vbNewLine
            End If
            If msg3 <> "" Then
                YesNo = msgboxA(msg3, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Information")
            End If

            If MeshCode = 1 Then
                ' Active tooth profile has the same structure as contact length but uses the
                ' smallest tips. An internal mesh subtracts the gear's part and adds the line of
                ' action.
                ActiveToothProfile = 0.5 * Math.Sqrt(DiameterODMin(0) ^ 2 - DiameterBase(0) ^ 2) - 0.5 * Math.Sqrt(DiameterODMin(1) ^ 2 - DiameterBase(1) ^ 2) + CenterDistance_Operating * Math.Sin(ArgInvA)
            Else
                ActiveToothProfile = 0.5 * Math.Sqrt(DiameterODMin(0) ^ 2 - DiameterBase(0) ^ 2) + 0.5 * Math.Sqrt(DiameterODMin(1) ^ 2 - DiameterBase(1) ^ 2) - CenterDistance_Operating * Math.Sin(ArgInvA)
            End If

            ' The base helix angle is asin(sin beta cos an), stored for output.
            HelixAngleBase = Math.Asin(Math.Sin(HelixAngleUsed) * Math.Cos(ArgInv))

            For iq = 0 To 1
                ' Stub teeth (hz below the module) get 1.8 m whole depth and full teeth 2.25 m. A
                ' rack's gear always gets 2.25 m.
                If (hz < GModule) Then
                    WholeDepth(iq) = 1.8 * GModule
                Else
                    WholeDepth(iq) = 2.25 * GModule
                End If

            Next iq

            If (MeshCode = 2) Then
                WholeDepth(1) = 2.25 * GModule
            End If

            If rbCrownSpecialP.Checked Then
                ' Crown entries are per unit of face width. The default is 0.00024 b for the
                ' minimum and 0.005 more for the maximum; for 30 mm that is 0.0072 and 0.0122 mm.
                CrownMin(0) = Value(txtCrownMinP.Text, "") * FaceWidth(0)
                CrownMax(0) = Value(txtCrownMaxP.Text, "") * FaceWidth(0)
            ElseIf rbCrownDefaultP.Checked Then
                CrownMin(0) = (0.00024) * FaceWidth(0)
                CrownMax(0) = CrownMin(0) + 0.005
            Else
                CrownMin(0) = 0.0
                CrownMax(0) = 0.0
            End If

            If rbCrownSpecialG.Checked Then
                CrownMin(1) = Value(txtCrownMinG.Text, "") * FaceWidth(1)
                CrownMax(1) = Value(txtCrownMaxG.Text, "") * FaceWidth(1)
            ElseIf rbCrownDefaultG.Checked Then
                CrownMin(1) = (0.00024) * FaceWidth(1)
                CrownMax(1) = CrownMin(1) + 0.005
            Else
                CrownMin(1) = 0.0
                CrownMax(1) = 0.0
            End If

            ' The operating pressure angle is returned to the normal plane, atan(tan aw cos beta),
            ' in degrees.
            PressureAngleOperating = Math.Atan(Math.Tan(ArgInvA) * Math.Cos(HelixAngleUsed)) * RadToDeg

        Catch ie As Exception
            ' Any exception during the calculation ends the run with the exception text, and no
            ' report is written.
            YesNo = msgboxA(ie.Message + vbNewLine + "No Solution for this data set is possible", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End Try

        ' The report file is written only after a run completes, and the print form reads it
        ' through ResultsFile.
        OutputTempFile(TempPrintFile)

        ' With RegressionTest set the file is written but no dialog is shown.
        If RegressionTest Then Exit Sub

        ' The results form is shown modally and disposed once it closes.
        FPrintForm = New frmPrintResults
        ResultsFile = TempPrintFile
        FPrintForm.ShowDialog(Me)
        FPrintForm.Dispose()

    End Sub

End Class
