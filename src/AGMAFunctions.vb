''' <summary>
''' Computes gear rating factors for cylindrical and bevel gear pairs from a GearDesc and a
''' two-element material array, where index 0 is the pinion and index 1 is the gear. CylGearFact and
''' BevelGearFact fill an AGMAFactors record by calling the factor functions below. Some of those
''' functions read values already stored in that record, so the order of calls matters. ZI_YJ_Cyl
''' works in module-normalized units to find the pitting geometry factor ZI, then passes its
''' line-of-action points to CylGear_YJ, which iterates for the bending factor YJ of each member.
''' Several routines write results back into the ByRef GearDesc, namely AllowanceP, AllowanceG,
''' beta_r and LACR.
''' </summary>
Module AGMAFunctions

#Region " Common Factors "

    Public Sub CylGearFact(ByRef PGParms As ProjectParameters.GearDesc,
                           ByVal PGMaterial() As ProjectParameters.GearMaterial, ByRef TestFactors As AGMAFactors)
        'Initialize Factors
        TestFactors.CH = CHfunction(PGParms)
        ' KHpf and KHma are stored first because KhFactor reads both from TestFactors, so moving
        ' them after KH would combine stale values.
        TestFactors.KHpf = KHpfFactor(PGParms, TestFactors)
        TestFactors.KHma = KHmaFactor(PGParms, TestFactors)
        ' KhFactor also reads KHmc, KHpm and KHe from TestFactors. This sub never sets them, so
        ' the caller must fill them first.
        TestFactors.KH = KhFactor(PGParms, TestFactors)
        TestFactors.Kv = K_v(PGParms)

        'Assign the parameters for use in solving contact and bending
        For i = 0 To 1
            ' The loop runs over index 0 for the pinion and 1 for the gear, matching the order of
            ' the PGMaterial array.
            TestFactors.SigmaHP(i) = PGMaterial(i).Contact
            TestFactors.SigmaS(i) = PGMaterial(i).Yield
        Next i
        TestFactors.SigmaFP(0) = PGParms.sigmaFP1
        TestFactors.SigmaFP(1) = PGParms.sigmaFP2

        'Calculate Zw values
        TestFactors.ZE = ZE_Factor(PGMaterial)
        ' The pinion's hardness ratio factor is fixed at 1, and only the gear gets the value from
        ' ZwFactor.
        TestFactors.Zw(0) = 1.0
        TestFactors.Zw(1) = ZwFactor(PGParms)

    End Sub   'CylGearFact

#End Region 'Common Factors

#Region " CyliGears "

