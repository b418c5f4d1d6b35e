' Computes gear accuracy tolerances under several rating schemes, plus a search that lowers a
' profile shift until the tip thickness exceeds a minimum. CalcTolAGMA2000, CalcTolAGMA2015,
' CalcTolerancesISO and CalcTolerancesDIN each take size, quality and helix angle and write their
' results into ByRef outputs in millimetres. In these routines i = 1 with MeshCode 2 selects
' separate formulas or skips work. CalcTolerancesISO builds its values through BF and Tolf from
' the Dt, Et, Ft and Gt tables, indexed by quality and tolerance item. Out-of-range inputs in the
' AGMA 2015 and DIN routines zero the affected outputs and raise a message through MSGBoxA.
Imports System.Math

Partial Module SharedSubroutines

    ''' <summary>
    ''' Steps the shift down from ProfileShift by 0.001 per pass, recomputing the tip diameter and
    ''' the tip thickness each time, until that thickness exceeds CrestMin or the shift reaches
    ''' -0.5. The result is one step below where the loop stopped. If it stops at 0.250, 0.249 is
    ''' returned. If the starting shift already passes, ProfileShift - 0.001 comes back.
    ''' </summary>
    Function K_MinCrest(ByVal CrestMin As Double, ByVal DiameterPitch As Double, ByVal GModule As Double,
                        ByVal ModuleStub As Double, ByVal ProfileShift As Double, ByVal ODReductionMax As Double,
                        ByVal DiameterBase As Double, ByVal FI As Double, ByVal HelixAngleRad As Double,
                        ByVal AllowanceMin As Double) As Double

        Dim K_ProfileShift, K_DiameterAddendum, K_PressureAngleTip As Double
        Dim K_Thickness_Pitch, K_Thickness_Top, K_HelixAngleTip As Double

        K_ProfileShift = ProfileShift

        Do

            ' Tip diameter for the trial shift. Each 0.001 drop in shift lowers it by 0.002 *
            ' GModule, e.g. 0.006 mm at a module of 3, and ODReductionMax is taken off in full.
            K_DiameterAddendum = DiameterPitch + 2 * ModuleStub + 2 * K_ProfileShift * GModule - ODReductionMax

            ' Acos needs DiameterBase no larger than the trial tip diameter. Otherwise it returns
            ' NaN, the thickness test below is false, and the loop only ends at the -0.5 floor.
            K_PressureAngleTip = Acos(DiameterBase / K_DiameterAddendum)

            ' Carries the helix angle from the pitch diameter to the tip diameter by scaling its
            ' tangent with the diameter ratio.
            K_HelixAngleTip = Atan(K_DiameterAddendum * Tan(HelixAngleRad) / DiameterPitch)

            ' Pitch-circle thickness for the trial shift: the shift term 2 * shift * Tan(FI) is
            ' added to PI / 2 and scaled by GModule, 2 * AllowanceMin / Cos(FI) is added, and the
            ' sum is divided by Cos(HelixAngleRad).
            K_Thickness_Pitch = ((PI / 2 + 2 * K_ProfileShift * Tan(FI)) * GModule + 2 * AllowanceMin / Cos(FI)) / Cos(HelixAngleRad)

            ' Tip thickness: the pitch thickness as an angle (thickness over pitch diameter), plus
            ' Involute(FI) and minus Involute of the tip pressure angle, times the tip diameter
            ' and the Cos of the tip helix angle.
            K_Thickness_Top = K_DiameterAddendum * (K_Thickness_Pitch / DiameterPitch + Involute(FI) - Involute(K_PressureAngleTip)) * Cos(K_HelixAngleTip)

            ' The shift is reached by repeated subtraction of 0.001, so it can land a hair either
            ' side of -0.5. The floor exit therefore returns a value near -0.501 or -0.502.
            If K_ProfileShift <= -0.5 Or K_Thickness_Top > CrestMin Then Exit Do

            K_ProfileShift = K_ProfileShift - 0.001

        Loop

        K_MinCrest = K_ProfileShift - 0.001

    End Function
    ''' <summary>
    ''' Converts pitch diameter and face width from mm to inches and forms each coefficient in units
    ''' of 0.0001 inch. Each coefficient is divided by 10000 to give inches, and multiplied by 25.4
    ''' at the end, so every output is in mm. Each quality step away from 8 scales most coefficients
    ''' by 1.4 (1.42 for Cpb), so quality 10 gives 1.4^-2, about 0.51 of the quality-8 value.
    ''' </summary>
    Sub CalcTolAGMA2000(ByVal i As Integer, ByVal MeshCode As Integer, ByVal DiameterPitch As Double,
                        ByVal Quality As Integer, ByVal DiametralPitch As Double, ByVal FaceWidth As Double,
                        ByVal HelixAngleRad As Double, ByRef Tolerance_Prt As Double, ByRef Tolerance_Pt As Double,
                        ByRef Tolerance_FPA As Double, ByRef Tolerance_Rot As Double, ByRef Tolerance_Ld As Double,
                        ByRef Tolerance_Tct As Double, ByRef Tolerance_Ttct As Double, ByRef Tolerance_Index As Double)

        'AGMA-ANSI Standards:  AGMA 2000-A88
        ' ANSI Standard ANSI / AGMA 2000-A88, Gear Classification and Inspection Handbook, 
        ' Tolerances and Measuring Methods for Unassembled Spur and Helical Gears (Inch or Metric version):
        ' Errors are expressed in inch (or metric) units and also in units of 0.001-inch (or micrometers)

        Dim DiameterPitchIn, FaceWidthIn As Double

        Dim Cfaexp, Cfa, Cf, Cpb As Double
        Dim Ctb, Ct, Cp As Double
        Dim Clf, Kmod As Double

        Dim Tolerance_LF As Double

        DiameterPitchIn = DiameterPitch / 25.4
        FaceWidthIn = FaceWidth / 25.4

        ' Abs keeps the fractional powers below defined when a negative pitch diameter is passed;
        ' the face width is not made positive.
        DiameterPitchIn = Abs(DiameterPitchIn)

        Dim DiametralPitch_Trans As Double
        DiametralPitch_Trans = DiametralPitch

        Dim DiameterPitch_Trans As Double
        ' This size value, pitch diameter in inches times DiametralPitch over Cos(HelixAngleRad),
        ' drives the size-dependent terms. For example, 4 in at a DiametralPitch of 10 on a spur
        ' gear gives 40.
        DiameterPitch_Trans = DiameterPitchIn * DiametralPitch_Trans / Cos(HelixAngleRad)

        ' Worked case for a size value of 40, DiametralPitch 10 and quality 8: 58 * 2.406 * 0.1897
        ' is about 26.5, i.e. 0.00265 in after the division, so Tolerance_Rot becomes about 0.067
        ' mm.
        Cp = 58 * DiameterPitch_Trans ^ 0.238 * DiametralPitch_Trans ^ -0.722 * 1.4 ^ (8 - Quality)
        Cp = Cp / 10000.0

        ' For i = 1 with MeshCode 2, the pitch and profile coefficients depend on DiametralPitch
        ' alone and the lead coefficient always scales with face width. Tolerance_Index is set
        ' here as three times Cpb in inches, before the common mm conversion below.
        If i = 1 And MeshCode = 2 Then

            Cpb = 20.17 * DiametralPitch_Trans ^ -0.224 * 1.42 ^ (8 - Quality)
            Cpb = Cpb / 10000.0

            Ct = 35.3 * DiametralPitch_Trans ^ -0.435 * 1.4 ^ (8 - Quality)
            Ct = Ct / 10000.0

            ' The cubic in Quality is about 4.94 at quality 8. A 2-inch face multiplies it by
            ' 2^0.72, about 1.65, giving about 8.1.
            Ctb = (-0.00244 * Quality ^ 3 + 0.13638 * Quality ^ 2 - 2.69177 * Quality + 18.995) * FaceWidthIn ^ 0.72
            Ctb = Ctb / 10000.0
            Tolerance_Index = (3 * Cpb)

        Else

            Cpb = 10.5 * DiameterPitch_Trans ^ 0.177 * DiametralPitch_Trans ^ -0.401 * 1.42 ^ (8 - Quality)
            Cpb = Cpb / 10000.0

            Ct = 21.5 * DiameterPitch_Trans ^ 0.154 * DiametralPitch_Trans ^ -0.589 * 1.4 ^ (8 - Quality)
            Ct = Ct / 10000.0

            ' Faces up to 1 inch use the unscaled cubic, so the lead coefficient does not fall
            ' below its 1-inch value in this branch.
            If FaceWidthIn <= 1 Then
                Ctb = -0.00244 * Quality ^ 3 + 0.13638 * Quality ^ 2 - 2.69177 * Quality + 18.995
            Else
                Ctb = (-0.00244 * Quality ^ 3 + 0.13638 * Quality ^ 2 - 2.69177 * Quality + 18.995) * FaceWidthIn ^ 0.72
            End If

            Ctb = Ctb / 10000.0
        End If

        ' Three bands on the size value (up to 20, up to 32, above) pick the Clf formula; the top
        ' band does not use the size value at all.
        If DiameterPitch_Trans <= 20 Then
            Clf = 54.7 * DiameterPitch_Trans ^ -0.24 * DiametralPitch_Trans ^ -0.24 * 1.4 ^ (8 - Quality)
        ElseIf DiameterPitch_Trans <= 32 Then
            Clf = 38.2 * DiameterPitch_Trans ^ -0.13 * DiametralPitch_Trans ^ -0.23 * 1.4 ^ (8 - Quality)
        Else
            Clf = 25 * DiametralPitch_Trans ^ -0.24 * 1.4 ^ (8 - Quality)
        End If
        Clf = Clf / 10000.0

        ' Cfaexp and Kmod depend only on DiametralPitch, and Cf = 10 - Kmod becomes the exponent
        ' of 1.16.
        Cfaexp = 0.24 * DiametralPitch_Trans ^ -0.15
        Kmod = 5.0337 * Log10(DiametralPitch_Trans) - 0.5153
        Cf = 10 - Kmod
        ' At or below 20.2, the Cfa formula uses 20.2 in place of the size value. For
        ' DiametralPitch of 20 or more a correction term is subtracted; it is zero at exactly 20,
        ' so both inner branches agree there.
        If DiameterPitch_Trans <= 20.2 Then
            If DiametralPitch_Trans >= 20 Then
                Cfa = 15.0 * (20.2 / DiametralPitch_Trans) ^ Cfaexp * 1.16 ^ Cf * 1.4 ^ (8 - Quality) - 0.075 * (20 - DiametralPitch_Trans) * (20 - DiameterPitch_Trans) / (DiametralPitch_Trans)
            Else
                Cfa = 15.0 * (20.2 / DiametralPitch_Trans) ^ Cfaexp * 1.16 ^ Cf * 1.4 ^ (8 - Quality)
            End If
        Else
            Cfa = 14.5 * (DiameterPitch_Trans / DiametralPitch_Trans) ^ Cfaexp * 1.16 ^ Cf * 1.4 ^ (8 - Quality)
        End If
        Cfa = Cfa / 10000.0

        ' Tolerance_FPA is 1.4 times the Cp coefficient. Every output is inches times 25.4, so in
        ' mm.
        Tolerance_LF = 1.4 * Cp
        Tolerance_Prt = 25.4 * Ct
        Tolerance_Pt = 25.4 * Cpb
        Tolerance_FPA = 25.4 * Tolerance_LF
        Tolerance_Rot = 25.4 * Cp
        Tolerance_Ld = 25.4 * Ctb
        Tolerance_Tct = 25.4 * Cfa
        Tolerance_Ttct = 25.4 * Clf
        Tolerance_Index = 25.4 * Tolerance_Index

    End Sub

    ''' <summary>
    ''' Computes ten tolerances under four groups of range checks. A failing group zeroes only its
    ''' own outputs and sets OutOfRange, while the other groups still get values. The formulas give
    ''' micrometres, and the outputs are divided by 1000, so they are in mm. Each quality step from
    ''' 5 multiplies a value by u = Sqrt(2).
    ''' </summary>
    Sub CalcTolAGMA2015(ByVal i As Integer, ByVal MeshCode As Integer, ByVal NrTeeth As Integer, ByVal AQual As Integer,
                        ByVal AddendumDia As Double, ByVal GModule As Double, ByVal FaceWidth As Double,
                        ByVal HelixAngleRad As Double, ByRef TolFalphaT As Double, ByRef TolFfalphaT As Double,
                        ByRef TolFHalphaT As Double, ByRef TolFbetaT As Double, ByRef TolFfbetaT As Double,
                        ByRef TolFHbetaT As Double, ByRef TolFisT As Double, ByRef TolFisTtt As Double,
                        ByRef TolfptT As Double, ByRef TolFpT As Double)

        'AGMA-ANSI Standards:  ANSI/AGMA 2015-1-A01
        'ANSI/AGMA Standard ANSI/AGMA 2015-1-A01, Accuracy classification System-Tangential Measurements for Cylindrical Gears
        'Error outputs in micrometers (um)
        'Out of range inputs generate zero tolerance if out of range and returns a message box specifying items out of range, notes assumptions and continues

        Dim TolFalphaT_Range, TolFfalphaT_Range As Double 'Out of AddendumDia Range:  AddendumDia must be between 5 and 10000 mm
        Dim TolFbetaT_Range, TolFfbetaT_Range, TolFHalphaT_Range, TolFHbetaT_Range As Double  'Out of Face Width Range Face Width must be between 4 and 1000 mm
        Dim TolFpT_Range, TolFisT_Range, TolFisTtt_Range As Double
        Dim TolfptT_Range As Double

        Dim u As Double

        Dim HelixAngleDEG As Double = HelixAngleRad * 180 / PI

        Dim NrTeeth_Abs As Integer
        Dim AddendumDia_Abs As Double

        ' Abs lets negative teeth counts and diameters pass through the range tests and the square
        ' roots.
        NrTeeth_Abs = Abs(NrTeeth)
        AddendumDia_Abs = Abs(AddendumDia)

        Dim GModule_MM As Double = GModule

        Dim OutOfRange As Boolean = False

        u = Sqrt(2)

        Dim DIN3961_Dia As Double
        ' The diameter used by the formulas is two modules below the tip diameter for i = 0 and
        ' for MeshCode 0 or 2, and two modules above it otherwise. For example, a tip of 104 at
        ' module 2 gives 100 or 108.
        If i = 0 Or MeshCode = 0 Or MeshCode = 2 Then
            DIN3961_Dia = AddendumDia_Abs - 2 * GModule_MM
        Else
            DIN3961_Dia = AddendumDia_Abs + 2 * GModule_MM
        End If

        ' Single flank composite tolerences

        If AQual < 2 Or AQual > 11 Or GModule_MM < 0.5 Or GModule_MM > 50 Or NrTeeth_Abs <= 5 Or NrTeeth_Abs > 1000 Or
        NrTeeth_Abs > CInt(10000 / GModule_MM) Or DIN3961_Dia < 5 Or DIN3961_Dia > 10000 Then

            ' Limits shared by all four groups: quality 2 to 11, module 0.5 to 50, more than 5 and
            ' at most 1000 teeth, and teeth at most CInt(10000 / module). The last limit only
            ' bites above module 10; module 20 allows 500 teeth. This group also bounds the
            ' adjusted diameter to 5..10000 mm.
            TolfptT_Range = 0  'If input data out of range is found, tolerance set to 0
            TolFpT_Range = 0
            OutOfRange = True
        Else
            ' Up to 400 mm the diameter enters linearly, above it as a square root. Worked: module
            ' 2, diameter 100, quality 5 gives 0.6 + 0.3 + 5.2 = 6.1 um, so TolfptT is 0.0061 mm,
            ' and quality 7 doubles it.
            If DIN3961_Dia <= 400 Then
                TolfptT_Range = (0.3 * GModule_MM + 0.003 * DIN3961_Dia + 5.2) * u ^ (AQual - 5)
                TolFpT_Range = (0.3 * GModule_MM + 0.03 * DIN3961_Dia + 20) * u ^ (AQual - 5)
            Else
                TolfptT_Range = (0.3 * GModule_MM + 0.12 * Sqrt(DIN3961_Dia) + 4) * u ^ (AQual - 5)
                TolFpT_Range = (0.3 * GModule_MM + 1.25 * Sqrt(DIN3961_Dia) + 7) * u ^ (AQual - 5)
            End If
        End If

        'Transverse single flank total
        If AQual < 2 Or AQual > 11 Or GModule_MM < 0.5 Or GModule_MM > 50 Or NrTeeth_Abs <= 5 Or NrTeeth_Abs > 1000 Or
            NrTeeth_Abs > CInt(10000 / GModule_MM) Or AddendumDia_Abs < 5 Or AddendumDia_Abs > 2500 Then
            ' This group tests the unadjusted tip diameter against 5..2500 mm, while its formulas
            ' use the adjusted diameter.
            TolFiSTtt_Range = 0
            TolFisT_Range = 0
            OutOfRange = True
        Else
            TolFiSTtt_Range = (0.03 * GModule_MM + 0.003 * DIN3961_Dia + 2) * u ^ (AQual - 5)
            TolFisT_Range = (0.33 * GModule_MM + 0.033 * DIN3961_Dia + 22) * u ^ (AQual - 5)
        End If

        ' The profile group tests the tip diameter up to 10000 mm, face width 4..1000 mm and a
        ' helix angle of at most 45 degrees.
        If AQual < 2 Or AQual > 11 Or GModule_MM < 0.5 Or GModule_MM > 50 Or NrTeeth_Abs <= 5 Or NrTeeth_Abs > 1000 Or
            NrTeeth_Abs > CInt(10000 / GModule_MM) Or AddendumDia_Abs < 5 Or AddendumDia_Abs > 10000 Or FaceWidth < 4 Or
            FaceWidth > 1000 Or HelixAngleDeg > 45 Then
            TolFalphaT_Range = 0
            TolFfalphaT_Range = 0
            TolFHalphaT_Range = 0
            OutOfRange = True
        Else
            TolFalphaT_Range = (3.2 * Sqrt(GModule_MM) + 0.22 * Sqrt(DIN3961_Dia) + 0.7) * u ^ (AQual - 5)
            TolFfalphaT_Range = (2.5 * Sqrt(GModule_MM) + 0.17 * Sqrt(DIN3961_Dia) + 0.5) * u ^ (AQual - 5)
            TolFHalphaT_Range = (2.0 * Sqrt(GModule_MM) + 0.14 * Sqrt(DIN3961_Dia) + 0.5) * u ^ (AQual - 5)
        End If

        ' The helix group bounds the adjusted diameter to 5..4000 mm and tests face width and
        ' helix angle as the profile group does.
        If AQual < 2 Or AQual > 11 Or GModule_MM < 0.5 Or GModule_MM > 50 Or NrTeeth_Abs <= 5 Or NrTeeth_Abs > 1000 Or
        NrTeeth_Abs > CInt(10000 / GModule_MM) Or DIN3961_Dia < 5 Or DIN3961_Dia > 4000 Or FaceWidth < 4 Or
            FaceWidth > 1000 Or HelixAngleDeg > 45 Then
            TolFbetaT_Range = 0
            TolFfbetaT_Range = 0
            TolFHbetaT_Range = 0
            OutOfRange = True
        Else
            ' Worked: adjusted diameter 100, face 25 mm, quality 5 gives 1 + 3.15 + 4.2 = 8.35 um.
            TolFbetaT_Range = (0.1 * Sqrt(DIN3961_Dia) + 0.63 * Sqrt(FaceWidth) + 4.2) * u ^ (AQual - 5)
            TolFfbetaT_Range = (0.07 * Sqrt(DIN3961_Dia) + 0.45 * Sqrt(FaceWidth) + 3) * u ^ (AQual - 5)
            TolFHbetaT_Range = (0.07 * Sqrt(DIN3961_Dia) + 0.45 * Sqrt(FaceWidth) + 3) * u ^ (AQual - 5)
        End If

        TolFalphaT = TolFalphaT_Range / 1000.0
        TolFfalphaT = TolFfalphaT_Range / 1000.0
        TolFHalphaT = TolFHalphaT_Range / 1000.0
        TolFbetaT = TolFbetaT_Range / 1000.0
        TolFfbetaT = TolFfbetaT_Range / 1000.0
        TolFHbetaT = TolFHbetaT_Range / 1000.0
        TolFisT = TolFisT_Range / 1000.0
        TolFisTtt = TolFisTtt_Range / 1000.0
        TolfptT = TolfptT_Range / 1000.0
        TolFpT = TolFpT_Range / 1000.0

        ' One message covers all failed groups. It restates the shared checks, the tip diameter
        ' against 2500 mm, face width and helix angle. It is skipped for i = 1 with MeshCode 2,
        ' whose zeroed outputs are already written.
        If OutOfRange = True Then
            Dim TempStr, PinionGearStr As String
            TempStr = ""
            Select Case i
                Case 0
                    PinionGearStr = "Pinion "
                Case 1
                    If MeshCode = 2 Then  'External helical mesh - no runout value, this is a pre-mesh check.
                        Exit Sub
                    Else
                        PinionGearStr = "Gear "
                    End If
            End Select
            TempStr = TempStr & PinionGearStr & "Out of range of AGMA A quality" & vbCrLf
            If AQual < 2 Or AQual > 11 Then TempStr = TempStr & "Quality number must be between 2 and 11" & vbCrLf
            If GModule_MM < 0.5 Or GModule_MM > 50 Then TempStr = TempStr & "Module must be between 0.5 and 50" & vbCrLf
            If NrTeeth_Abs <= 5 Or NrTeeth_Abs > 1000 Then TempStr = TempStr & "Number of teeth must be between 5 and 1000" & vbCrLf
            If NrTeeth_Abs > CInt(10000 / GModule_MM) Then TempStr = TempStr & "Number of teeth divided by module must be <10,000" & vbCrLf
            If AddendumDia_Abs < 5 Or AddendumDia_Abs > 2500 Then TempStr = TempStr & "Diameter must be between 5 and 2500-mm" & vbCrLf
            If FaceWidth < 4 Or FaceWidth > 1000 Then TempStr = TempStr & "Face Width must be between 4 and 1000-mm" & vbCrLf
            If HelixAngleDeg > 45 Then TempStr = TempStr & "Helix Angle must be between 0 and 45-deg" & vbCrLf
            TempStr = TempStr & "Tolerance for out of range items set to zero"
            ' The text goes to MSGBoxA with the Critical style and a Range Check title, and the
            ' routine then ends with the zeroed values in place.
            MSGBoxA((TempStr), MsgBoxStyle.Critical, "Range Check", CType(0, MsgBoxResult))
        End If
    End Sub

    ''' <summary>
    ''' Builds six values in micrometres from the Dt, Et, Ft and Gt tables and replaces the pitch
    ''' and profile values with other formulas for i = 1 with MeshCode 2. Everything is then divided
    ''' by 1000 to give mm. QualityMod is a table column, so it must lie in 0..11 or the lookups
    ''' throw IndexOutOfRangeException.
    ''' </summary>
    Sub CalcTolerancesISO(ByVal i As Integer, ByVal MeshCode As Integer, ByVal DiameterPitch As Double,
                          ByVal QualityMod As Integer, ByVal GModule As Double, ByVal FaceWidth As Double,
                          ByVal HelixAngleRad As Double, ByRef Tolerance_Prt As Double, ByRef Tolerance_Pt As Double,
                          ByRef Tolerance_FPA As Double, ByRef Tolerance_Rot As Double, ByRef Tolerance_Ld As Double,
                          ByRef Tolerance_Tct As Double, ByRef Tolerance_Ttct As Double, ByRef Tolerance_ISO_Index As Double)

        'The ISO Standard does not define the index, Tolerance_ISO_Index, although the value is 3Xpitch error (Tolerance_Pt).

        Dim TolF_Pt As Double
        Dim TolF_Eq_Pt, BF_Eq_Pt, D_Eq_Pt As Double
        Dim u, V As Double

        DiameterPitch = Abs(DiameterPitch)

        ' Each pass j is one tolerance item. Row j at column QualityMod gives D, E, F and G, BF
        ' turns the first three into an exponent, and Tolf combines that exponent with the size
        ' term D_Eq_Pt and G / 20.
        For j As Integer = 0 To 5
            BF_Eq_Pt = BF(Dt(QualityMod, j), Et(QualityMod, j), QualityMod, Ft(QualityMod, j))

            ' The size term m + 0.25 * Sqrt(d) serves j = 1, 2, 4 and 5. The next two lines
            ' replace it with Sqrt(PI * m) for j = 0 and with the square root of the face width
            ' for j = 3.
            D_Eq_Pt = GModule + 0.25 * Sqrt(DiameterPitch)

            If j = 0 Then D_Eq_Pt = Sqrt(PI * GModule)
            If j = 3 Then D_Eq_Pt = Sqrt(Facewidth)

            ' Worked: QualityMod 6, module 2, diameter 100, j = 1. BF = (2 + 3 * (6 - 8)) / 20 =
            ' -0.2 and G / 20 = 1.1, so Tolf = 4.5 * 0.631 + 10^0.9, about 10.8 um. Gt returns an
            ' Integer, but / is floating-point division here.
            TolF_Eq_Pt = Tolf(D_Eq_Pt, BF_Eq_Pt, Gt(QualityMod, j) / 20)

            Select Case j
                Case 0
                    TolF_Pt = TolF_Eq_Pt
                Case 1
                    Tolerance_Pt = TolF_Eq_Pt
                Case 2
                    Tolerance_Rot = TolF_Eq_Pt
                Case 3
                    Tolerance_Ld = TolF_Eq_Pt
                Case 4
                    Tolerance_Tct = TolF_Eq_Pt
                Case 5
                    Tolerance_Ttct = TolF_Eq_Pt
            End Select
        Next

        ' The pitch value is the smaller of passes 1 and 0. In the case above pass 0 gives about
        ' 12.6 um, so the 10.8 um stays.
        Tolerance_Pt = Min(Tolerance_Pt, TolF_Pt)

        ' For i = 1 with MeshCode 2, the table value is replaced by a formula in 25.4 / module.
        ' The exponent offset is 10 below quality 5, 9 at quality 5 and 8 above, so qualities 4, 5
        ' and 6 step by 1.42^2 each.
        If i = 1 And MeshCode = 2 Then

            Select Case QualityMod
                Case Is < 5
                    Tolerance_Pt = 51.2 * (25.4 / GModule) ^ -0.224 * 1.42 ^ (QualityMod - 10)
                Case 5
                    Tolerance_Pt = 51.2 * (25.4 / GModule) ^ -0.224 * 1.42 ^ (QualityMod - 9)
                Case Is > 5
                    Tolerance_Pt = 51.2 * (25.4 / GModule) ^ -0.224 * 1.42 ^ (QualityMod - 8)
            End Select
        End If

        ' u and V come from the integer QualityMod by floating division; at quality 7, u = 0 and V
        ' = 0.9. V switches formula above 8, and both formulas give 1.0 at quality 8, so V is
        ' continuous there.
        u = 4 * (QualityMod - 7) / 20
        V = 2 * (QualityMod + 2) / 20
        If QualityMod > 8 Then V = 4 * (QualityMod - 3) / 20
        ' Worked: quality 7, module 2, diameter 100, spur gives (2 + 1.25) * 1 + 10^0.9, about
        ' 11.2 um. A helix angle divides this by its Cos.
        Tolerance_Prt = ((GModule + DiameterPitch / 80) * 10 ^ u + 10 ^ V) / Cos(HelixAngleRad)

        If i = 1 And MeshCode = 2 Then

            Select Case QualityMod
                Case Is < 5
                    Tolerance_Prt = 89.7 * (25.4 / GModule) ^ -0.435 * 1.4 ^ (QualityMod - 10)
                Case 5
                    Tolerance_Prt = 89.7 * (25.4 / GModule) ^ -0.435 * 1.4 ^ (QualityMod - 9)
                Case Is > 5
                    Tolerance_Prt = 89.7 * (25.4 / GModule) ^ -0.435 * 1.4 ^ (QualityMod - 8)
            End Select

            ' The index is three times the replaced pitch value and is set only in this branch.
            Tolerance_ISO_Index = 3 * Tolerance_Pt
        End If

        ' Tolerance_FPA is 1.4 times the runout value, taken while both are still in micrometres.
        Tolerance_FPA = 1.4 * Tolerance_Rot

        'Convert ISO micrometers to mm
        Tolerance_Prt = Tolerance_Prt / 1000
        Tolerance_Pt = Tolerance_Pt / 1000
        Tolerance_FPA = Tolerance_FPA / 1000
        Tolerance_Rot = Tolerance_Rot / 1000
        Tolerance_Ld = Tolerance_Ld / 1000
        Tolerance_Tct = Tolerance_Tct / 1000
        Tolerance_Ttct = Tolerance_Ttct / 1000
        Tolerance_ISO_Index = Tolerance_ISO_Index / 1000

    End Sub

    ''' <summary>
    ''' Overwrites the ISO values that CalcTolerancesISO left with the DIN 3962 tolerances of the
    ''' DIN quality, in mm. A rack (i = 1, MeshCode 2) keeps the ISO values, and so do the composite
    ''' tolerances, for which no DIN 3963 values are held here.
    ''' </summary>
    Sub CalcTolerancesDIN(ByVal i As Integer, ByVal MeshCode As Integer, ByVal DiameterPitch As Double,
                          ByVal QualityMod As Integer, ByVal GModule As Double, ByVal FaceWidth As Double,
                          ByVal HelixAngleRad As Double, ByRef Tolerance_Prt As Double, ByRef Tolerance_Pt As Double,
                          ByRef Tolerance_FPA As Double, ByRef Tolerance_Rot As Double, ByRef Tolerance_Ld As Double,
                          ByRef Tolerance_Tct As Double, ByRef Tolerance_Ttct As Double, ByRef Tolerance_FD As Double,
                          ByRef Tolerance_fpt As Double)

        'DIN 3961 equations of quality 5 in micrometers (um), each quality step a factor of 1.4:
        '  Tolerance_Prt (FF) = Ff = Sqrt(ff^2 + fHa^2), ff = 1.5 + 0.25 (m + 9 Sqrt(m)), fHa = 2.5 + 0.25 (m + 3 Sqrt(m))
        '  Tolerance_Pt (FP) = Tolerance_fpt = fp = 4 + 0.315 (m + 0.25 Sqrt(d))
        '  Tolerance_FPA = Fp = 7.25 d^(1/5) m^(1/7)
        '  Tolerance_Rot (FR) = Fr = 1.68 + 2.18 Sqrt(m) + (2.3 + 1.2 Log10(m)) d^(1/4)
        'DIN 3962 Part 2: Tolerance_Ld (FB) = F beta, by face width, table below.
        'm is the normal module and d the reference diameter in mm; out of range inputs give 0 as in CalcTolAGMA2015.
        'Tolerance_FD is left as it is: no caller reads it.

        ' The report prints no DIN tolerances for a rack, so the ISO values stay.
        If i = 1 And MeshCode = 2 Then Exit Sub

        ' F beta in um. Rows: face width up to 20, 40, 100, 160 mm and over. Columns: qualities 1 to 12.
        Dim TolFbeta(,) As Double = {{2.5, 3.5, 4.5, 5.5, 7, 9, 13, 18, 28, 45, 71, 110},
                                     {3, 4, 5, 6, 8, 10, 15, 20, 32, 50, 80, 125},
                                     {4, 5, 6, 8, 10, 12, 18, 25, 40, 63, 100, 160},
                                     {5, 6, 8, 10, 12, 16, 22, 32, 50, 80, 125, 200}}
        ' A face width of exactly 20, 40 or 100 stays in the lower row; 30 mm takes row 1.
        Dim Row As Integer = 0
        If FaceWidth > 20 Then Row = 1
        If FaceWidth > 40 Then Row = 2
        If FaceWidth > 100 Then Row = 3

        Dim d As Double = Abs(DiameterPitch)
        Dim m As Double = GModule

        ' Only an upper diameter limit is tested. On failure Tolerance_Tct and Tolerance_Ttct are
        ' not zeroed and keep the values they came in with.
        If QualityMod < 1 Or QualityMod > 12 Or m < 1 Or m > 70 Or d > 10000 Then
            Tolerance_Prt = 0
            Tolerance_Pt = 0
            Tolerance_FPA = 0
            Tolerance_Rot = 0
            Tolerance_Ld = 0
            Tolerance_fpt = 0
            Dim TempStr As String
            If i = 0 Then TempStr = "Pinion " Else TempStr = "Gear "
            TempStr = TempStr & "Out of range of DIN quality" & vbCrLf
            If QualityMod < 1 Or QualityMod > 12 Then TempStr = TempStr & "Quality number must be between 1 and 12" & vbCrLf
            If m < 1 Or m > 70 Then TempStr = TempStr & "Module must be between 1 and 70" & vbCrLf
            If d > 10000 Then TempStr = TempStr & "Diameter must be up to 10000-mm" & vbCrLf
            TempStr = TempStr & "Tolerance for out of range items set to zero"
            MSGBoxA((TempStr), MsgBoxStyle.Critical, "Range Check", CType(0, MsgBoxResult))
            Exit Sub
        End If

        ' Phi is 1 at quality 5 and 1.96 at quality 7.
        Dim Phi As Double = 1.4 ^ (QualityMod - 5)
        Dim ff As Double = 1.5 + 0.25 * (m + 9 * Sqrt(m))
        Dim fHa As Double = 2.5 + 0.25 * (m + 3 * Sqrt(m))

        ' Worked: m = 2, quality 5. ff is about 5.18 and fHa about 4.06, giving about 6.58 um, so
        ' 0.00658 mm.
        Tolerance_Prt = Sqrt(ff ^ 2 + fHa ^ 2) * Phi / 1000
        ' With d = 100 and m = 2 this is 4 + 0.315 * 4.5, about 5.42 um.
        Tolerance_Pt = (4 + 0.315 * (m + 0.25 * Sqrt(d))) * Phi / 1000
        Tolerance_fpt = Tolerance_Pt
        Tolerance_FPA = 7.25 * d ^ (1 / 5) * m ^ (1 / 7) * Phi / 1000
        Tolerance_Rot = (1.68 + 2.18 * Sqrt(m) + (2.3 + 1.2 * Log10(m)) * d ^ (1 / 4)) * Phi / 1000
        ' The table is already per quality, so Phi is not applied, and QualityMod - 1 maps quality
        ' 1 to column 0. Quality 6 at a 30 mm face reads row 1, column 5, 10 um, giving 0.010 mm.
        Tolerance_Ld = TolFbeta(Row, QualityMod - 1) / 1000
    End Sub

    ''' <summary>
    ''' With Fbt and Fgt both 0, the result is Fat + 1; each 0.1 added to Fbt raises both terms by a
    ''' factor of about 1.26.
    ''' </summary>
    Function Tolf(ByVal Fat As Double, ByVal Fbt As Double, ByVal Fgt As Double) As Double
        Tolf = Fat * 10 ^ Fbt + 10 ^ (Fbt + Fgt)
    End Function

    ''' <summary>
    ''' Exponent fed to Tolf. When Fqt equals Fft it reduces to Fdt / 20, e.g. 8 / 20 = 0.4 for item
    ''' 0 at quality 6.
    ''' </summary>
    Function BF(ByVal Fdt As Double, ByVal Fet As Double, ByVal Fqt As Double, ByVal Fft As Double) As Double
        BF = (Fdt + Fet * (Fqt - Fft)) / 20
    End Function

    ''' <summary>
    ''' Returns DTt(j, i), so the quality i picks the column and the item j the row, the reverse of
    ''' the argument order. The table is rebuilt on every call. An i outside 0..11 or a j outside
    ''' 0..5 throws IndexOutOfRangeException.
    ''' </summary>
    Function Dt(ByVal i As Integer, ByVal j As Integer) As Integer
        ' Columns 0 to 2 hold this zero in every row of all four tables. At those qualities BF and
        ' G / 20 are 0, so Tolf reduces to the size term plus 1.
        Dim Empty As Integer = 0

        Dim DTt(5, 11) As Integer

        'Table 4 Adjustment of values for D
        ' f304 tolerance range

        DTt(0, 0) = Empty
        DTt(0, 1) = Empty
        DTt(0, 2) = Empty
        DTt(0, 3) = Empty
        DTt(0, 4) = Empty
        DTt(0, 5) = Empty
        DTt(0, 6) = 8
        DTt(0, 7) = 8
        DTt(0, 8) = 8
        DTt(0, 9) = 8
        DTt(0, 10) = 8
        DTt(0, 11) = 8

        DTt(1, 0) = Empty
        DTt(1, 1) = Empty
        DTt(1, 2) = Empty
        DTt(1, 3) = Empty
        DTt(1, 4) = Empty
        DTt(1, 5) = Empty
        DTt(1, 6) = 2
        DTt(1, 7) = 2
        DTt(1, 8) = 2
        DTt(1, 9) = 2
        DTt(1, 10) = 2
        DTt(1, 11) = 2

        DTt(2, 0) = Empty
        DTt(2, 1) = Empty
        DTt(2, 2) = Empty
        DTt(2, 3) = 3
        DTt(2, 4) = 3
        DTt(2, 5) = 3
        DTt(2, 6) = 8
        DTt(2, 7) = 6
        DTt(2, 8) = 6
        DTt(2, 9) = 6
        DTt(2, 10) = 6
        DTt(2, 11) = 6

        DTt(3, 0) = Empty
        DTt(3, 1) = Empty
        DTt(3, 2) = Empty
        DTt(3, 3) = 2
        DTt(3, 4) = 2
        DTt(3, 5) = 2
        DTt(3, 6) = 2
        DTt(3, 7) = 2
        DTt(3, 8) = 2
        DTt(3, 9) = 2
        DTt(3, 10) = 2
        DTt(3, 11) = 2

        DTt(4, 0) = Empty
        DTt(4, 1) = Empty
        DTt(4, 2) = Empty
        DTt(4, 3) = 2
        DTt(4, 4) = 2
        DTt(4, 5) = 2
        DTt(4, 6) = 4
        DTt(4, 7) = 7
        DTt(4, 8) = 7
        DTt(4, 9) = 7
        DTt(4, 10) = 7
        DTt(4, 11) = 7

        DTt(5, 0) = Empty
        DTt(5, 1) = Empty
        DTt(5, 2) = Empty
        DTt(5, 3) = 5
        DTt(5, 4) = 5
        DTt(5, 5) = 5
        DTt(5, 6) = 5
        DTt(5, 7) = 5
        DTt(5, 8) = 5
        DTt(5, 9) = 5
        DTt(5, 10) = 5
        DTt(5, 11) = 5

        Return DTt(j, i)
    End Function

    ''' <summary>
    ''' Same layout and lookup order as Dt. The entry multiplies the quality difference in BF.
    ''' </summary>
    Function Et(ByVal i As Integer, ByVal j As Integer) As Integer
        Dim Empty As Integer = 0

        Dim ETt(5, 11) As Integer

        'Table 5 Adjustment of values for E
        ' f304 tolerance range

        ETt(0, 0) = Empty
        ETt(0, 1) = Empty
        ETt(0, 2) = Empty
        ETt(0, 3) = 4
        ETt(0, 4) = 4
        ETt(0, 5) = 4
        ETt(0, 6) = 3
        ETt(0, 7) = 3
        ETt(0, 8) = 3
        ETt(0, 9) = 3
        ETt(0, 10) = 3
        ETt(0, 11) = 3

        ETt(1, 0) = Empty
        ETt(1, 1) = Empty
        ETt(1, 2) = Empty
        ETt(1, 3) = 4
        ETt(1, 4) = 4
        ETt(1, 5) = 4
        ETt(1, 6) = 3
        ETt(1, 7) = 3
        ETt(1, 8) = 3
        ETt(1, 9) = 3
        ETt(1, 10) = 3
        ETt(1, 11) = 3

        ETt(2, 0) = Empty
        ETt(2, 1) = Empty
        ETt(2, 2) = Empty
        ETt(2, 3) = 4
        ETt(2, 4) = 4
        ETt(2, 5) = 4
        ETt(2, 6) = 1
        ETt(2, 7) = 2
        ETt(2, 8) = 2
        ETt(2, 9) = 2
        ETt(2, 10) = 2
        ETt(2, 11) = 2

        ETt(3, 0) = Empty
        ETt(3, 1) = Empty
        ETt(3, 2) = Empty
        ETt(3, 3) = 2
        ETt(3, 4) = 2
        ETt(3, 5) = 2
        ETt(3, 6) = 2
        ETt(3, 7) = 4
        ETt(3, 8) = 4
        ETt(3, 9) = 4
        ETt(3, 10) = 4
        ETt(3, 11) = 4

        ETt(4, 0) = Empty
        ETt(4, 1) = Empty
        ETt(4, 2) = Empty
        ETt(4, 3) = 4
        ETt(4, 4) = 4
        ETt(4, 5) = 4
        ETt(4, 6) = 3
        ETt(4, 7) = 2
        ETt(4, 8) = 2
        ETt(4, 9) = 2
        ETt(4, 10) = 2
        ETt(4, 11) = 2

        ETt(5, 0) = Empty
        ETt(5, 1) = Empty
        ETt(5, 2) = Empty
        ETt(5, 3) = 3
        ETt(5, 4) = 3
        ETt(5, 5) = 3
        ETt(5, 6) = 3
        ETt(5, 7) = 3
        ETt(5, 8) = 2
        ETt(5, 9) = 2
        ETt(5, 10) = 2
        ETt(5, 11) = 2


        Return ETt(j, i)
    End Function

    ''' <summary>
    ''' Same layout and lookup order as Dt. The entry is subtracted from the quality in BF, so at a
    ''' quality equal to it the Et term drops out.
    ''' </summary>
    Function Ft(ByVal i As Integer, ByVal J As Integer) As Integer
        Dim Empty As Integer = 0

        Dim FTt(5, 11) As Integer

        'Table 6  Adjustment of values for F
        '#0304

        FTt(0, 0) = Empty
        FTt(0, 1) = Empty
        FTt(0, 2) = Empty
        FTt(0, 3) = 4
        FTt(0, 4) = 4
        FTt(0, 5) = 4
        FTt(0, 6) = 6
        FTt(0, 7) = 6
        FTt(0, 8) = 6
        FTt(0, 9) = 6
        FTt(0, 10) = 6
        FTt(0, 11) = 6

        FTt(1, 0) = Empty
        FTt(1, 1) = Empty
        FTt(1, 2) = Empty
        FTt(1, 3) = 7
        FTt(1, 4) = 7
        FTt(1, 5) = 7
        FTt(1, 6) = 8
        FTt(1, 7) = 8
        FTt(1, 8) = 8
        FTt(1, 9) = 8
        FTt(1, 10) = 8
        FTt(1, 11) = 8

        FTt(2, 0) = Empty
        FTt(2, 1) = Empty
        FTt(2, 2) = Empty
        FTt(2, 3) = 5
        FTt(2, 4) = 5
        FTt(2, 5) = 5
        FTt(2, 6) = 5
        FTt(2, 7) = 5
        FTt(2, 8) = 5
        FTt(2, 9) = 5
        FTt(2, 10) = 5
        FTt(2, 11) = 5

        FTt(3, 0) = Empty
        FTt(3, 1) = Empty
        FTt(3, 2) = Empty
        FTt(3, 3) = 7
        FTt(3, 4) = 7
        FTt(3, 5) = 7
        FTt(3, 6) = 7
        FTt(3, 7) = 7
        FTt(3, 8) = 7
        FTt(3, 9) = 7
        FTt(3, 10) = 7
        FTt(3, 11) = 7

        FTt(4, 0) = Empty
        FTt(4, 1) = Empty
        FTt(4, 2) = Empty
        FTt(4, 3) = 4
        FTt(4, 4) = 4
        FTt(4, 5) = 4
        FTt(4, 6) = 4
        FTt(4, 7) = 4
        FTt(4, 8) = 4
        FTt(4, 9) = 4
        FTt(4, 10) = 4
        FTt(4, 11) = 4

        FTt(5, 0) = Empty
        FTt(5, 1) = Empty
        FTt(5, 2) = Empty
        FTt(5, 3) = 8
        FTt(5, 4) = 8
        FTt(5, 5) = 8
        FTt(5, 6) = 8
        FTt(5, 7) = 8
        FTt(5, 8) = 8
        FTt(5, 9) = 8
        FTt(5, 10) = 8
        FTt(5, 11) = 8

        Ft = FTt(J, i)
        Return Ft
    End Function

    ''' <summary>
    ''' Same layout and lookup order as Dt. CalcTolerancesISO divides the entry by 20 to form the
    ''' added exponent in Tolf, so 22 gives 1.1.
    ''' </summary>
    Function Gt(ByVal i As Integer, ByVal j As Integer) As Integer
        Dim Empty As Integer = 0

        Dim GTt(5, 11) As Integer

        'Table 7 Adjustment of Values for G


        GTt(0, 0) = Empty
        GTt(0, 1) = Empty
        GTt(0, 2) = Empty
        GTt(0, 3) = 8
        GTt(0, 4) = 8
        GTt(0, 5) = 8
        GTt(0, 6) = 8
        GTt(0, 7) = 8
        GTt(0, 8) = 8
        GTt(0, 9) = 8
        GTt(0, 10) = 8
        GTt(0, 11) = 8

        GTt(1, 0) = Empty
        GTt(1, 1) = Empty
        GTt(1, 2) = Empty
        GTt(1, 3) = 22
        GTt(1, 4) = 22
        GTt(1, 5) = 22
        GTt(1, 6) = 22
        GTt(1, 7) = 22
        GTt(1, 8) = 22
        GTt(1, 9) = 22
        GTt(1, 10) = 22
        GTt(1, 11) = 22

        GTt(2, 0) = Empty
        GTt(2, 1) = Empty
        GTt(2, 2) = Empty
        GTt(2, 3) = 22
        GTt(2, 4) = 22
        GTt(2, 5) = 22
        GTt(2, 6) = 22
        GTt(2, 7) = 22
        GTt(2, 8) = 22
        GTt(2, 9) = 22
        GTt(2, 10) = 22
        GTt(2, 11) = 22

        GTt(3, 0) = Empty
        GTt(3, 1) = Empty
        GTt(3, 2) = Empty
        GTt(3, 3) = 14
        GTt(3, 4) = 14
        GTt(3, 5) = 14
        GTt(3, 6) = 14
        GTt(3, 7) = 14
        GTt(3, 8) = 14
        GTt(3, 9) = 14
        GTt(3, 10) = 14
        GTt(3, 11) = 14

        GTt(4, 0) = Empty
        GTt(4, 1) = Empty
        GTt(4, 2) = Empty
        GTt(4, 3) = 22
        GTt(4, 4) = 22
        GTt(4, 5) = 22
        GTt(4, 6) = 22
        GTt(4, 7) = 22
        GTt(4, 8) = 22
        GTt(4, 9) = 22
        GTt(4, 10) = 22
        GTt(4, 11) = 22

        GTt(5, 0) = Empty
        GTt(5, 1) = Empty
        ' GTT is the same array as GTt, since Visual Basic names are not case-sensitive.
        GTT(5, 2) = Empty
        GTT(5, 3) = 22
        GTT(5, 4) = 22
        GTT(5, 5) = 22
        GTT(5, 6) = 22
        GTT(5, 7) = 22
        GTT(5, 8) = 22
        GTT(5, 9) = 22
        GTT(5, 10) = 22
        GTT(5, 11) = 22

        Return GTt(j, i)
    End Function

End Module