#Region " Load Distribution "

    Function KhFactor(ByVal PGParms As ProjectParameters.GearDesc, ByVal TestFactors As AGMAFactors) As Double
        ' Combines the face load components as 1 + KHmc*(KHpf*KHpm + KHma*KHe). For example,
        ' KHmc=1, KHpf=0.04, KHpm=1, KHma=0.15 and KHe=1 give 1.19. PGParms is not used.
        Return 1 + TestFactors.KHmc * (TestFactors.KHpf * TestFactors.KHpm + TestFactors.KHma * TestFactors.KHe)
    End Function

    Function KHpfFactor(ByVal PGParms As ProjectParameters.GearDesc, ByVal TestFactors As AGMAFactors) As Double
        'Factor for face width Fig 11 page 8
        Dim F As Double = PGParms.b
        Dim d As Double = PGParms.dw1               'd = pitch diam of pinion
        Dim Cpf As Double
        ' Cpf is the face width over ten pinion diameters, clamped to 0.05..2. For example, F=50
        ' and d=100 give 0.05.
        Cpf = Math.Max((F / (10 * d)), 0.05)
        Cpf = Math.Min(Cpf, 2)                       'may not be >2
        ' The bands are chosen by face width alone. Continuing the example, F=50 falls in the
        ' second band, giving 0.05-0.0375+0.000492*50 = 0.0371. Above 1000 the result is a flat
        ' 0.5, whatever Cpf is.
        If F <= 25.0 Then
            Return Cpf - 0.025
        ElseIf F <= 432.0 Then
            Return Cpf - 0.0375 + 0.000492 * F
        ElseIf F <= 1000.0 Then
            Return Cpf - 0.1109 + 0.000815 * F - 0.000000353 * F ^ 2
        Else
            Return 0.5
        End If
    End Function

    ''' <summary>
    ''' Picks a quadratic in face width by quality band: above 7, 6 to 7, or 5 and below. Quality is
    ''' an Integer, so every value hits one case. For example, Q=6 and F=100 give
    ''' 0.0675+0.0504-0.00144 = 0.1165.
    ''' </summary>
    Function KHmaFactor(ByVal PGParms As ProjectParameters.GearDesc, ByVal TestFactors As AGMAFactors) As Double
        Dim KHmac As Double
        Dim F As Double = PGParms.b
        Dim Q As Integer = PGParms.Quality
        Select Case Q
            Case Is > 7
                KHmac = 0.127 + 0.000622 * F - 0.000000169 * F ^ 2
            Case 6, 7
                KHmac = 0.0675 + 0.000504 * F - 0.000000144 * F ^ 2
            Case Is <= 5
                KHmac = 0.038 + 0.000402 * F - 0.000000127 * F ^ 2
        End Select
        Return KHmac
    End Function

#End Region 'Load Distribution

    Function OperatingCD(ByVal PGParms As ProjectParameters.GearDesc) As Double
        Dim CDstd As Double = PGParms.a_std
        Dim CDop As Double  'Operating Center distance
        Dim InvPsans, Psans As Double
        Dim Pn As Double = PGParms.alpha_N * (Math.PI / 180)    'Actual normal pressure angle
        Dim SumXns As Double = PGParms.ProfileShift1 + PGParms.ProfileShift2    'Actual sum nondimensional profile shifts
        Dim WTNT As Integer = PGParms.Z1 + PGParms.Z2   'Operating WheelTeeth for center distance 
        Dim Pst As Double = PGParms.alpha_Pt * (Math.PI / 180)  'Actual transverse pressure angle
        ' With a zero shift sum the involute is unchanged, so Psans = Pst and CDop = CDstd.
        InvPsans = 2 * Math.Tan(Pn) * SumXns / WTNT     'Operating pressure angle is function of tooth numbers and shifts
        InvPsans = Involute(Pst) + InvPsans
        Psans = InverseInvolute(InvPsans)

        ' The standard centre distance is scaled by cos(alpha_t)/cos(alpha_w), so a positive shift
        ' sum, with its larger operating angle, lengthens it.
        CDop = CDstd * Math.Cos(Pst) / Math.Cos(Psans)  'operating center distance

        Return CDop

    End Function

    Function ZwFactor(ByVal PGParms As ProjectParameters.GearDesc) As Double
        Dim A, NR, BHNR, f As Double
        ' The heat-treatment codes are compared as exact strings: "T", "I" and "N". Any other
        ' combination falls through to the factor 1.
        If PGParms.HTTypeP = "T" And PGParms.HTTypeG = "T" Then
            'Both gears tempered
            NR = PGParms.Z2 / PGParms.Z1         'number of gear teeth / number of pinion teeth
            BHNR = PGParms.HB1 / PGParms.HB2     'pinion min BHN / gear min BHN     LIMITS on A are 1.2 to 1.7  
            ' A follows the pinion/gear hardness ratio. For example, a ratio of 1.5 gives
            ' A=0.00898*1.5-0.00829=0.00518, and with Z2/Z1=3 the result is 1+0.00518*2=1.0104. At
            ' a ratio of 1.7 the linear formula reaches 0.006976, close to the constant 0.00698.
            Select Case BHNR
                Case Is < 1.2       'HvP/HvG < 1.2
                    A = 0
                Case Is < 1.7       '1.2 <= HvP/HvG < 1.7 
                    A = 0.00898 * BHNR - 0.00829
                Case Else           'HvP/HvG >= 1.7
                    A = 0.00698
            End Select

            Return 1 + A * (NR - 1)     'NR = Nr of teeth on gear / nr of teeth on pinion

        ElseIf (PGParms.HTTypeP = "I" Or PGParms.HTTypeP = "N") And PGParms.HTTypeG = "T" Then
            'Pinion is integral or nitrided, gear is tempered
            f = 0.00075 * Math.E ^ (-0.448 * PGParms.Quality) 'quality levels 5 through 7
            Return 1 + f * (450 - PGParms.HB2)
        Else
            'Neither are tempered on surface
            Return 1
        End If
    End Function


    Function KHBetaFactor(ByVal PGParms As ProjectParameters.GearDesc, ByVal TestFactors As AGMAFactors) As Double
        Dim F As Double = PGParms.b     'F is the effective face
        Dim Kmb As Double = TestFactors.Kmb

        ' Kmb must already be set in TestFactors. The face width adds 5.6e-6*F^2, for example
        ' 0.014 at F=50.
        Return Kmb + 0.0000056 * F ^ 2

    End Function

    Function CV1_DPG(ByVal PGParms As ProjectParameters.GearDesc) As Double  'Dyn Fact for all but critical application pinion
        Dim N1 As Double = PGParms.Z1       'nr of teeth pinion
        Dim beta As Double = PGParms.beta
        ' The module is converted to a diametral pitch through 25.4, and the pitch line velocity
        ' is divided by cos(beta).
        Dim DP As Double = 25.4 / PGParms.mn_Module     'transverse diametral pitch
        Dim W1 As Double = PGParms.omega1         'pinion speed
        Dim bevel As Boolean = PGParms.Conical
        Dim Ni As Integer = 17 - PGParms.Quality
        Dim V1t As Double = Math.PI * N1 * W1 / (12.0 * DP * Math.Cos(beta * (Math.PI / 180))) 'PITCH LINE VELOCITY
        Dim Vs1, Bsv, Slope, CV As Double
        ' For bevel gears, multiplying back by cos(beta) cancels the helix division, so beta has
        ' no effect on V1t.
        If bevel Then V1t = V1t * Math.Cos(beta * (Math.PI / 180))
        ' Ni=17-Quality, so qualities above 5 take the power-law curve. For example, quality 8
        ' gives Ni=9, Bsv=3^0.667/4≈0.52 and Vs1≈76.9.
        If Ni < 12 Then
            Bsv = (12 - Ni) ^ 0.667 / 4
            Vs1 = 50 + 56 * (1 - Bsv)
            CV = (Vs1 / (Vs1 + V1t ^ 0.5)) ^ Bsv
        Else
            ' On the log branch Ni is at least 12, so 0.5*Ni-5 is at least 1 and never zero.
            ' Flooring V1t at 1 keeps the log non-negative, so CV stays at or below 1.
            V1t = Math.Max(V1t, 1)
            Slope = 0.026 / (0.5 * Ni - 5)
            CV = 1 - Math.Log((V1t ^ Slope), 10)
        End If
        Return CV
    End Function

    Function YNfactor(ByVal HoursLife As Double, ByVal RPM As Double, ByVal BHN As Integer, ByVal MatlCode As Integer) As Double
        Dim R, Ybend1, NL, M1 As Double
        ' NL counts load cycles as rpm*60*hours.
        NL = RPM * 60.0 * HoursLife         'number of revolutions                 
        Dim useAGMAMat As Boolean = MatlCode = 289
        Dim useAGMACI As Boolean = MatlCode = 200
        If useAGMAMat Then BHN = 289       'assign AGMA Steel equivalent
        If useAGMACI Then BHN = 200       'assign AGMA Cast iron equivalent 

        'N is in revolutons 
        R = 0.007503 * (BHN - 160) + 1.599648
        Select Case NL
            Case Is <= 1000        'Constant life factor for short life
                Ybend1 = R
            Case Is <= 3000000     'first eqn of figure 14
                ' The middle segment is a power law through (1000, R) and (3e6, 1.04). At NL=3e6,
                ' R*3000^M1 = 1.04, and the last equation also gives 1.3558*(3e6)^-0.0178≈1.0396,
                ' so the curve is continuous.
                M1 = -Math.Log10(R / 1.04) / Math.Log10(3000)
                Ybend1 = R / (1000 ^ M1) * NL ^ M1
            Case Else               'second eqn of figure 14
                Ybend1 = 1.3558 * NL ^ -0.0178
        End Select

        Return Ybend1

    End Function

    Function YNTfactorBevel(ByVal HoursLife As Double, ByVal RPM As Double) As Double
        Dim YnT, NL, N As Double
        N = RPM * 60.0 * HoursLife         'number of revolutions
        NL = N
        ' The three segments join. 6.1514*1000^-0.1192≈2.700 matches the plateau, and at 3e6
        ' cycles both power laws give ≈1.0396. NL and N hold the same value.
        Select Case NL
            Case Is <= 1000                 'Constant life factor Very short life
                YnT = 2.7
            Case Is <= 3.0E+06              'Long life of more than 1000 cycles
                YnT = 6.1514 * (N ^ -0.1192)
            Case Else                       'High life
                YnT = 1.683 * (N ^ -0.0323)
        End Select
        Return YnT
    End Function

    Function ZE_Factor(ByVal PGMaterial() As ProjectParameters.GearMaterial) As Double
        Dim V1 As Double = PGMaterial(0).Poissons     'Material of pinion
        Dim V2 As Double = PGMaterial(1).Poissons     'Material of gear 
        Dim E1 As Double = PGMaterial(0).Elastic
        Dim E2 As Double = PGMaterial(1).Elastic
        ' ZE = sqrt(1/(pi*((1-v1^2)/E1+(1-v2^2)/E2))). For example, two materials with v=0.3 and
        ' E=206000 give ≈189.8.
        Return Math.Sqrt(1 / (Math.PI * ((1 - V1 ^ 2) / E1 + (1 - V2 ^ 2) / E2)))   'Elastic coeff
    End Function

    Function CHfunction(ByVal PGParms As ProjectParameters.GearDesc) As Double
        Dim A As Double
        Dim Hxbetal As Double = PGParms.beta              'the mean helix angle'
        Dim alpha_n As Double = PGParms.alpha_N            'the normal pressure angle
        ' The angle atan(tan(beta)*sin(alpha_n)) is converted to degrees and divided by 100 before
        ' use.
        A = Math.Atan(Math.Tan(Hxbetal * (Math.PI / 180)) * Math.Sin(alpha_n * (Math.PI / 180)))  'helix factor for surface strength formula
        A = A * (180 / Math.PI) / 100
        ' A straight gear gives A=0 and CH=1. For example, beta=30 and alpha_n=20 give A≈0.1117,
        ' sqrt(A*(1-A))≈0.315 and CH≈1.46.
        CHfunction = 1 / (1 - Math.Sqrt(A * (1 - A)))
    End Function

    Function PhiTOperating(ByRef PGParms As ProjectParameters.GearDesc) As Double
        Dim inv_aw As Double
        Dim alpha_n As Double = PGParms.alpha_N * (Math.PI / 180)          'convert to radians
        ' The transverse angle is derived here from alpha_N and beta rather than read from
        ' alpha_Pt.
        Dim alpha_t As Double = Math.Atan(Math.Tan(alpha_n) / Math.Cos(PGParms.beta * (Math.PI / 180)))
        Dim N1, N2, x1, x2, MTExt As Double
        N1 = PGParms.Z1
        N2 = PGParms.Z2
        x1 = PGParms.ProfileShift1
        x2 = PGParms.ProfileShift2
        ' For an internal mesh the sign flips, so the shift and tooth terms become x1-x2 and
        ' N2-N1.
        If PGParms.MeshType = InternalGearMesh Then MTExt = -1 Else MTExt = 1
        inv_aw = (2 * Math.Tan(alpha_n)) * (x1 + x2 * MTExt) / (N2 + N1 * MTExt) + Involute(alpha_t)
        PhiTOperating = InverseInvolute(inv_aw)
    End Function



    Function K_v(ByVal PGParms As ProjectParameters.GearDesc) As Double
        Dim dw As Double = PGParms.dw1
        Dim wp As Double = PGParms.omega1
        Dim QvO As Double = PGParms.Quality

        ' vt = pi*(rpm/60)*dw/1000, which is in m/s when dw is in mm.
        Dim vt As Double = Math.PI * (wp / 60) * dw / 1000
        Dim Kv As Double
        Dim B1 As Double
        ' Qualities below 5 use a small lookup: 4 gives 1.05, 3 gives 1.01, and anything else,
        ' including non-integers such as 4.5, gives 1.0.
        If QvO < 5 Then
            Select Case QvO
                Case 4
                    Kv = 1.05
                Case 3
                    Kv = 1.01
                Case Else
                    Kv = 1.0
            End Select
        Else
            ' Quality is clamped to 5..12 before B1 is computed. At Q=5, B1=0, so Kv is 1 and is
            ' then raised to the 1.1 floor.
            QvO = Math.Min(QvO, 12)
            QvO = Math.Max(QvO, 5)
            B1 = 0.25 * (QvO - 5) ^ 0.667               'Based on quality number 
            Dim A1 As Double = 50 + 56 * (1 - B1)       'A = A1
            ' The factor 196.85 turns m/s into ft/min. For example, Q=8 and vt=10 give B1≈0.52,
            ' A1≈76.9 and Kv≈(76.9/121.3)^-0.52≈1.27.
            Kv = (A1 / (A1 + (196.85 * vt) ^ 0.5)) ^ (-B1)         'vt in meters / sec
            If Kv < 1.1 Then Kv = 1.1
        End If
        Return Kv

    End Function

    Function ZxFactor(ByRef pgparms As ProjectParameters.GearDesc) As Double    'size factor for pitting resistance
        Dim F As Double = pgparms.b
        ' The linear band joins its neighbours, giving 0.5 at F=12.7 and ≈1.0 at F=114.3. F=50
        ' gives 0.6835.
        Select Case F
            Case Is < 12.7
                Return 0.5
            Case Is < 114.3
                Return 0.00492 * F + 0.4375
            Case Else
                Return 1
        End Select
    End Function

    ''' <summary>
    ''' Finds ZI from the transverse mesh geometry scaled to unit module. It first works out a tooth
    ''' thinning allowance per member, either from backlash standards or from the user value. It
    ''' then locates the start of action C1, the pitch-related points C2, C4 and C6 and the end C5
    ''' on the line of action, derives the profile and face contact ratios and load sharing, and
    ''' applies the curvature formula. For external meshes it then calls CylGear_YJ.
    ''' </summary>
    Sub ZI_YJ_Cyl(ByRef PGParms As ProjectParameters.GearDesc, ByVal Testfactors As AGMAFactors, ByRef ZI As Double,
                  ByRef YJ() As Double, Optional ByRef tstr As String = " ")
        Dim CD As Double = PGParms.a
        Dim mnAdd As Double
        Dim Allowance() As Double
        Dim F As Double = PGParms.b
        Dim C1, C2, C4, C5, C6, CosPhiR, Cpsi, dOp, deltaao As Double
        Dim Internal As Boolean = PGParms.MeshType = InternalGearMesh
        Dim MTSign, Lmin As Double
        Dim mF, mG As Double
        Dim mn As Double = PGParms.mn_Module
        Dim LoadShare As Double
        Dim mnStub As Double = PGParms.mnstub
        Dim mp, na As Double
        Dim nr, pb, phiT As Double
        Dim phiN As Double = PGParms.alpha_N * (Math.PI / 180)
        Dim phi_nr, phi_r As Double
        Dim Diam(1) As Double
        Dim pN As Double
        Dim x2 As Double = PGParms.ProfileShift2
        Dim x1 As Double = PGParms.ProfileShift1
        Dim psi As Double = PGParms.beta * (Math.PI / 180)
        Dim psi_b, psi_r, px As Double
        Dim Qv(1) As Integer
        Dim Rb2, Rb1, rho1, rho2 As Double
        Dim rhoao(1) As Double
        Dim rhom1, rhom2, Rm1, Ro2, Ro1, R1 As Double
        Dim N2 As Double = PGParms.Z2
        Dim N1 As Double = PGParms.Z1
        Dim ZLine As Double
        Dim AllowMin(), AllowMax() As Double
        Dim Standard As Integer
        Dim ErrFlag As Integer

        ' deltaao is always zero, so in CylGear_YJ the cutter term (deltaao-rhoao)/Rnbo reduces to
        ' -rhoao/Rnbo.
        deltaao = 0.0 / mn
        Diam(0) = mn * N1 / Math.Cos(psi)
        Diam(1) = mn * N2 / Math.Cos(psi)

        ' MTSign=-1 for an internal gear turns sums of radii into differences throughout.
        If Internal Then MTSign = -1 Else MTSign = 1
        ' A positive mnstub replaces the module as the addendum height.
        If mnStub > 0 Then mnAdd = mnStub Else mnAdd = mn

        'Outside radii
        Ro1 = mn * (N1 / (2 * Math.Cos(psi)) + x1) + mnAdd
        ' For an internal gear the tip lies inside the pitch circle, so both the shift and the
        ' addendum are subtracted.
        Ro2 = mn * (N2 / (2 * Math.Cos(psi)) + MTSign * x2) + MTSign * mnAdd
        rhoao(0) = PGParms.CutterTipRadius1
        rhoao(1) = PGParms.CutterTipRadius2
        Qv(0) = PGParms.Quality
        Qv(1) = PGParms.Quality

        'Tooth thinning allowance
        ReDim Allowance(1)
        ' A ToothThinning of 0 means the allowance is derived from backlash tables: AGMA for
        ' Standard 1 or 2, ISO otherwise.
        If PGParms.ToothThinning = 0 Then
            ReDim AllowMin(1)
            ReDim AllowMax(1)
            Standard = PGParms.Standard
            If Standard = 1 Or Standard = 2 Then
                BackLashAllowanceAGMA(ProjectParameters.MeshType, Diam, mn, Qv, 0.0, 0.0, "Standard", ErrFlag, AllowMin, AllowMax)
            Else
                BackLashAllowanceISO(ProjectParameters.MeshType, Diam, mn, Qv, 0.0, 0.0, "CD", ErrFlag, AllowMin, AllowMax)
            End If
            If ErrFlag > 0 Then
                msgboxA("Outside range of DIN/ISO standards." & vbCrLf & "AGMA standard backlash is used" & vbCrLf &
                        "Alternatively, rerun after entering" & vbCrLf & "special backlash values on main screen",
                        MsgBoxStyle.Information Or MsgBoxStyle.DefaultButton2, "Backlash Range Check", CType(0, MsgBoxResult))
                ' The fallback sets AllowMin=-0.012*mn and AllowMax=1.5 times that. For example,
                ' mn=4 gives -0.048 and -0.072, so each allowance becomes 0.06.
                AllowMin(0) = -0.024 * mn / 2
                AllowMin(1) = AllowMin(0)
                AllowMax(0) = 1.5 * AllowMin(0)
                AllowMax(1) = 1.5 * AllowMin(1)
            End If
            ' Each allowance is the negated mean of the min and max limits, which turns negative
            ' thickness limits into a positive thinning.
            Allowance(0) = -0.5 * (AllowMin(0) + AllowMax(0))
            Allowance(1) = -0.5 * (AllowMin(1) + AllowMax(1))
        Else
            ' A user thinning value is split evenly between pinion and gear.
            Allowance(0) = PGParms.ToothThinning / 2
            Allowance(1) = PGParms.ToothThinning / 2
        End If
        PGParms.AllowanceP = Allowance(0)
        PGParms.AllowanceG = Allowance(1)

        'Make dimensions nondimensional
        CD = CD / mn
        F = F / mn
        Ro1 = Ro1 / mn
        Ro2 = Ro2 / mn
        For i = 0 To 1
            rhoao(i) = rhoao(i) / mn
            Allowance(i) = Allowance(i) / mn
        Next i

        mG = N2 / N1
        R1 = N1 / (2 * Math.Cos(psi))
        phiT = Math.Atan(Math.Tan(phiN) / Math.Cos(psi))
        Rb1 = N1 / (2 * Math.Cos(psi)) * Math.Cos(phiT)
        Rb2 = N2 / (2 * Math.Cos(psi)) * Math.Cos(phiT)
        ' This is the cosine of the operating transverse pressure angle. For example, spur N1=20
        ' and N2=40 at 20 degrees give Rb1+Rb2≈28.19, and CD=30 gives 0.9397, which is 20 degrees.
        ' A magnitude above 1 means the base circles cannot fit, and the method throws.
        CosPhiR = (Rb2 + MTSign * Rb1) / CD
        If Math.Abs(CosPhiR) > 1 Then
            If Internal Then Throw New Exception("Specified profile shifts would cause base circles to overlap.")
            Throw New Exception("Center distance is too small")
        End If
        phi_r = Math.Acos(CosPhiR)
        ' pb is the transverse base pitch and pN the normal base pitch. Their ratio is cos of the
        ' base helix angle, which is clamped to 0 when it exceeds 1.
        pb = 2 * Math.PI * Rb1 / N1
        pN = Math.PI * Math.Cos(phiN)
        If pN / pb > 1 Then psi_b = 0 Else psi_b = Math.Acos(pN / pb)
        ' C6 is the distance along the line of action between the two base-circle tangent points.
        C6 = CD * Math.Sin(phi_r)
        ' Raising an internal gear tip to the base radius keeps the square root in C1 real.
        If Internal And Ro2 < Rb2 Then
            Ro2 = Rb2
            msgboxA("Internal gear addendum radius is less than base radius" & vbCrLf & "Addendum radius increased to base radius",
                    MsgBoxStyle.Information, "Data Check", CType(0, MsgBoxResult))
        End If
        ' C1, where action starts at the gear tip, and C5, where it ends at the pinion tip, bound
        ' the line of action. C4=C1+pb and C2=C5-pb bound single-tooth contact.
        C1 = MTSign * (C6 - Math.Sqrt(Ro2 ^ 2 - Rb2 ^ 2))
        C4 = C1 + pb
        C5 = Math.Sqrt(Ro1 ^ 2 - Rb1 ^ 2)
        C2 = C5 - pb
        ZLine = C5 - C1                'length of line of action
        ' The debug strings are reset on every call and then appended to with the ZI value.
        ProjectParameters.DebugStringA = "Mesh"
        If Internal Then ProjectParameters.DebugString = "Internal" Else ProjectParameters.DebugString = "External"

        'Contact ratios and load sharing
        mp = ZLine / pb
        nr = mp Mod 1
        ' A helix angle below 0.001 rad is treated as spur, with no face overlap and full load on
        ' one tooth.
        If psi < 0.001 Then
            mF = 0
            Lmin = F
            LoadShare = 1
            px = 0
        Else
            ' px is the axial pitch at unit module and mF the face contact ratio. When mF exceeds
            ' 1, the minimum total contact-line length Lmin depends on how the fractions na and nr
            ' combine, and LoadShare=F/Lmin.
            px = Math.PI / Math.Sin(psi)
            mF = F / px
            na = mF Mod 1
            If mF <= 1 Then
                LoadShare = 1
            Else
                If na > 1 - nr Then
                    Lmin = (mp * F - (1 - na) * (1 - nr) * px) / Math.Cos(psi_b)
                Else
                    Lmin = (mp * F - na * nr * px) / Math.Cos(psi_b)
                End If
                LoadShare = F / Lmin
            End If
        End If
        ' LoadShare is capped at 1, so the mF<=1 and spur paths and any Lmin shorter than F all
        ' end at 1.
        LoadShare = Math.Min(LoadShare, 1)
        ' The operating helix angle is stored in degrees in beta_r. CylGear_YJ reads it back, so
        ' ZI_YJ_Cyl must run first.
        psi_r = Math.Atan(Math.Tan(psi_b) / Math.Cos(phi_r))
        PGParms.beta_r = psi_r * (180 / Math.PI)
        phi_nr = Math.Asin(Math.Cos(psi_b) * Math.Sin(phi_r))
        ' dOp is the operating pinion pitch diameter. For example, CD=30 and mG=2 on an external
        ' mesh give 20.
        dOp = 2 * CD / (mG + MTSign)
        ' Rm1 is the mean pinion radius, midway between the pinion tip and CD minus the gear tip.
        Rm1 = 0.5 * (Ro1 + MTSign * (CD - Ro2))

        'Radii of curvature
        If mF > 1 Then
            rho1 = Math.Sqrt(Rm1 ^ 2 - Rb1 ^ 2)
            rho2 = C6 - MTSign * rho1
        Else
            rho1 = C2
            rho2 = C6 - MTSign * rho1
        End If
        ' Cpsi differs from 1 only when 0<mF<=1, using the mean-radius curvatures against those at
        ' C2.
        If mF = 0 Then
            Cpsi = 1
        ElseIf mF <= 1 Then
            rhom1 = Math.Sqrt(Rm1 ^ 2 - Rb1 ^ 2)
            rhom2 = C6 - MTSign * rhom1
            Cpsi = Math.Sqrt(1 - mF * (1 - rhom1 * rhom2 * ZLine / (rho1 * rho2 * pN)))
        Else
            Cpsi = 1
        End If
        ' ZI = cos(phi_r)*Cpsi^2/((1/rho1 ± 1/rho2)*dOp*LoadShare). For any other mesh type, ZI
        ' keeps the value passed in.
        If PGParms.MeshType = InternalGearMesh Or PGParms.MeshType = ExternalGearMesh Then ZI = Math.Cos(phi_r) * Cpsi ^ 2 / ((1 / rho1 + MTSign * (1 / rho2)) * dOp * LoadShare)
        ProjectParameters.DebugStringA &= ",ZI"
        ProjectParameters.DebugString = ProjectParameters.DebugString & "," & Format(ZI, "0.###")
        ' Internal meshes skip the bending calculation, so YJ keeps whatever the caller passed.
        If PGParms.MeshType <> InternalGearMesh Then
            CylGear_YJ(PGParms, Testfactors, Allowance, C2, C4, C6, Cpsi, deltaao, mF, LoadShare, rhoao, phi_nr, psi, R1, Ro1, ZI, YJ, tstr)
        End If
    End Sub

    ''' <summary>
    ''' Computes the bending geometry factor for pinion then gear on virtual spur teeth in the
    ''' normal section. Each pass finds the load point, models the generating cutter, and runs a
    ''' Newton iteration on muo until the critical fillet section satisfies 2*hF*tan(Beta)=sF/2. It
    ''' then applies the stress correction factor Kf. On a failure it sets that member's YJ to 0 and
    ''' leaves the loop or returns.
    ''' </summary>
    Private Sub CylGear_YJ(ByRef PGParms As ProjectParameters.GearDesc, ByVal Testfactors As AGMAFactors, ByVal Allowance() As Double,
                           ByVal C2 As Double, ByVal C4 As Double, ByVal C6 As Double, ByVal Cpsi As Double, ByVal deltaao As Double,
                           ByVal mf As Double, ByVal mN_LoadShare As Double, ByVal rhoaoi() As Double, ByVal phi_nrRad As Double,
                           ByVal Psi_Rad As Double, ByVal Rp As Double, ByVal Rop As Double, ByRef ZI As Double, ByRef YJ() As Double,
                           Optional ByRef Tstr As String = "")
        ' Tstr is overwritten, not appended, with the parameter and factor printout.
        Tstr = PrintParms(PGParms) & PrintTestfactors(Testfactors)
        Dim Allow, hao As Double
        Dim HPSTC, LACR As Boolean
        Dim haCoef As Double
        Dim nEq, nv2, nv1 As Double
        Dim Nc As Integer
        Dim phin, pN, x2, x1, psir, Ro2, Ro1, Rb2, Rb1, R2, R1, rhoao, Rn, Rno, Rnb As Double
        Dim Spur As Boolean = Psi_Rad < 0.0001
        ' LACR is true when the face contact ratio is at most 1, and it is stored back into
        ' PGParms.
        LACR = mf <= 1
        PGParms.LACR = LACR
        phin = PGParms.alpha_N * (Math.PI / 180)
        x1 = PGParms.ProfileShift1
        x2 = PGParms.ProfileShift2
        ' psir comes from the beta_r that ZI_YJ_Cyl stored just before the call.
        psir = PGParms.beta_r * (Math.PI / 180)
        Dim xg, xo, N2 As Double
        Dim N1 As Double = PGParms.Z1
        N2 = Math.Abs(PGParms.Z2)
        xo = PGParms.Xo
        Nc = PGParms.nc
        pN = Math.PI * Math.Cos(phin)
        haCoef = 1
        hao = PGParms.hao

        'Virtual spur gear dimensions
        nv1 = N1 / Math.Cos(psir) ^ 3
        R1 = nv1 / 2
        Rb1 = R1 * Math.Cos(phin)
        Ro1 = R1 + 1 + x1
        nv2 = N2 / Math.Cos(psir) ^ 3
        R2 = nv2 / 2
        Rb2 = R2 * Math.Cos(phin)
        Ro2 = R2 + haCoef * (1 + x2)
        HPSTC = PGParms.HPSTC

        Dim muo, muoNew, Beta, Ch As Double
        Dim iter As Integer
        Dim sFhalf, H, hF, invPhin, invPhins, invPhino, invPhinao, Kpsi, L, ThetaO, M, Lambda, nco, RadialPos, phiL, phins, phinao As Double
        Dim rhoF, Rnbo, RnL, Rnc, Rsc, Rsn, Rnao, sF, sn, sno, tanPhiNW, Xi, xgAdj, Y, C1n, C4n, C6n, Stp, Ky, Kx, Eta, Fn, dFn As Double
        Dim MsgText, MsgText2, MsgText3, MsgText4 As String

        For PorG As Integer = 0 To 1
            Allow = Allowance(PorG)
            rhoao = rhoaoi(PorG)
            If PorG = 0 Then
                nEq = nv1
                Rn = R1
                Rno = Ro1
                Rnb = Rb1
                xg = x1
            Else
                nEq = nv2
                Rn = R2
                Rno = Ro2
                Rnb = Rb2
                ' For the gear, C6-C2 gives the distance from the gear's own tangent point to the
                ' other end of single-tooth contact.
                C4 = C6 - C2
                xg = x2
            End If

            'Load application point
            If Spur Then
                ' On spur gears, HPSTC loads the tooth at the highest point of single contact.
                ' Otherwise the load is at the tip, where tan = sqrt((Ro/Rb)^2-1).
                If HPSTC Then
                    tanPhiNW = C4 / Rnb
                Else
                    tanPhiNW = Math.Sqrt((Rno / Rnb) ^ 2 - 1)
                End If
            Else
                ' For helical gears with LACR, a virtual normal-plane mesh without profile shift
                ' is built at phi_nrRad to locate the load point.
                If LACR Then
                    R2 = R1 * nv2 / nv1
                    Rb2 = R2 * Math.Cos(phi_nrRad)
                    Ro2 = R2 + 1
                    C6n = (Rb2 + Rb1) * Math.Tan(phi_nrRad)
                    ' Each member's load point is one normal base pitch inside its mate's tip contact.
                    If PorG = 0 Then C1n = C6n - Math.Sqrt(Ro2 ^ 2 - Rb2 ^ 2) Else C1n = C6n - Math.Sqrt(Ro1 ^ 2 - Rb1 ^ 2)
                    C4n = C1n + pN
                    tanPhiNW = C4n / Rnb
                Else
                    tanPhiNW = Math.Sqrt((Rno / Rnb) ^ 2 - 1)
                End If
            End If

            ' The thinning allowance is converted to an equal loss of profile shift,
            ' Allow/(2*tan(phin)).
            xgAdj = xg - Allow / (2 * Math.Tan(phin))
            sn = Math.PI / 2 + 2 * xgAdj * Math.Tan(phin)
            invPhin = Involute(phin)
            ' The load angle is tan(phiNW) - inv(phin) - sn/nEq, and RnL is the radius where the
            ' load acts.
            phiL = tanPhiNW - Math.Tan(phin) + phin - sn / nEq
            RnL = Rnb / Math.Cos(phiL)

            'Generating cutter
            nco = Nc / Math.Cos(psir) ^ 3
            Rnc = nco / 2
            Rnbo = Rnc * Math.Cos(phin)
            ' Rnao is the radius of the cutter tip-rounding centre: pitch radius plus addendum and
            ' shift, minus the tip radius.
            Rnao = Rnc + hao + xo - rhoao
            If Rnbo / Rnao > 1 Then phinao = 0 Else phinao = Math.Acos(Rnbo / Rnao)
            invPhinao = Math.Tan(phinao) - phinao
            sno = Math.PI / 2 + 2 * xo * Math.Tan(phin)
            invPhino = invPhin + sno / (2 * Rnc)
            ThetaO = 2 * (invPhino - invPhinao + (deltaao - rhoao) / Rnbo)
            ' This is the generating pressure angle between cutter and tooth, from inv = inv(phin)
            ' + 2*(x+xo)*tan(phin)/(nEq+nco). Rsn and Rsc are the generating pitch radii.
            invPhins = invPhin + 2 * (xgAdj + xo) * Math.Tan(phin) / (nEq + nco)
            phins = InverseInvolute(invPhins)
            Rsn = Rn * Math.Cos(phin) / Math.Cos(phins)
            Rsc = Rnc * Math.Cos(phin) / Math.Cos(phins)

            'Iterate for the critical section
            iter = 0
            ' The iteration starts from pi/4 each pass.
            muo = Math.PI / 4
            Do
                ' When the acos argument would exceed 1, Lambda falls back to -muo instead of
                ' failing.
                If Rsc * Math.Cos(muo) / Rnao > 1 Then
                    Lambda = -muo
                Else
                    Lambda = Math.Acos(Rsc * Math.Cos(muo) / Rnao) - muo
                End If
                Kx = Rsc * Math.Sin(muo) - Rnao * Math.Sin(muo + Lambda)
                Ky = Kx - rhoao
                Eta = Lambda - ThetaO / 2 + Math.PI / nco
                Xi = nco / nEq * Eta
                If Xi < 0 Then Xi = 0
                Beta = muo - Xi
                sFhalf = Rsn * Math.Sin(Xi) + Ky * Math.Cos(Beta)
                ' A non-positive half thickness zeroes this member's YJ and returns. If the pinion
                ' fails, the gear is never computed.
                If sFhalf <= 0 Then
                    MsgText = "Gear J-factor could not be calculated." & vbCrLf & "Results are invalid (Code YJ-01)"
                    msgboxA(MsgText, MsgBoxStyle.Exclamation, "Error", CType(0, MsgBoxResult))
                    YJ(PorG) = 0
                    Return
                End If
                RadialPos = Rsn * Math.Cos(Xi) + Ky * Math.Sin(Beta)
                hF = RnL - RadialPos
                Fn = 2 * hF * Math.Tan(Beta) - sFhalf
                dFn = 2 * hF / Math.Cos(Beta) ^ 2 - Ky * Math.Sin(Beta) +
                      nco / nEq * (Rsc * Math.Sin(muo) / (Rnao * Math.Sin(muo + Lambda)) - 1) *
                      (2 * sFhalf * Math.Tan(Beta) - RadialPos - 2 * hF / Math.Cos(Beta) ^ 2) -
                      Rsc * (Math.Cos(muo) - Math.Sin(muo) / Math.Tan(muo + Lambda)) * ((1 + Math.Sin(Beta) ^ 2) / Math.Cos(Beta))
                ' The Newton step is clipped to ±0.01 rad. For example, Fn/dFn=0.05 moves muo by
                ' only 0.01.
                Stp = Math.Sign(Fn / dFn) * Math.Min(Math.Abs(Fn / dFn), 0.01)
                muoNew = muo - Stp
                ' Convergence needs |Fn|<=1e-7 and iter>5, so at least seven passes run.
                If Math.Abs(Fn) <= 0.0000001 And iter > 5 Then Exit Do
                muo = muoNew
                If muo > Math.PI / 2 Then muo = Math.PI / 2
                If iter > 10000 Then
                    MsgText2 = ""
                    If PorG = 0 Then MsgText2 = "Pinion" Else MsgText2 = "Gear"
                    MsgText2 &= " cannot be generated." & vbCrLf & "J-factor could not be calculated." & vbCrLf & "Results are invalid.  (YJ-02)"
                    msgboxA(MsgText2, MsgBoxStyle.Question, "Error", CType(0, MsgBoxResult))
                    YJ(PorG) = 0
                    Return
                End If
                iter += 1
            Loop

            ' A non-positive load height zeroes this member's YJ and leaves the loop.
            If hF <= 0 Then
                MsgText3 = "Gear J-factor could not be calculated." & vbCrLf & "Results are invalid (YJ-03)"
                msgboxA(MsgText3, MsgBoxStyle.Exclamation, "Error", CType(0, MsgBoxResult))
                YJ(PorG) = 0
                Exit For
            End If

            'Fillet radius and critical section thickness
            rhoF = rhoao + (Rsc - Rnao) ^ 2 / (Rsn * Rsc / (Rsn + Rsc) - (Rsc - Rnao))
            sF = 2 * sFhalf
            If sF <= 0 Then
                MsgText4 = ""
                If PorG = 0 Then MsgText4 = "Pinion" Else MsgText4 = "Gear"
                MsgText4 &= " cannot be generated." & vbCrLf & "J-factor could not be calculated." & vbCrLf & "Results are invalid.  (YJ-04)"
                sF = 2.5
            End If

            'Stress correction factor
            H = 0.331 - 0.436 * phin
            L = 0.324 - 0.492 * phin
            M = 0.261 + 0.545 * phin
            Testfactors.Kf(PorG) = H + (sF / rhoF) ^ L * (sF / hF) ^ M
            ' Spur or LACR gears skip helix correction. Otherwise Ch comes from TestFactors.CH, so
            ' CylGearFact must have filled it.
            If Spur Or LACR Then
                Ch = 1
                Kpsi = 1
            Else
                Ch = Testfactors.CH
                Kpsi = Math.Cos(psir) * Math.Cos(Psi_Rad)
            End If
            Y = Kpsi / (Math.Cos(phiL) / Math.Cos(phi_nrRad) * (6 * hF / (sF ^ 2 * Ch) - Math.Tan(phiL) / sF))
            ' YJ = Y*Cpsi/(Kf*LoadShare).
            YJ(PorG) = Y * Cpsi / (Testfactors.Kf(PorG) * mN_LoadShare)
        Next PorG
    End Sub

    ''' <summary>
    ''' Looks up a tabulated J value by tooth count, separately for pinion or gear and for HPSTC or
    ''' tip loading. Flat values hold outside the bands and a quadratic holds within them. For
    ''' example, a pinion with HPSTC and N=50 gives ≈1.189. CInt rounds to the nearest integer,
    ''' sending halves to the even integer.
    ''' </summary>
    Private Function InternalJfactor(ByVal PorG As Integer, ByVal NrTeeth As Double, ByVal HpstcLoadType As Boolean) As Double
        Dim Jfact As Double
        Dim N As Integer = CInt(NrTeeth)
        If PorG = 0 Then
            If HpstcLoadType Then
                Select Case N
                    Case Is < 15
                        Jfact = 1.346
                    Case Is <= 100
                        Jfact = 1.45812 - 0.00758706 * N + 0.0000440862 * N ^ 2
                    Case Else
                        Jfact = 1.112
                End Select
            Else
                Select Case N
                    Case Is < 28
                        Jfact = 1.148
                    Case Is <= 100
                        Jfact = 1.204352 - 0.00328936 * N + 0.0000156782 * N ^ 2
                    Case Else
                        Jfact = 1.032
                End Select
            End If
        Else
            If HpstcLoadType Then
                Select Case N
                    Case Is < 28
                        Jfact = 1.826
                    Case Is <= 100
                        Jfact = 2.322628 - 0.022056 * N + 0.000121722 * N ^ 2
                    Case Else
                        Jfact = 1.323
                End Select
            Else
                Select Case N
                    Case Is < 28
                        Jfact = 1.964
                    Case Is <= 100
                        Jfact = 2.687714 - 0.0326595 * N + 0.000186699 * N ^ 2
                    Case Is < 300
                        Jfact = 1.1401
                    Case Else
                        Jfact = 1.1333
                End Select
            End If
        End If
        Return Jfact
    End Function

#End Region 'Cyli Specific

#Region " Bevel Specific "

    Sub BevelGearFact(ByRef PGParms As ProjectParameters.GearDesc,
                      ByVal PGMaterial() As ProjectParameters.GearMaterial, ByRef TestFactors As AGMAFactors,
                      Optional ByRef tstr As String = " ")

        ' Kf is preset to 1 for both members.
        TestFactors.Kf(0) = 1.0   'Kf is set for pinions and gears by HPSTC Rcalc in Bevel
        TestFactors.Kf(1) = 1.0

        'Assign the parameters for use in solving contact and bending
        TestFactors.Kv = K_v(PGParms)
        ' Each factor is appended to tstr as a 30-character label and an 8-character value.
        tstr = "TestFactors.Kv".PadRight(30) & Format(TestFactors.Kv, "0.0##").PadLeft(8) & vbCrLf
        ' The debug file number is closed before the optional reopen in Append mode, because
        ' opening a number that is still open raises an error.
        FileClose(ProjectParameters.FileDebug)
        If ProjectParameters.DBG Then FileOpen(ProjectParameters.FileDebug, ProjectParameters.FilePathDebug, OpenMode.Append)
        If ProjectParameters.DBG Then PrintLine(ProjectParameters.FileDebug, ProjectParameters.Dstr)

        For i = 0 To 1
            TestFactors.SigmaHP(i) = PGMaterial(i).Contact
            tstr = tstr & "SigmaHP".PadRight(30) & Format(TestFactors.SigmaHP(i), "0.0##").PadLeft(8) & vbCrLf
            TestFactors.SigmaS(i) = PGMaterial(i).Yield
            tstr = tstr & "SigmaS".PadRight(30) & Format(TestFactors.SigmaS(i), "0.0##").PadLeft(8) & vbCrLf
        Next i
        TestFactors.SigmaFP(0) = PGParms.sigmaFP1
        tstr = tstr & "TestFactors.SigmaFP(Pinion) ".PadRight(30) & Format(TestFactors.SigmaFP(0), "0.0##").PadLeft(8) & vbCrLf
        TestFactors.SigmaFP(1) = PGParms.sigmaFP2
        tstr = tstr & "TestFactors.SigmaFP(gear) ".PadRight(30) & Format(TestFactors.SigmaFP(1), "0.0##").PadLeft(8) & vbCrLf

        TestFactors.ZE = ZE_Factor(PGMaterial)
        tstr = tstr & "TestFactors.ZE".PadRight(30) & Format(TestFactors.ZE, "0.0##").PadLeft(8) & vbCrLf

        'Calculate Zw values
        TestFactors.Zw(0) = 1.0
        tstr = tstr & "TestFactors.Zw(Pinion) = 1.0 ".PadRight(30) & Format(TestFactors.Zw(0), "0.0##").PadLeft(8) & vbCrLf
        TestFactors.Zw(1) = ZwFactor(PGParms)
        tstr = tstr & "TestFactors.Zw(Gear)".PadRight(30) & Format(TestFactors.Zw(1), "0.0##").PadLeft(8) & vbCrLf

        ' KHBetaFactor reads Kmb, which must already be in TestFactors.
        TestFactors.KHBeta = KHBetaFactor(PGParms, TestFactors)     'uses Kmb value
        tstr = tstr & "TestFactors.KHBeta".PadRight(30) & Format(TestFactors.KHBeta, "0.0##").PadLeft(8) & vbCrLf
        TestFactors.Ybeta = 1
        tstr = tstr & "TestFactors.Ybeta".PadRight(30) & Format(TestFactors.Ybeta, "0.0##").PadLeft(8) & vbCrLf
        ' The size factor depends only on module. For example, mn=5 gives 0.5287, and the gear
        ' takes the same value.
        TestFactors.Ks(0) = YxFunction(PGParms)
        tstr = tstr & "TestFactors.Ks(Pinion)".PadRight(30) & Format(TestFactors.Ks(0), "0.0##").PadLeft(8) & vbCrLf
        TestFactors.Ks(1) = TestFactors.Ks(0)
        tstr = tstr & "TestFactors.Ks(Gear)".PadRight(30) & Format(TestFactors.Ks(1), "0.0##").PadLeft(8) & vbCrLf
    End Sub

    Function YxFunction(ByRef PGParms As ProjectParameters.GearDesc) As Double  'section 11.3 page 20
        Dim mn As Double = PGParms.mn_Module
        Return 0.4867 + 0.008399 * mn
    End Function


    Function ZxFunction(ByRef PGParms As ProjectParameters.GearDesc) As Double       'Contact size factor 11.6 Page 21
        Dim F As Double = PGParms.b

        ' This is the same line as ZxFactor's middle band but without its clamps, so F=50 gives
        ' 0.6835 and very small or large widths go below 0.5 or above 1.
        Return 0.00492 * F + 0.4375
    End Function

#End Region 'Bevel Specific

End Module 'AGMA
