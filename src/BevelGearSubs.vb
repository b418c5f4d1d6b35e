' Bevel gear rating helpers. Bevel_ZI_YJ turns tooth counts, angles, m_et and b into a virtual
' cylindrical gear pair, searches the zone of action for the contact line position with the lowest
' pitting factor ZI, and computes a bending factor YJ for each member from an iterated critical
' root section. It calls CutterRadius, which picks a radius from fixed tool diameter tables. The
' DesignEst functions give quadratic estimates in the reciprocal ratio (in the plain ratio for
' YJg), and the four limit functions map a member's hardness type code to a limit value.
' BendFatigPowerBevel and PittFatigPowerBevel combine those limits with factors read from an
' AGMAFactors value into a rated power, and store the life factor in its table when the hours
' match a listed entry. Debug output goes through the shared Dstr string and the FileDebug file
' number whenever DBG is set.
Option Strict Off
Option Explicit On

Module BevelGearSubs
    'Pitting geometry factor ZI and bending geometry factors YJ of a bevel gear pair
    'Input shaft angle, spiral angle and pressure angle in degrees
    Public Sub Bevel_ZI_YJ(ByVal z_1 As Double, ByVal z_2 As Double,
                ByVal alpha_n As Double, ByVal beta_m As Double, ByVal Sigma As Double, ByVal rho_ao As Double(),
               ByVal R_e As Double, ByVal b As Double, ByVal m_et As Double, ByVal DINQual As Integer,
               ByVal MetricCutter As Boolean, ByVal pdsconcave As Boolean, ByRef ZI As Double, ByRef YJ As Double())
        ' Every two-element array in this routine uses index 0 for the z_1 member and index 1 for
        ' the z_2 member. u, the pitch angle split and the thickness split all rely on that order.
        Dim z() As Double = {z_1, z_2}
        Dim g_va(1) As Double
        Dim h_am(1) As Double
        Dim h_fm(1) As Double
        Dim d_e(1) As Double
        Dim delta(1) As Double
        Dim r_vbn(1) As Double
        Dim r_van(1) As Double
        Dim r_v(1) As Double
        Dim r_vn(1) As Double
        Dim rho_F(1) As Double
        'Geometry Parameters
        Dim Sigma_Rad As Double
        Dim betam_Rad As Double
        Dim alphan_Rad As Double
        Dim r_c0 As Double
        Dim j_mn As Double
        Dim u As Double
        Dim R_m As Double
        Dim k_hap As Double
        Dim k_hfp As Double
        Dim u_a As Double
        Dim c_ham As Double
        Dim x_smTot As Double
        Dim k_depth As Double
        Dim x_sm As Double
        Dim m_mn As Double
        Dim k_prime As Double
        Dim m_mt As Double
        Dim p_et As Double
        Dim p_bn As Double
        Dim p_mn As Double
        Dim p_vet As Double
        Dim g_van As Double
        Dim eps_van As Double
        Dim k_b As Double
        Dim eps_vbeta As Double
        Dim eps_vgamma As Double
        Dim beta_vb As Double
        Dim diagSq As Double
        Dim diagLength As Double
        'Pitting iteration
        Dim y_I As Double
        Dim lineSq As Double
        Dim l_b As Double
        Dim x_I As Double
        Dim rho_rel As Double
        Dim lineFactor As Double
        Dim Z_LS As Double
        Dim loadSum As Double
        Dim termA As Double
        Dim termB As Double
        Dim f_load As Double
        Dim Z_Iitr As Double
        Dim Z_Iprev As Double
        Dim yStep As Double
        'Bending
        Dim y_J As Double
        Dim lineSqJ As Double
        Dim l_bJ As Double
        Dim temp As Double
        Dim b_Ja As Double
        Dim b_Jb As Double
        Dim r_vnSum As Double
        Dim G_prev As Double
        Dim G_curr As Double
        Dim f_prev As Double
        Dim f_curr As Double
        Dim slope As Double
        Dim H_sc As Double
        Dim L_sc As Double
        Dim M_sc As Double
        Dim loadSumJ As Double
        Dim f_loadJ As Double
        Dim Y_LS As Double
        Dim b_c As Double
        Dim index As Integer
        Dim itr As Integer
        Dim k As Integer
        Dim answer As MsgBoxResult

        ' The radian copies feed the trigonometry. beta_m, Sigma and alpha_n stay in degrees for
        ' the exact comparisons (beta_m = 0, Sigma = 90) and for the linear stress concentration
        ' formulas further down.
        Sigma_Rad = Sigma * (Math.PI / 180)
        betam_Rad = beta_m * (Math.PI / 180)
        alphan_Rad = alpha_n * (Math.PI / 180)
        ' CutterRadius receives R_e as the caller passed it. R_e is recomputed from the pitch
        ' diameter a few steps later, so the cutter choice does not follow that recomputed value.
        r_c0 = CutterRadius(R_e, MetricCutter)

        'Backlash allowance
        If DINQual <= 8 Then
            ' j_mn scales with m_et and takes the smaller multiplier for DINQual 8 and below. With
            ' m_et = 5 it is 0.1375 for DINQual 7 and 0.184 for DINQual 9.
            j_mn = 0.0275 * m_et
        Else
            j_mn = 0.0368 * m_et
        End If
        ' u is z_2 over z_1, for example 45/15 = 3. It drives the pitch angle split and the
        ' x_smTot polynomial below.
        u = z(1) / z(0)
        'Pitch angles
        If Sigma > 90 Then
            ' All three branches give the same angle, since sin(180° − Σ) = sin Σ and cos(180° −
            ' Σ) = −cos Σ, and at 90° the formula reduces to atan(1/u). With Σ = 90 and u = 3,
            ' delta(0) = 18.43° and delta(1) = 71.57°.
            delta(0) = Math.Atan(Math.Sin(Math.PI - Sigma_Rad) / (u - Math.Cos(Math.PI - Sigma_Rad)))
        ElseIf Sigma = 90 Then
            delta(0) = Math.Atan(1 / u)
        Else
            delta(0) = Math.Atan(Math.Sin(Sigma_Rad) / (u + Math.Cos(Sigma_Rad)))
        End If
        ' delta(1) is the rest of the shaft angle. A value at or above 90° only calls msgboxA with
        ' a warning; its answer is not checked and the calculation continues with that angle.
        delta(1) = Sigma_Rad - delta(0)
        If delta(1) >= Math.PI / 2 Then
            answer = SharedSubroutines.msgboxA("Warning: Gear pitch angle " & Format(delta(1) * (180 / Math.PI), "0.###") & "indicates an internal gear ", MsgBoxStyle.Information, "Warning", 0)
        End If
        For index = 0 To 1
            ' Outer pitch diameters are tooth count times m_et, e.g. 15 × 5 = 75 and 45 × 5 = 225.
            d_e(index) = z(index) * m_et
            ' This DBG pair repeats throughout the module. The label and value are formatted into
            ' the shared Dstr and then written with PrintLine to the file number held in
            ' FileDebug, so that file must already be open whenever DBG is True.
            If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
                GearDesignAnalysisDimensions.ProjectParameters.Dstr = "d_e(i)".PadRight(20) + Format(d_e(index), "0.0##").PadLeft(8)
            If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then PrintLine(GearDesignAnalysisDimensions.ProjectParameters.FileDebug, GearDesignAnalysisDimensions.ProjectParameters.Dstr)
        Next
        ' R_e is rebuilt from the z_1 member's pitch cone: 75 / (2 × sin 18.43°) ≈ 118.6 in the
        ' running example. This replaces the passed-in value for everything that follows.
        R_e = d_e(0) / (2 * Math.Sin(delta(0)))
        If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
            GearDesignAnalysisDimensions.ProjectParameters.Dstr = "R_e - Outer cone distance".PadRight(20) + Format(R_e, "0.0##").PadLeft(8)
        If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then PrintLine(GearDesignAnalysisDimensions.ProjectParameters.FileDebug, GearDesignAnalysisDimensions.ProjectParameters.Dstr)
        ' R_m sits half of b inward from the outer cone distance; with b = 30 the example gives
        ' about 103.6. The ratio R_m/R_e is the scale factor used below to move outer dimensions
        ' to mid-face.
        R_m = R_e - b / 2
        If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
            GearDesignAnalysisDimensions.ProjectParameters.Dstr = "R_m - Mean cone distance".PadRight(20) + Format(R_m, "0.0##").PadLeft(8)
        If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then PrintLine(GearDesignAnalysisDimensions.ProjectParameters.FileDebug, GearDesignAnalysisDimensions.ProjectParameters.Dstr)
        ' k_hap and k_hfp are fixed at 1 and 1.25. As a result, each member's h_am + h_fm below
        ' comes to 2.25 × m_mn whatever the shift.
        k_hap = 1
        k_hfp = 1.25
        ' Math.Cos(0) equals 1, leaving u_a = sqrt(cos δ1 · tan δ2 / cos δ2). At a 90° shaft
        ' angle, tan δ2 = cot δ1 and cos δ2 = sin δ1, so this reduces to u and the example gives
        ' u_a = 3.
        u_a = Math.Sqrt(Math.Cos(delta(0)) * Math.Tan(delta(1)) * Math.Cos(0) / Math.Cos(delta(1)))
        If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
            GearDesignAnalysisDimensions.ProjectParameters.Dstr = "u_a - Equivalent ratio".PadRight(20) + Format(u_a, "0.0##").PadLeft(8)
        If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then PrintLine(GearDesignAnalysisDimensions.ProjectParameters.FileDebug, GearDesignAnalysisDimensions.ProjectParameters.Dstr)
        'Mean addendum factor
        If beta_m = 0 Then
            ' Straight teeth (beta_m exactly 0) skip the tooth-count table and use the same
            ' coefficients as its Case Else row. With u_a = 3 this gives 0.21 + 0.29/9 ≈ 0.242.
            c_ham = 0.21 + 0.29 / u_a ^ 2
        Else
            ' z_1 is a Double, so Case 7 to Case 11 match only whole values; a count such as 7.5
            ' falls to Case Else. Counts of 6 or fewer share the lowest row.
            Select Case z_1
                Case Is <= 6
                    c_ham = 0.1 + 0.115 / u_a ^ 2
                Case 7
                    c_ham = 0.11 + 0.16 / u_a ^ 2
                Case 8
                    c_ham = 0.13 + 0.195 / u_a ^ 2
                Case 9
                    c_ham = 0.145 + 0.235 / u_a ^ 2
                Case 10
                    c_ham = 0.175 + 0.26 / u_a ^ 2
                Case 11
                    c_ham = 0.21 + 0.28 / u_a ^ 2
                Case Else
                    c_ham = 0.21 + 0.29 / u_a ^ 2
            End Select
            If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
                GearDesignAnalysisDimensions.ProjectParameters.Dstr = "c_ham - Mean addendum factor".PadRight(20) + Format(c_ham, "0.0##").PadLeft(8)
            If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then PrintLine(GearDesignAnalysisDimensions.ProjectParameters.FileDebug, GearDesignAnalysisDimensions.ProjectParameters.Dstr)
        End If
        'Thickness modification and profile shift
        x_smTot = -0.088 + 0.092 * u - 0.004 * u ^ 2 + 0.0016 * (z_1 - 30) * (u - 1)
        k_depth = 2 * k_hap
        Dim x_hm(1) As Double
        ' Only x_hm(0) is formed; the z_2 member uses the same value with the opposite sign in
        ' h_am and h_fm. With c_ham = 0.242, x_hm(0) = 2 × (0.5 − 0.242) ≈ 0.516.
        x_hm(0) = k_depth * (0.5 - c_ham)
        x_sm = x_smTot / 2
        ' m_mn comes from the z_2 member's mean pitch radius, R_m · sin δ2, taken to the normal
        ' section by cos beta_m. Example: 2 × 103.6 × 0.9487 × cos 35° / 45 ≈ 3.58.
        m_mn = 2 * R_m * Math.Sin(delta(1)) * Math.Cos(betam_Rad) / z_2
        ' The shift moves addendum from one member to the other, so h_am(0) + h_am(1) stays 2 ×
        ' m_mn × k_hap. The dedendum values move the opposite way, so each member keeps a total
        ' depth of 2.25 × m_mn.
        h_am(1) = m_mn * (k_hap - x_hm(0))
        h_fm(1) = m_mn * (k_hfp + x_hm(0))
        h_am(0) = m_mn * (k_hap + x_hm(0))
        h_fm(0) = m_mn * (k_hfp - x_hm(0))
        'Outer spiral angle
        Dim beta_e(1) As Double
        ' Only beta_e(1) is computed and used. Its sine comes from r_c0, R_m, R_e and beta_m; if
        ' that argument leaves the range −1 to 1, Math.Asin returns NaN and the NaN carries into
        ' x_smn(0).
        beta_e(1) = Math.Asin((2 * R_m * r_c0 * Math.Sin(betam_Rad) - R_m ^ 2 + R_e ^ 2) / (2 * R_e * r_c0))
        Dim x_smn(1) As Double
        ' x_smn(0) is x_sm minus a share of j_mn, scaled by the ratio of mean to outer spiral
        ' geometry. Only the z_1 member's thickness uses it; the z_2 member's thickness is later
        ' taken as what remains of the pitch.
        x_smn(0) = x_sm - j_mn * (1 / (4 * m_mn * Math.Cos(alphan_Rad)) * (R_m * Math.Cos(betam_Rad)) / (R_e * Math.Cos(beta_e(1))))
        ' k_prime is zero when z_1 equals z_2 and grows with their difference; for 15 and 45 it is
        ' 30 / (48 + 60) ≈ 0.278. It sets the lengthwise offset terms in x_I, g_J and b_J.
        k_prime = (z_2 - z_1) / (3.2 * z_2 + 4 * z_1)
        ' m_mt, p_bn and the m_mt/m_et factor in both results all use R_m/R_e to move outer values
        ' to the mean section.
        m_mt = R_m / R_e * m_et
        p_et = Math.PI * m_et
        ' p_bn is a base pitch at the mean section. Dividing out cos alpha_n again leaves p_mn =
        ' R_m/R_e · π · m_et · cos beta_m.
        p_bn = R_m / R_e * p_et * Math.Cos(betam_Rad) * Math.Cos(alphan_Rad)
        p_mn = p_bn / Math.Cos(alphan_Rad)
        ' With beta_m = 0 the denominator becomes cos α_n · (1 + tan² α_n) = 1/cos α_n, so p_vet
        ' then equals p_bn.
        p_vet = p_mn / (Math.Cos(alphan_Rad) * (Math.Cos(betam_Rad) ^ 2 + Math.Tan(alphan_Rad) ^ 2))
        'Virtual cylindrical gears
        For index = 0 To 1
            ' r_v is the mean pitch radius d_e/2 · R_m/R_e divided by cos δ. r_vn further divides
            ' by cos² beta_m, and r_vbn and r_van are that circle's base and tip radii.
            r_v(index) = d_e(index) / (2 * Math.Cos(delta(index))) * (R_m / R_e)
            r_vn(index) = r_v(index) / Math.Cos(betam_Rad) ^ 2
            r_vbn(index) = r_vn(index) * Math.Cos(alphan_Rad)
            r_van(index) = r_vn(index) + h_am(index)
            ' g_va is the distance along the line of action from the pitch point to where this
            ' member's tip circle meets it. r_van must not be smaller than r_vbn, or Math.Sqrt
            ' returns NaN.
            g_va(index) = Math.Sqrt(r_van(index) ^ 2 - r_vbn(index) ^ 2) - r_vn(index) * Math.Sin(alphan_Rad)
        Next
        ' eps_van counts how many pitches p_vet fit in the combined path g_van; a path of 16 over
        ' a pitch of 10 gives 1.6.
        g_van = g_va(0) + g_va(1)
        eps_van = g_van / p_vet
        ' This check runs only for beta_m = 0. When it fires, the whole Else block is skipped and
        ' ZI and YJ are left as the caller passed them; spiral teeth are never stopped here.
        If beta_m = 0 And eps_van <= 1 Then
            answer = SharedSubroutines.msgboxA("Error: Transverse contact ratio " & Format(eps_van, "0.###") & " is less than or equal to 1 ", MsgBoxStyle.Exclamation, "Error check", 0)
        Else
            ' k_b depends only on b/R_e. eps_vbeta is a series in k_b · tan beta_m scaled by
            ' R_e/(π m_et), so it is zero for straight teeth, and eps_vgamma then equals eps_van.
            k_b = b / R_e * ((2 - b / R_e) / (2 * (1 - b / R_e)))
            eps_vbeta = 1 / (Math.PI * m_et) * (k_b * Math.Tan(betam_Rad) - k_b ^ 3 / 3 * Math.Tan(betam_Rad) ^ 3) * R_e
            ' eps_vgamma combines the two ratios like a right-triangle hypotenuse: 1.2 and 1.6
            ' give 2.0.
            eps_vgamma = Math.Sqrt(eps_van ^ 2 + eps_vbeta ^ 2)
            ' With beta_m = 0 the square root becomes 1/cos alpha_n, the Acos argument is 1, and
            ' beta_vb is 0.
            beta_vb = Math.Acos(Math.Cos(alphan_Rad) * Math.Sqrt(Math.Cos(betam_Rad) ^ 2 + Math.Tan(alphan_Rad) ^ 2))
            ' The path g_van is weighted by cos⁴ beta_vb and b by sin² beta_vb before the two are
            ' combined. With beta_vb = 0, diagLength equals g_van.
            diagSq = g_van ^ 2 * Math.Cos(beta_vb) ^ 4 + b ^ 2 * Math.Sin(beta_vb) ^ 2
            diagLength = Math.Sqrt(diagSq)
            Dim rho_t(1) As Double
            ' rho_t is r_v · sin alpha_n / cos² beta_vb for each member; x_I shifts the two values
            ' in opposite directions in the loop.
            rho_t(0) = r_v(0) * Math.Sin(alphan_Rad) / Math.Cos(beta_vb) ^ 2
            rho_t(1) = r_v(1) * Math.Sin(alphan_Rad) / Math.Cos(beta_vb) ^ 2
            ' Straight teeth start the search one base pitch inside the half diagonal; spiral
            ' teeth start at the centre. y_I must stay within ±diagLength/2 throughout, or lineSq
            ' turns negative and l_b becomes NaN.
            If beta_m = 0 Then
                y_I = g_van / 2 - p_bn
            Else
                y_I = 0
            End If
            If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
                GearDesignAnalysisDimensions.ProjectParameters.Dstr = "y_I- First iteration value".PadRight(20) + Format(y_I, "0.0##").PadLeft(8)
            If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then PrintLine(GearDesignAnalysisDimensions.ProjectParameters.FileDebug, GearDesignAnalysisDimensions.ProjectParameters.Dstr)
            If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
                GearDesignAnalysisDimensions.ProjectParameters.Dstr = "Start Iteration".PadRight(20)
            If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then PrintLine(GearDesignAnalysisDimensions.ProjectParameters.FileDebug, GearDesignAnalysisDimensions.ProjectParameters.Dstr)
            'Search the contact line position with the lowest ZI
            For itr = 1 To 200
                ' l_b is the contact line length at offset y_I. It equals diagLength at y_I = 0
                ' and shrinks to zero at ±diagLength/2.
                lineSq = diagLength ^ 2 - 4 * y_I ^ 2
                l_b = Math.Sqrt(lineSq)
                ' x_I places the contact point along the path. With y_I = 0 and k_prime = 0 it
                ' reduces to (g_va(0) − g_va(1)) / 2; the y_I and k_prime terms move it from
                ' there.
                x_I = g_van / 2 + g_van ^ 2 * y_I * Math.Cos(beta_vb) ^ 2 / diagSq + b * g_van * l_b * k_prime * Math.Sin(beta_vb) / diagSq - g_va(1)
                Dim rho_I(1) As Double
                ' rho_I(0) grows and rho_I(1) shrinks by the same x_I, so their sum stays rho_t(0)
                ' + rho_t(1). rho_rel is their product over that fixed sum; for example, 20 and 60
                ' give 15.
                rho_I(0) = rho_t(0) + x_I
                rho_I(1) = rho_t(1) - x_I
                rho_rel = rho_I(0) * rho_I(1) / (rho_I(0) + rho_I(1))
                ' lineFactor is l_b scaled by b · g_van · cos beta_vb / diagLength², so it falls
                ' to zero together with l_b at the zone edges.
                lineFactor = b * g_van * l_b * Math.Cos(beta_vb) / diagLength ^ 2
                ' Z_LS does not depend on y_I: an eps_vgamma of 1.6 gives 1.25, and 2 or more
                ' gives 1. The value is reused as Y_LS for bending.
                If eps_vgamma < 2 Then
                    Z_LS = 2 / eps_vgamma
                Else
                    Z_LS = 1
                End If
                ' The line at y_I ± k·p_bn has squared length diagLength² − 4(y_I ± k·p_bn)²,
                ' which the loop writes as l_b² − 4k·p_bn(k·p_bn ± 2y_I). Lines beyond the zone
                ' give negative values that Math.Max clamps to zero, so at most four neighbours on
                ' each side add their cubed length.
                loadSum = l_b ^ 3
                For k = 1 To 4
                    termA = (l_b ^ 2 - 4 * k * p_bn * (k * p_bn + 2 * y_I)) ^ 3
                    termA = Math.Sqrt(Math.Max(termA, 0))
                    termB = (l_b ^ 2 - 4 * k * p_bn * (k * p_bn - 2 * y_I)) ^ 3
                    termB = Math.Sqrt(Math.Max(termB, 0))
                    loadSum = loadSum + termA + termB
                Next
                ' f_load is the cubed-length share of the line at y_I. With l_b = 10 and one
                ' neighbour of length 5 on each side, 1000 / (1000 + 125 + 125) = 0.8; with no
                ' neighbours it is 1.
                f_load = l_b ^ 3 / loadSum
                ' Z_Iitr grows with lineFactor and rho_rel and falls as Z_LS or f_load rises. The
                ' m_mt/m_et factor moves it to the mean section.
                Z_Iitr = lineFactor * rho_rel * Math.Cos(betam_Rad) * Math.Cos(alphan_Rad) / (b * d_e(0) * Z_LS * f_load) * (m_mt / m_et)
                ' A magnitude above 1 closes the debug file and leaves the loop before ZI is
                ' assigned in this pass. ZI therefore keeps the previous pass's value, or the
                ' caller's value on the first pass.
                If Math.Abs(Z_Iitr) > 1 Then
                    FileClose(GearDesignAnalysisDimensions.ProjectParameters.FileDebug)
                    Exit For
                End If
                ' The search walks y_I downhill. The first pass records the start value and steps
                ' by −diagLength/40, which is −1 for a diagonal of 40.
                If itr = 1 Then
                    yStep = -diagLength / 40
                    y_I += yStep
                    Z_Iprev = Z_Iitr
                ElseIf Z_Iitr < Z_Iprev Then
                    y_I += yStep
                    Z_Iprev = Z_Iitr
                Else
                    ' When Z_Iitr rises, the step reverses and shrinks tenfold, so the diagonal-40
                    ' example steps −1, then +0.1, then −0.01. The search stops when a reversal
                    ' shows a change below 0.0001, or after 200 passes.
                    yStep = -yStep / 10
                    y_I += yStep
                    ' This exit comes before ZI is set in this pass. ZI holds the previous pass's
                    ' value, which equals Z_Iprev and so differs from Z_Iitr by less than 0.0001.
                    If Math.Abs(Z_Iprev - Z_Iitr) < 0.0001 Then
                        Exit For
                    End If
                    Z_Iprev = Z_Iitr
                End If
                If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
                    GearDesignAnalysisDimensions.ProjectParameters.Dstr = "itr".PadRight(5) + Format(itr, "0").PadLeft(5).PadRight(7)
                If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
                    GearDesignAnalysisDimensions.ProjectParameters.Dstr = GearDesignAnalysisDimensions.ProjectParameters.Dstr + "yitr".PadRight(5) + Format(yStep, "0.0000").PadLeft(8).PadRight(10)
                If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
                    GearDesignAnalysisDimensions.ProjectParameters.Dstr = GearDesignAnalysisDimensions.ProjectParameters.Dstr + "Y_I".PadRight(5) + Format(y_I, "0.0000").PadLeft(8).PadRight(10)
                If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
                    GearDesignAnalysisDimensions.ProjectParameters.Dstr = GearDesignAnalysisDimensions.ProjectParameters.Dstr + "Z_I".PadRight(5) + Format(Z_Iitr, "0.0000").PadLeft(8).PadRight(10)
                If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then PrintLine(GearDesignAnalysisDimensions.ProjectParameters.FileDebug, GearDesignAnalysisDimensions.ProjectParameters.Dstr)
                ' ZI follows the latest value each pass, so if 200 passes end without convergence
                ' it holds the last value reached.
                ZI = Z_Iitr
            Next
            'Load position for bending
            If eps_vgamma <= 2 Then
                ' Bending load sits one base pitch in from the zone edge when eps_vgamma is 2 or
                ' less, and at the centre otherwise. For straight teeth this gives y_J = −y_I of
                ' the pitting start, since diagLength then equals g_van.
                y_J = p_bn - diagLength / 2
            Else
                y_J = 0
            End If
            ' l_bJ repeats the pitting line length at y_J; with y_J = 0 it equals diagLength.
            lineSqJ = diagLength ^ 2 - 4 * y_J ^ 2
            l_bJ = Math.Sqrt(lineSqJ)
            Dim g_J(1) As Double
            ' Any beta_m of zero or below takes this branch. Both members share one position here,
            ' and the k_prime term is left out.
            If beta_m <= 0 Then
                g_J(0) = g_van / 2 + g_van ^ 2 * y_J / diagLength ^ 2
                g_J(1) = g_J(0)
            Else
                ' For spiral teeth, the k_prime term is added for one member and subtracted for
                ' the other. When pdsconcave is False the two results are swapped.
                g_J(0) = g_van / 2 + (g_van ^ 2 * y_J * Math.Cos(beta_vb) ^ 2 + b * g_van * l_bJ * k_prime * Math.Sin(beta_vb)) / diagLength ^ 2
                g_J(1) = g_van / 2 + (g_van ^ 2 * y_J * Math.Cos(beta_vb) ^ 2 - b * g_van * l_bJ * k_prime * Math.Sin(beta_vb)) / diagLength ^ 2
                If Not pdsconcave Then
                    temp = g_J(0)
                    g_J(0) = g_J(1)
                    g_J(1) = temp
                End If
            End If
            Dim b_J(1) As Double
            ' Straight teeth use one lengthwise offset b_J for both members.
            If beta_m <= 0 Then
                b_J(0) = b * g_van * l_bJ * k_prime / diagLength ^ 2
                b_J(1) = b_J(0)
            Else
                ' b_Ja and b_Jb differ only in the sign of the y_J term, and pdsconcave decides
                ' which member receives which.
                b_Ja = (b * g_van * l_bJ * k_prime * Math.Cos(beta_vb) ^ 2 - b ^ 2 * y_J * Math.Sin(beta_vb)) / diagLength ^ 2
                b_Jb = (b * g_van * l_bJ * k_prime * Math.Cos(beta_vb) ^ 2 + b ^ 2 * y_J * Math.Sin(beta_vb)) / diagLength ^ 2
                If pdsconcave Then
                    b_J(0) = b_Ja
                    b_J(1) = b_Jb
                Else
                    b_J(0) = b_Jb
                    b_J(1) = b_Ja
                End If
            End If
            ' (r_vn(0) + r_vn(1)) · sin alpha_n is the length of the line of action between the
            ' two base tangent points. Subtracting the mating tip length gives the start of
            ' contact measured from this member's tangent point; g_J moves on from there, and
            ' dividing by r_vbn gives tan alpha_J.
            r_vnSum = r_vn(0) + r_vn(1)
            Dim alpha_J(1) As Double
            Dim tan_alphaJ(1) As Double
            tan_alphaJ(0) = (g_J(0) + r_vnSum * Math.Sin(alphan_Rad) - Math.Sqrt(r_van(1) ^ 2 - r_vbn(1) ^ 2)) / r_vbn(0)
            alpha_J(0) = Math.Atan(tan_alphaJ(0))
            tan_alphaJ(1) = (g_J(1) + r_vnSum * Math.Sin(alphan_Rad) - Math.Sqrt(r_van(0) ^ 2 - r_vbn(0) ^ 2)) / r_vbn(1)
            alpha_J(1) = Math.Atan(tan_alphaJ(1))
            'Mean normal tooth thickness
            Dim s_mn(1) As Double
            ' s_mn(0) is half of π·m_mn plus 2·m_mn times the thickness and depth-shift terms.
            ' s_mn(1) is what is left of p_mn after s_mn(0) and j_mn, so the two thicknesses and
            ' j_mn together fill one pitch p_mn.
            s_mn(0) = 0.5 * m_mn * Math.PI + 2 * m_mn * (x_smn(0) + x_hm(0) * Math.Tan(alphan_Rad))
            s_mn(1) = p_mn - s_mn(0) - j_mn
            Dim nu_J(1) As Double
            ' nu_J is half of the s_mn/r_vn angle at r_vn, plus the involute of alpha_n, minus the
            ' involute at alpha_J.
            nu_J(0) = 0.5 * s_mn(0) / r_vn(0) - SharedSubroutines.Involute(alpha_J(0)) + SharedSubroutines.Involute(alphan_Rad)
            nu_J(1) = 0.5 * s_mn(1) / r_vn(1) - SharedSubroutines.Involute(alpha_J(1)) + SharedSubroutines.Involute(alphan_Rad)
            Dim alpha_L(1) As Double
            Dim h_J(1) As Double
            Dim r_J(1) As Double
            For index = 0 To 1
                ' alpha_L is alpha_J less nu_J. r_vbn / cos alpha_L is the radius where that line
                ' meets the tooth centreline, so h_J is how far beyond r_vn it lies; h_F later
                ' builds on h_J.
                alpha_L(index) = alpha_J(index) - nu_J(index)
                h_J(index) = r_vbn(index) / Math.Cos(alpha_L(index)) - r_vn(index)
            Next
            ' r_J scales r_v by (R_m + b_J)/R_m for the lengthwise load position and adds h_J. It
            ' enters YJ only through the ratio r_J/r_v.
            r_J(0) = r_v(0) * ((R_m + b_J(0)) / R_m) + h_J(0)
            r_J(1) = r_v(1) * ((R_m + b_J(1)) / R_m) + h_J(1)
            'Root fillet radius
            For index = 0 To 1
                ' When h_fm equals rho_ao, the first term vanishes and rho_F is exactly rho_ao.
                ' rho_ao must hold at least two values, since both indexes are read.
                rho_F(index) = (h_fm(index) - rho_ao(index)) ^ 2 / (r_vn(index) + h_fm(index) - rho_ao(index)) + rho_ao(index)
            Next
            Dim G_itr(1) As Double
            Dim E_F(1) As Double
            E_F(0) = h_fm(0) - rho_ao(0)
            E_F(1) = h_fm(1) - rho_ao(1)
            Dim G_F(1) As Double
            ' E_F and G_F are fixed offsets built from h_fm, rho_ao, s_mn and alpha_n. The
            ' iteration below rotates them through the angle theta_F.
            G_F(0) = 0.5 * s_mn(0) + h_fm(0) * Math.Tan(alphan_Rad) + rho_ao(0) * (1 / Math.Cos(alphan_Rad) - Math.Tan(alphan_Rad))
            G_F(1) = 0.5 * s_mn(1) + h_fm(1) * Math.Tan(alphan_Rad) + rho_ao(1) * (1 / Math.Cos(alphan_Rad) - Math.Tan(alphan_Rad))
            Dim theta_F(1) As Double
            Dim dG(1) As Double
            Dim x_F(1) As Double
            Dim y_F(1) As Double
            Dim tan_nu(1) As Double
            Dim nu_F(1) As Double
            Dim s_Fhalf(1) As Double
            Dim h_F(1) As Double
            Dim t_sq(1) As Double
            Dim Y_pre(1) As Double
            'Critical section of the tooth root
            For index = 0 To 1
                ' Each member solves for the G_itr at which s_Fhalf / (h_F · tan nu_F) equals 2,
                ' starting from G_F + E_F.
                G_itr(index) = G_F(index) + E_F(index)
                For itr = 1 To 100
                    ' theta_F is G_itr / r_vn. x_F and y_F are the E_F and dG offsets rotated by
                    ' that angle, and nu_F is the angle whose tangent is x_F / y_F.
                    theta_F(index) = G_itr(index) / r_vn(index)
                    dG(index) = G_itr(index) - G_F(index)
                    x_F(index) = E_F(index) * Math.Cos(theta_F(index)) - dG(index) * Math.Sin(theta_F(index))
                    y_F(index) = E_F(index) * Math.Sin(theta_F(index)) + dG(index) * Math.Cos(theta_F(index))
                    tan_nu(index) = x_F(index) / y_F(index)
                    nu_F(index) = Math.Atan(tan_nu(index))
                    ' s_Fhalf and h_F are the half thickness and height of the candidate section.
                    ' h_F starts from h_J, so it is measured from the load point.
                    s_Fhalf(index) = r_vn(index) * Math.Sin(theta_F(index)) - rho_ao(index) * Math.Cos(nu_F(index)) - y_F(index)
                    h_F(index) = h_J(index) + r_vn(index) * (1 - Math.Cos(theta_F(index))) + rho_ao(index) * Math.Sin(nu_F(index)) + x_F(index)
                    ' The first pass evaluates the residual and nudges G by 0.005 × m_et (0.025
                    ' for m_et = 5) to get a second point; later passes take secant steps. G_prev
                    ' and f_prev are reset here for each member.
                    Select Case itr
                        Case 1
                            G_prev = G_itr(index)
                            f_prev = s_Fhalf(index) / (h_F(index) * Math.Tan(nu_F(index))) - 2
                            G_itr(index) = G_itr(index) + 0.005 * m_et
                        Case Else
                            G_curr = G_itr(index)
                            f_curr = s_Fhalf(index) / (h_F(index) * Math.Tan(nu_F(index))) - 2
                            ' The solve has converged once the residual is below 0.00001. If 100
                            ' passes end without that, the last s_Fhalf and h_F are used as they
                            ' stand.
                            If Math.Abs(f_curr) < 0.00001 Then
                                Exit For
                            End If
                            slope = (f_curr - f_prev) / (G_curr - G_prev)
                            ' A near-flat secant would give a huge step, so the guess instead
                            ' moves down by a fixed 0.0001.
                            If Math.Abs(slope) < 0.0001 Then
                                G_itr(index) = G_curr - 0.0001
                                G_prev = G_curr
                                f_prev = f_curr
                            Else
                                ' Secant step example: with f going from 0.3 to 0.1 over a G
                                ' change of 0.025, slope = −8, and G moves a further 0.0125.
                                G_itr(index) = G_curr - f_curr / slope
                                G_prev = G_curr
                                f_prev = f_curr
                            End If
                    End Select
                Next
                ' Y_pre combines t_sq = s_Fhalf²/h_F with the load-angle term tan alpha_L / (3
                ' s_Fhalf) and with 1/m_et. It is divided by K_F next.
                t_sq(index) = s_Fhalf(index) ^ 2 / h_F(index)
                Y_pre(index) = 2 / 3 * (1 / (m_et * (1 / t_sq(index) - Math.Tan(alpha_L(index)) / (3 * s_Fhalf(index)))))
            Next
            'Stress concentration
            H_sc = 0.3254545 - 0.0072727 * alpha_n
            L_sc = 0.3318182 - 0.0090909 * alpha_n
            M_sc = 0.2681818 + 0.0090909 * alpha_n
            Dim K_F(1) As Double
            Dim Y_FS(1) As Double
            For index = 0 To 1
                ' K_F adds H_sc to 2s_Fhalf/rho_F raised to L_sc times 2s_Fhalf/h_F raised to
                ' M_sc. A larger K_F lowers Y_FS.
                K_F(index) = H_sc + (2 * s_Fhalf(index) / rho_F(index)) ^ L_sc * (2 * s_Fhalf(index) / h_F(index)) ^ M_sc
                Y_FS(index) = Y_pre(index) / K_F(index)
            Next
            ' loadSumJ repeats the cubed-length load share at y_J, with k running from 1 to 3;
            ' Math.Sqrt(lineSqJ) ^ 3 equals l_bJ³.
            loadSumJ = Math.Sqrt(lineSqJ) ^ 3
            For k = 1 To 3
                termA = (lineSqJ - 4.0 * k * p_bn * (k * p_bn + 2 * y_J)) ^ 3
                termB = (lineSqJ - 4.0 * k * p_bn * (k * p_bn - 2 * y_J)) ^ 3
                loadSumJ = loadSumJ + Math.Max(termA, 0) ^ 0.5 + Math.Max(termB, 0) ^ 0.5
            Next
            f_loadJ = l_bJ ^ 3 / loadSumJ
            Y_LS = Z_LS
            ' b_c is l_bJ · b · g_van · cos² beta_vb / diagSq. The rest of b, b − b_c, is split
            ' between the heel and toe sides below.
            b_c = b * g_van * l_bJ * Math.Cos(beta_vb) ^ 2 / diagSq
            'Effective face width
            Dim b_toe(1) As Double
            Dim b_heel(1) As Double
            Dim b_eff(1) As Double
            Dim b_toeEff(1) As Double
            Dim b_heelEff(1) As Double
            For index = 0 To 1
                ' b − b_c is split into two equal halves that b_J shifts in opposite directions,
                ' all divided by cos beta_m; b_J = 0 gives two equal sides.
                b_heel(index) = (b - b_c) / (2 * Math.Cos(betam_Rad)) + b_J(index) / Math.Cos(betam_Rad)
                b_toe(index) = (b - b_c) / (2 * Math.Cos(betam_Rad)) - b_J(index) / Math.Cos(betam_Rad)
                ' If both sides are positive, each keeps its own length. If one side is negative,
                ' the other takes the whole (b − b_c)/cos beta_m and the negative side counts
                ' zero. If either side is exactly zero or both are negative, both sides end in the
                ' final Else and get zero.
                If b_heel(index) > 0 And b_toe(index) > 0 Then
                    b_heelEff(index) = b_heel(index)
                ElseIf b_heel(index) > 0 And b_toe(index) < 0 Then
                    b_heelEff(index) = (b - b_c) / Math.Cos(betam_Rad)
                ElseIf b_heel(index) < 0 And b_toe(index) > 0 Then
                    b_heelEff(index) = 0
                Else
                    b_heelEff(index) = 0
                End If
                If b_toe(index) > 0 And b_heel(index) > 0 Then
                    b_toeEff(index) = b_toe(index)
                ElseIf b_toe(index) > 0 And b_heel(index) < 0 Then
                    b_toeEff(index) = (b - b_c) / Math.Cos(betam_Rad)
                ElseIf b_toe(index) < 0 And b_heel(index) > 0 Then
                    b_toeEff(index) = 0
                Else
                    b_toeEff(index) = 0
                End If
                ' Each side adds h_F · cos beta_m · atan(side / h_F), so a side much longer than
                ' h_F adds at most about π/2 · h_F · cos beta_m; b_c is then added whole.
                b_eff(index) = h_F(index) * Math.Cos(betam_Rad) * (Math.Atan(b_heelEff(index) / h_F(index)) + Math.Atan(b_toeEff(index) / h_F(index))) + b_c
            Next
            ' YJ divides Y_FS by f_loadJ and Y_LS, then scales by r_J/r_v, b_eff/b and m_mt/m_et.
            ' Both members share f_loadJ and Y_LS.
            YJ(0) = Y_FS(0) / (f_loadJ * Y_LS) * r_J(0) / r_v(0) * b_eff(0) / b * m_mt / m_et
            YJ(1) = Y_FS(1) / (f_loadJ * Y_LS) * r_J(1) / r_v(1) * b_eff(1) / b * m_mt / m_et
            ' This close runs only when the contact ratio check above did not stop the
            ' calculation.
            FileClose(GearDesignAnalysisDimensions.ProjectParameters.FileDebug)
        End If
    End Sub
    'Output cutter radius
    Public Function CutterRadius(ByVal dia As Double, ByVal MetricCutter As Boolean) As Double
        Dim metricdiameters() As Double
        Dim imperialdiameters() As Double
        Dim penultimate As Double
        Dim presentdiff As Double
        Dim diffdia As Double
        Dim index As Integer

        ' Both branches scan an ascending table and stop at the first diameter that lies farther
        ' from dia than the one before it. Half of that earlier diameter, the nearest listed size,
        ' is returned as a radius.
        If MetricCutter = True Then
            'Use metric tools
            metricdiameters =
                New Double(3) {500, 640, 800, 1000}
            ' Metric example: dia = 700 gives differences 200, 60 and then 100, so the scan stops
            ' at 800 and returns 640 / 2 = 320.
            presentdiff = Math.Abs(dia - metricdiameters(0))
            For index = 1 To metricdiameters.Length() - 1
                diffdia = Math.Abs(dia - metricdiameters(index))
                ' Only a strictly larger difference stops the scan; a tie moves on. A dia exactly
                ' between two sizes therefore gets the larger one, e.g. 570 gives 320.
                If diffdia > presentdiff Then
                    'Previous value was below target
                    penultimate = metricdiameters(index - 1)
                    Return penultimate / 2
                End If
                presentdiff = diffdia
            Next
            ' A dia whose nearest size is the last entry never stops the scan and gets the largest
            ' radius, 500.
            Return metricdiameters(metricdiameters.Length() - 1) / 2
        Else
            'Use Imperial tools
            imperialdiameters =
                New Double(13) {2.5, 3.25, 3.5, 3.75, 4.375, 5, 6, 7.5, 9, 10.5, 12, 14, 16, 18}
            ' Imperial sizes are inch values multiplied by 25.4. For dia = 300, 12 × 25.4 = 304.8
            ' is 4.8 away and 14 × 25.4 = 355.6 is 55.6 away, so 152.4 is returned.
            presentdiff = Math.Abs(dia - imperialdiameters(0) * 25.4)
            For index = 1 To imperialdiameters.Length() - 1
                diffdia = Math.Abs(dia - imperialdiameters(index) * 25.4)
                If diffdia > presentdiff Then
                    'Previous value was below target
                    penultimate = imperialdiameters(index - 1) * 25.4
                    Return penultimate / 2                           'Return Radius
                End If
                presentdiff = diffdia
            Next
            ' Beyond the last step, the largest size 18 × 25.4 = 457.2 gives 228.6.
            Return imperialdiameters(imperialdiameters.Length() - 1) * 25.4 / 2
        End If
    End Function
    'Input Shaft Angle in Degrees!
    Public Function DesignEstIFactor(ByRef ShaftAng As Double, ByVal spiralAng As Double, ByVal pressureAng As Double, ByVal Ratio As Double) As Double
        Dim alpha As Double
        Dim beta As Double
        Dim gamma As Double
        Dim n As Double

        ' Ratio is ByVal, so the reciprocal taken here does not reach the caller; the quadratic
        ' below is evaluated in this reciprocal.
        Ratio = 1 / Ratio
        ' Three nested bands pick one coefficient row. ShaftAng is split at below 75, below 105,
        ' below 110 and the rest. spiralAng is split into exactly 0, below 20 (negative values
        ' included) and 20 and up. pressureAng is split at below 15, below 22.5 and the rest.
        Select Case ShaftAng
            Case Is < 75
                Select Case spiralAng
                    Case 0                       'Straight bevel
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.13663
                                beta = -0.229403
                                gamma = 0.153997
                            Case Is < 22.5
                                alpha = 0.124205
                                beta = -0.1699
                                gamma = 0.097837
                            Case Else
                                alpha = 0.111356
                                beta = -0.12121
                                gamma = 0.056086
                        End Select
                    Case Is < 20
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.152299
                                beta = -0.219769
                                gamma = 0.108672
                            Case Is < 22.5
                                alpha = 0.151683
                                beta = -0.202746
                                gamma = 0.098647
                            Case Else
                                alpha = 0.148129
                                beta = -0.188255
                                gamma = 0.090297
                        End Select
                    Case Else
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.191324
                                beta = -0.287457
                                gamma = 0.143809
                            Case Is < 22.5
                                alpha = 0.187406
                                beta = -0.266478
                                gamma = 0.132769
                            Case Else
                                alpha = 0.152187
                                beta = -0.196218
                                gamma = 0.102412
                        End Select
                End Select
            Case Is < 105
                Select Case spiralAng
                    Case 0
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.129961
                                beta = -0.113218
                                gamma = 0.043221
                            Case Is < 22.5
                                alpha = 0.099008
                                beta = -0.038246
                                gamma = 0.004872
                            Case Else
                                alpha = 0.093109
                                beta = -0.031809
                                gamma = 0.005061
                        End Select
                    Case Is < 20
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.17443
                                beta = -0.222729
                                gamma = 0.110806
                            Case Is < 22.5
                                alpha = 0.165013
                                beta = -0.196898
                                gamma = 0.099398
                            Case Else
                                alpha = 0.160403
                                beta = -0.186559
                                gamma = 0.093526
                        End Select
                    Case Else
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.177384
                                beta = -0.23915
                                gamma = 0.129537
                            Case Is < 22.5
                                alpha = 0.167098
                                beta = -0.208339
                                gamma = 0.105284
                            Case Else
                                alpha = 0.159542
                                beta = -0.17703
                                gamma = 0.0894
                        End Select
                End Select
            Case Is < 110
                Select Case spiralAng
                    Case 0
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.129456
                                beta = -0.079564
                                gamma = 0.01679
                            Case Is < 22.5
                                alpha = 0.1153
                                beta = -0.056382
                                gamma = 0.014843
                            Case Else
                                alpha = 0.093109
                                beta = -0.031809
                                gamma = 0.005061
                        End Select
                    Case Is < 20
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.180012
                                beta = -0.204932
                                gamma = 0.094252
                            Case Is < 22.5
                                alpha = 0.170282
                                beta = -0.187979
                                gamma = 0.09295
                            Case Else
                                alpha = 0.172004
                                beta = -0.238341
                                gamma = 0.141626
                        End Select
                    Case Else
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.22837
                                beta = -0.317801
                                gamma = 0.162516
                            Case Is < 22.5
                                alpha = 0.213175
                                beta = -0.277261
                                gamma = 0.141341
                            Case Else
                                alpha = 0.200877
                                beta = -0.243511
                                gamma = 0.119466
                        End Select
                End Select
            Case Else
                Select Case spiralAng
                    Case 0
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.152467
                                beta = -0.02855
                                gamma = -0.036917
                            Case Is < 22.5
                                alpha = 0.135259
                                beta = -0.023583
                                gamma = -0.014676
                            Case Else
                                alpha = 0.110117
                                beta = 0.010236
                                gamma = -0.022353
                        End Select
                    Case Is < 20
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.186554
                                beta = -0.113246
                                gamma = 0.015692
                            Case Is < 22.5
                                alpha = 0.169346
                                beta = -0.108279
                                gamma = 0.037933
                            Case Else
                                alpha = 0.139232
                                beta = -0.049022
                                gamma = 0.0077903
                        End Select
                    Case Else
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.181
                                beta = -0.122667
                                gamma = 0.026667
                            Case Is < 22.5
                                alpha = 0.219563
                                beta = -0.204766
                                gamma = 0.083204
                            Case Else
                                alpha = 0.2005
                                beta = -0.164124
                                gamma = 0.060625
                        End Select
                End Select
        End Select

        ' Example: ShaftAng 90, spiralAng 0, pressureAng 20 and Ratio 2 give r = 0.5 and 0.099008
        ' − 0.019123 + 0.001218 ≈ 0.0811.
        n = alpha + beta * Ratio + gamma * Ratio ^ 2
        Return n
    End Function
    'Input Shaft Angle in Degrees!
    Public Function DesignEstYJpFactor(ByRef ShaftAng As Double, ByVal spiralAng As Double, ByVal pressureAng As Double, ByVal Ratio As Double) As Double
        Dim alpha As Double
        Dim beta As Double
        Dim gamma As Double
        Dim n As Double

        ' Uses the same band structure and reciprocal Ratio as DesignEstIFactor, with its own
        ' coefficient table.
        Ratio = 1 / Ratio
        Select Case ShaftAng
            Case Is < 75
                Select Case spiralAng
                    Case 0                       'Straight bevel
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.399013
                                beta = -0.505014
                                gamma = 0.217242
                            Case Is < 22.5
                                alpha = 0.402325
                                beta = -0.461198
                                gamma = 0.193168
                            Case Else
                                alpha = 0.425318
                                beta = -0.463673
                                gamma = 0.197484
                        End Select
                    Case Is < 20
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.370223
                                beta = -0.410329
                                gamma = 0.153834
                            Case Is < 22.5
                                alpha = 0.402325
                                beta = -0.461198
                                gamma = 0.193168
                            Case Else
                                alpha = 0.361689
                                beta = -0.392058
                                gamma = 0.158235
                        End Select
                    Case Else
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.149729
                                beta = -0.198132
                                gamma = 0.089372
                            Case Is < 22.5
                                alpha = 0.394163
                                beta = -0.335086
                                gamma = 0.096762
                            Case Else
                                alpha = 0.467622
                                beta = -0.380173
                                gamma = 0.111772
                        End Select
                End Select
            Case Is < 105
                Select Case spiralAng
                    Case 0
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.368823
                                beta = -0.268454
                                gamma = 0.085823
                            Case Is < 22.5
                                alpha = 0.364033
                                beta = -0.251937
                                gamma = 0.094727
                            Case Else
                                alpha = 0.386049
                                beta = -0.262042
                                gamma = 0.109307
                        End Select
                    Case Is < 20
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.344552
                                beta = -0.227104
                                gamma = 0.061456
                            Case Is < 22.5
                                alpha = 0.369866
                                beta = -0.269765
                                gamma = 0.097807
                            Case Else
                                alpha = 0.386049
                                beta = -0.262042
                                gamma = 0.109307
                        End Select
                    Case Else
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.35169
                                beta = -0.299233
                                gamma = 0.112252
                            Case Is < 22.5
                                alpha = 0.400878
                                beta = -0.337244
                                gamma = 0.121544
                            Case Else
                                alpha = 0.159542
                                beta = -0.17703
                                gamma = 0.0894
                        End Select
                End Select
            Case Is < 110
                Select Case spiralAng
                    Case 0
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.358834
                                beta = -0.222088
                                gamma = 0.070492
                            Case Is < 22.5
                                alpha = 0.294016
                                beta = -0.101958
                                gamma = 0.005786
                            Case Else
                                alpha = 0.379792
                                beta = -0.240095
                                gamma = 0.112159
                        End Select
                    Case Is < 20
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.358834
                                beta = -0.222088
                                gamma = 0.070492
                            Case Is < 22.5
                                alpha = 0.368329
                                beta = -0.26882
                                gamma = 0.114162
                            Case Else
                                alpha = 0.172004
                                beta = -0.238341
                                gamma = 0.141626
                        End Select
                    Case Else
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.319894
                                beta = -0.317134
                                gamma = 0.143173
                            Case Is < 22.5
                                alpha = 0.405965
                                beta = -0.365424
                                gamma = 0.149939
                            Case Else
                                alpha = 0.495574
                                beta = -0.441459
                                gamma = 0.164205
                        End Select
                End Select

            Case Else
                Select Case spiralAng
                    Case 0
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.146004
                                beta = 0.369492
                                gamma = -0.277496
                            Case Is < 22.5
                                alpha = 0.208085
                                beta = 0.14581
                                gamma = -0.119894
                            Case Else
                                alpha = 0.292286
                                beta = 0.001856
                                gamma = -0.037142
                        End Select
                    Case Is < 20
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.146004
                                beta = 0.369492
                                gamma = -0.277496
                            Case Is < 22.5
                                alpha = 0.208085
                                beta = 0.14581
                                gamma = -0.119894
                            Case Else
                                alpha = 0.292286
                                beta = 0.001856
                                gamma = -0.037142
                        End Select

                    Case Else
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.238416
                                beta = -0.009935
                                gamma = -0.044481
                            Case Is < 22.5
                                alpha = 0.368846
                                beta = -0.272403
                                gamma = 0.098557
                            Case Else
                                alpha = 0.497279
                                beta = -0.465378
                                gamma = 0.189099
                        End Select
                End Select
        End Select
        ' Example: ShaftAng 90, spiralAng 35, pressureAng 20 and Ratio 2 give 0.400878 − 0.168622
        ' + 0.030386 ≈ 0.2626.
        n = alpha + beta * Ratio + gamma * Ratio ^ 2
        Return n
    End Function
    'Input Shaft Angle in Degrees!
    Public Function DesignEstYJgFactor(ByRef ShaftAng As Double, ByVal spiralAng As Double, ByVal pressureAng As Double, ByVal Ratio As Double) As Double
        Dim alpha As Double
        Dim beta As Double
        Dim gamma As Double
        Dim n As Double

        ' Uses the same bands as the other two estimates, but Ratio enters the quadratic as given,
        ' without taking the reciprocal.
        Select Case ShaftAng
            Case Is < 75
                Select Case spiralAng
                    Case 0                       'Straight bevel
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.327438
                                beta = -0.306107
                                gamma = 0.192808
                            Case Is < 22.5
                                alpha = 0.318527
                                beta = -0.235702
                                gamma = 0.14617
                            Case Else
                                alpha = 0.324011
                                beta = -0.193598
                                gamma = 0.123905
                        End Select
                    Case Is < 20
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.38779
                                beta = -0.424366
                                gamma = 0.254251
                            Case Is < 22.5
                                alpha = 0.440914
                                beta = -0.445847
                                gamma = 0.244993
                            Case Else
                                alpha = 0.517042
                                beta = -0.49831
                                gamma = 0.255595
                        End Select
                    Case Else
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.470184
                                beta = -0.566112
                                gamma = 0.306663
                            Case Is < 22.5
                                alpha = 0.604148
                                beta = -0.795113
                                gamma = 0.444715
                            Case Else
                                alpha = 0.873924
                                beta = -1.296571
                                gamma = 0.746672
                        End Select
                End Select
            Case Is < 105
                Select Case spiralAng
                    Case 0
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.2758
                                beta = -0.276461
                                gamma = 0.18321
                            Case Is < 22.5
                                alpha = 0.276192
                                beta = -0.214021
                                gamma = 0.140737
                            Case Else
                                alpha = 0.281995
                                beta = -0.156253
                                gamma = 0.10257
                        End Select
                    Case Is < 20
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.349
                                beta = -0.451453
                                gamma = 0.281229
                            Case Is < 22.5
                                alpha = 0.414635
                                beta = -0.525634
                                gamma = 0.312178
                            Case Else
                                alpha = 0.509014
                                beta = -0.657014
                                gamma = 0.37934
                        End Select
                    Case Else
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.44692
                                beta = -0.693104
                                gamma = 0.413727
                            Case Is < 22.5
                                alpha = 0.581902
                                beta = -0.923862
                                gamma = 0.53946
                            Case Else
                                alpha = 0.858308
                                beta = -1.486129
                                gamma = 0.86976
                        End Select
                End Select
            Case Is < 110
                Select Case spiralAng
                    Case 0
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.280005
                                beta = -0.286465
                                gamma = 0.185196
                            Case Is < 22.5
                                alpha = 0.28106
                                beta = -0.223094
                                gamma = 0.141251
                            Case Else
                                alpha = 0.28531
                                beta = -0.156745
                                gamma = 0.09696
                        End Select
                    Case Is < 20
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.361569
                                beta = -0.489385
                                gamma = 0.302069
                            Case Is < 22.5
                                alpha = 0.427685
                                beta = -0.568538
                                gamma = 0.337938
                            Case Else
                                alpha = 0.526348
                                beta = -0.712589
                                gamma = 0.41286
                        End Select
                    Case Else
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.461363
                                beta = -0.752304
                                gamma = 0.453017
                            Case Is < 22.5
                                alpha = 0.603239
                                beta = -1.002409
                                gamma = 0.589065
                            Case Else
                                alpha = 0.900217
                                beta = -1.626296
                                gamma = 0.95778
                        End Select
                End Select
            Case Else
                Select Case spiralAng
                    Case 0
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.344541
                                beta = -0.391218
                                gamma = 0.225677
                            Case Is < 22.5
                                alpha = 0.190958
                                beta = 0.227094
                                gamma = -0.165052
                            Case Else
                                alpha = 0.410632
                                beta = -0.406421
                                gamma = 0.22579
                        End Select
                    Case Is < 20
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.374668
                                beta = -0.472503
                                gamma = 0.270835
                            Case Is < 22.5
                                alpha = 0.415797
                                beta = -0.484294
                                gamma = 0.263497
                            Case Else
                                alpha = 0.507065
                                beta = -0.599396
                                gamma = 0.316331
                        End Select
                    Case Else
                        Select Case pressureAng
                            Case Is < 15
                                alpha = 0.383848
                                beta = -0.502909
                                gamma = 0.271061
                            Case Is < 22.5
                                alpha = 0.473155
                                beta = -0.6146
                                gamma = 0.316444
                            Case Else
                                alpha = 0.61964
                                beta = -0.82619
                                gamma = 0.41455
                        End Select
                End Select
        End Select

        ' Example: ShaftAng 90, spiralAng 0, pressureAng 20 and Ratio 0.5 give 0.276192 − 0.107011
        ' + 0.035184 ≈ 0.2044.
        n = alpha + beta * Ratio + gamma * Ratio ^ 2
        Return n
    End Function
    ''' <summary>
    ''' PorG 0 reads the HB1 and HTTypeP fields, and any other value reads HB2 and HTTypeG. The same
    ''' selection opens BevelSatFunction, sigmaHlimFunction and BevelSacFunction.
    ''' </summary>
    Public Function sigmaFlimFunction(ByRef pgparms As ProjectParameters.GearDesc, ByVal PorG As Integer) As Double
        Dim HBmin As Integer
        Dim HardType As String
        Dim sigmaflimit As Double
        If PorG = 0 Then
            HBmin = pgparms.HB1
            HardType = pgparms.HTTypeP
        Else
            HBmin = pgparms.HB2
            HardType = pgparms.HTTypeG
            If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
                    GearDesignAnalysisDimensions.ProjectParameters.Dstr = "BendFatigPowerBevel-G".PadRight(20)
        End If

        Select Case HardType
            Case "T"
                ' HBmin is an Integer, so the hardness is held as a whole number before use; 300
                ' gives 0.33 × 300 + 41.24 = 140.24.
                sigmaflimit = 0.33 * HBmin + 41.24
            Case "N"
                sigmaflimit = 150.0
            Case "C"
                sigmaflimit = 240.0
            Case "I"
                sigmaflimit = 95.0
            Case Else
                sigmaflimit = 90.0
        End Select
        Return sigmaflimit
    End Function
    Public Function BevelSatFunction(ByRef pgparms As ProjectParameters.GearDesc, ByVal PorG As Integer) As Double
        Dim HBmin As Integer
        Dim HardType As String
        Dim sigmaflimit As Double
        If PorG = 0 Then
            HBmin = pgparms.HB1
            HardType = pgparms.HTTypeP
        Else
            HBmin = pgparms.HB2
            HardType = pgparms.HTTypeG
            If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
                    GearDesignAnalysisDimensions.ProjectParameters.Dstr = "BendFatigPowerBevel-G".PadRight(20)
        End If

        Select Case HardType
            Case "T"
                ' Uses the same code table as sigmaFlimFunction with its own numbers; hardness 300
                ' gives 48 × 300 + 5980 = 20380.
                sigmaflimit = 48.0 * HBmin + 5980
            Case "N"
                sigmaflimit = 22000.0
            Case "C"
                sigmaflimit = 35000.0
            Case "I"
                sigmaflimit = 13500.0
            Case Else
                sigmaflimit = 13000.0
        End Select
        Return sigmaflimit
    End Function
    ''' <summary>
    ''' Same selection as sigmaFlimFunction. For "T", hardness 300 gives 2.51 * 300 + 203.86 =
    ''' 956.86; an unlisted type gets 900.
    ''' </summary>
    Public Function sigmaHlimFunction(ByRef pgparms As ProjectParameters.GearDesc, ByVal PorG As Integer) As Double
        Dim HBmin As Integer
        Dim HardType As String
        Dim sigmaHlimit As Double
        If PorG = 0 Then
            HBmin = pgparms.HB1
            HardType = pgparms.HTTypeP
        Else
            HBmin = pgparms.HB2
            HardType = pgparms.HTTypeG
            If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
                    GearDesignAnalysisDimensions.ProjectParameters.Dstr = "BendFatigPowerBevel-G".PadRight(20)
        End If

        Select Case HardType
            Case "T"
                sigmaHlimit = 2.51 * HBmin + 203.86
            Case "N"
                sigmaHlimit = 1000.0
            Case "C"
                sigmaHlimit = 1550
            Case "I"
                sigmaHlimit = 1310.0
            Case Else
                sigmaHlimit = 900.0
        End Select
        Return sigmaHlimit
    End Function
    Public Function BevelSacFunction(ByRef pgparms As ProjectParameters.GearDesc, ByVal PorG As Integer) As Double
        Dim HBmin As Integer
        Dim HardType As String
        Dim sigmaHlimit As Double
        If PorG = 0 Then
            HBmin = pgparms.HB1
            HardType = pgparms.HTTypeP
        Else
            HBmin = pgparms.HB2
            HardType = pgparms.HTTypeG
            If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
                    GearDesignAnalysisDimensions.ProjectParameters.Dstr = "BendFatigPowerBevel-G".PadRight(20)
        End If

        Select Case HardType
            Case "T"
                sigmaHlimit = 363.6 * HBmin + 29560
            Case "N"
                sigmaHlimit = 145000.0
            Case "C"
                sigmaHlimit = 225000
            Case "I"
                sigmaHlimit = 190000.0
            Case Else
                sigmaHlimit = 150000.0
        End Select
        Return sigmaHlimit
    End Function
    ''' <summary>
    ''' Rated bending power of one member. YJ, Ks and sigmaFlim are taken for the member chosen by
    ''' PorG, and the remaining factors are shared by both members.
    ''' </summary>
    Public Function BendFatigPowerBevel(ByVal PGParms As ProjectParameters.GearDesc, ByVal TestFactors As AGMAFactors,
                                        ByVal HoursLife As Double, ByVal PorG As Integer) As Double
        Dim etha As Double
        Dim d As Double
        Dim BendPower As Double
        Dim b As Double
        Dim KH_Beta As Double
        Dim Ko As Double
        Dim Kv As Double
        Dim Ks As Double
        Dim sigmaFlim As Double
        Dim Ybeta As Double
        Dim YJ As Double
        Dim mn As Double
        Dim omega As Double
        Dim YTheta As Double
        Dim YZ As Double
        Dim SF_Bending As Double
        Dim betam As Double
        Dim YnT As Double
        Dim i As Integer

        omega = PGParms.omega1
        d = PGParms.dw1
        b = PGParms.b
        betam = PGParms.beta
        mn = PGParms.mn_Module / Math.Cos(betam * (Math.PI / 180))
        Ko = TestFactors.Ko
        Kv = TestFactors.Kv
        Ks = TestFactors.Ks(PorG)

        YZ = TestFactors.YZ
        SF_Bending = TestFactors.SF_Bending
        'Speed and fatigue life values for
        If PorG = 0 Then
            ' etha is omega for PorG 0, and omega scaled by |Z1/Z2| otherwise; 1000 with 15 and 45
            ' teeth gives 333.3. It feeds only YNTfactorBevel, while the power formula uses omega.
            etha = omega
        Else
            etha = omega * Math.Abs(PGParms.Z1 / PGParms.Z2)
        End If

        sigmaFlim = sigmaFlimFunction(PGParms, PorG)
        If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then _
                GearDesignAnalysisDimensions.ProjectParameters.Dstr = "SigmaFlim".PadRight(20) +
                        Format(sigmaFlim, "0.0##").PadLeft(8)
        If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then PrintLine(GearDesignAnalysisDimensions.ProjectParameters.FileDebug, GearDesignAnalysisDimensions.ProjectParameters.Dstr)
        YJ = TestFactors.YJ(PorG)
        ' YNTfactorBevel receives the hours and the member speed etha.
        YnT = AGMAFunctions.YNTfactorBevel(HoursLife, etha)
        If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then GearDesignAnalysisDimensions.ProjectParameters.Dstr =
            "YNT - Stress Cycle life Factor".PadRight(30) + Format(YnT, "0.###").PadLeft(8)
        If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then PrintLine(GearDesignAnalysisDimensions.ProjectParameters.FileDebug, GearDesignAnalysisDimensions.ProjectParameters.Dstr)
        ' When HoursLife exactly matches an entry of Hours, YnT is stored in column i of Yn for
        ' this member. Hours not in the list are computed but not stored.
        For i = 0 To GearDesignAnalysisDimensions.ProjectParameters.Hours.GetUpperBound(0)
            If HoursLife = GearDesignAnalysisDimensions.ProjectParameters.Hours(i) Then
                TestFactors.Yn(PorG, i) = YnT
                Exit For
            End If
        Next
        Ybeta = TestFactors.Ybeta
        Ks = TestFactors.Ks(PorG)
        KH_Beta = TestFactors.KHBeta
        Ko = TestFactors.Ko
        d = PGParms.dw1
        ' From here on, mn is mn_Module without the cosine division made at the start, and this is
        ' the value that enters BendPower.
        mn = PGParms.mn_Module
        SF_Bending = TestFactors.SF_Bending
        YTheta = TestFactors.YTheta
        ' BendPower is linear in b, sigmaFlim and YnT and inverse in every K and Y divisor, so doubling
        ' Ko halves it.
        BendPower = omega * b / 1.91E+7 * YJ * Ybeta / (Ks * KH_Beta * Ko * Kv) * sigmaFlim * d * mn / 1.0 * YnT / (YTheta * YZ * SF_Bending)

        ' Dstr is set here whatever DBG is; only the PrintLine depends on DBG.
        GearDesignAnalysisDimensions.ProjectParameters.Dstr =
                "PAY-Bending fatigue power".PadRight(40) + Format(BendPower, "0.0000").PadLeft(8)
        If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then PrintLine(GearDesignAnalysisDimensions.ProjectParameters.FileDebug, GearDesignAnalysisDimensions.ProjectParameters.Dstr)

        If HoursLife > 0 Then
            Return BendPower
        Else
            Return BendPower
        End If

    End Function
    ''' <summary>
    ''' Rated pitting power of one member. Ks, Zw, sigmaHlim and ZN are chosen by PorG, while etha
    ''' is always omega1 and Z_I is shared by both members.
    ''' </summary>
    Public Function PittFatigPowerBevel(ByVal PGParms As ProjectParameters.GearDesc, ByVal TestFactors As AGMAFactors, ByVal HoursLife As Double, ByVal PorG As Integer) As Double
        Dim PittPower As Double
        Dim b As Double
        Dim d As Double
        Dim etha As Double
        Dim KH_Beta As Double
        Dim Ko As Double
        Dim Kv As Double
        Dim Ks As Double
        Dim Zxc As Double
        Dim sigmaHlim As Double
        Dim ZN As Double
        Dim ZW As Double
        Dim ZE As Double
        Dim SF_Surface As Double
        Dim Yth As Double
        Dim YZ As Double
        Dim Z_I As Double
        Dim i As Integer

        etha = PGParms.omega1
        d = PGParms.dw1
        b = PGParms.b
        KH_Beta = TestFactors.KHBeta
        Ko = TestFactors.Ko
        Kv = TestFactors.Kv
        Ks = TestFactors.Ks(PorG)
        Zxc = TestFactors.Zxc
        SF_Surface = TestFactors.SF_Surface
        Yth = TestFactors.YTheta
        YZ = TestFactors.YZ
        ZE = TestFactors.ZE        'This is actually due to dimension of stress and is also Ze
        Z_I = TestFactors.Z_I
        ZW = TestFactors.Zw(PorG)
        ' sigmaHlimFunction uses the same hardness code table as the bending limit.
        sigmaHlim = sigmaHlimFunction(PGParms, PorG)

        'Stress cycles Nr
        If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then
            GearDesignAnalysisDimensions.ProjectParameters.Dstr = "SigmaHlim Contact stress Nr".PadRight(30) + Format(sigmaHlim, "0.0000").PadLeft(8)
            PrintLine(GearDesignAnalysisDimensions.ProjectParameters.FileDebug, GearDesignAnalysisDimensions.ProjectParameters.Dstr)
        End If
        ' ZNFactor receives the whole GearDesc, the hours and PorG.
        ZN = CircularGearSubs.ZNFactor(PGParms, HoursLife, PorG)
        If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then GearDesignAnalysisDimensions.ProjectParameters.Dstr = "ZN".PadRight(20) + Format(ZN, "0.0000#").PadLeft(8)
        If GearDesignAnalysisDimensions.ProjectParameters.DBG = True Then PrintLine(GearDesignAnalysisDimensions.ProjectParameters.FileDebug, GearDesignAnalysisDimensions.ProjectParameters.Dstr)
        For i = 0 To GearDesignAnalysisDimensions.ProjectParameters.Hours.GetUpperBound(0)

            ' Only an exact match with an entry in Hours stores ZN; other hours leave the Zn table
            ' unchanged.
            If HoursLife = GearDesignAnalysisDimensions.ProjectParameters.Hours(i) Then
                TestFactors.Zn(PorG, i) = ZN
                Exit For
            End If
        Next

        ' PittPower grows with the square of the stress term, so a 10% rise in sigmaHlim gives 21% more
        ' power.
        PittPower = etha * b / 1.91E+7 * Z_I / (Kv * KH_Beta * Ko * Ks * Zxc) *
                    (sigmaHlim * d * ZN * ZW / (ZE * SF_Surface * Yth * YZ)) ^ 2

        ' The power is linear in etha, b and Z_I, and inverse in each of Kv, KH_Beta, Ko, Ks and
        ' Zxc.
        Return PittPower
    End Function 'PittFatigPowerBevel

    ''' <summary>
    ''' Bands by PinionTeeth. Below 12 is always an error. Each band up to 17 caps r = 1/Ratio at its own
    ''' limit, from 0.47 to 0.9. The bands from 17 to under 45 cap r at 1. Exactly 45 has its own
    ''' row, and anything above 45 is an error. Whenever Err is set the coefficients stay zero, so
    ''' the result is 0. Example: PinionTeeth = 20 and Ratio 3 give 0.409 - 1.141/3 + 0.8011/9 = 0.1177.
    ''' </summary>
    Public Function K_BevelCircThk(ByVal PinionTeeth As Double, ByVal Ratio As Double, ByRef Err As Boolean) As Double
        Dim Alpha As Double
        Dim Beta As Double
        Dim Gamma As Double
        Dim CircThkFactor As Double

        ' Ratio becomes its reciprocal r here. Each band compares r with its own cap and then uses
        ' its coefficients in the quadratic in r.
        Ratio = 1 / Ratio
        CircThkFactor = 0.28
        Err = False
        Select Case PinionTeeth
            Case Is < 12 'Below 12 teeth use next value drop first recommended
                Err = True
                CircThkFactor = 0
            Case Is < 13
                ' Example: 12 teeth with Ratio 2 gives r = 0.5, which is above 0.47, so Err is
                ' set; Ratio 2.5 gives r = 0.4, and this band's coefficients are used.
                If Ratio > 0.47 Then
                    Err = True
                Else
                    Alpha = 0.3267
                    Beta = -0.7005
                    Gamma = -0.125
                End If
            Case Is < 14
                If Ratio > 0.6 Then
                    Err = True
                Else
                    Alpha = 0.415
                    Beta = -1.323
                    Gamma = 1.007
                End If
            Case Is < 15
                If Ratio > 0.7 Then
                    Err = True
                Else
                    Alpha = 0.4033
                    Beta = -1.236
                    Gamma = 0.9232
                End If
            Case Is < 16
                If Ratio > 0.8 Then
                    Err = True
                Else
                    Alpha = 0.4084
                    Beta = -1.215
                    Gamma = 0.8952
                End If
            Case Is < 17
                If Ratio > 0.9 Then
                    Err = True
                Else
                    Alpha = 0.4175
                    Beta = -1.22
                    Gamma = 0.8845
                End If
            Case Is < 22
                If Ratio > 1 Then
                    Err = True
                Else
                    Alpha = 0.409
                    Beta = -1.141
                    Gamma = 0.8011
                End If
            Case Is < 27
                If Ratio > 1 Then
                    Err = True
                Else
                    Alpha = 0.4113
                    Beta = -1.064
                    Gamma = 0.7105
                End If
            Case Is < 34
                If Ratio > 1 Then
                    Err = True
                Else
                    Alpha = 0.4021
                    Beta = -0.9333
                    Gamma = 0.5658
                End If
            Case Is < 45
                If Ratio > 1 Then
                    Err = True
                Else
                    Alpha = 0.4155
                    Beta = -0.9149
                    Gamma = 0.5345
                End If
            Case 45
                If Ratio > 1 Then
                    Err = True
                Else
                    Alpha = 0.4
                    Beta = -0.7767
                    Gamma = 0.4048
                End If
            Case Else
                Err = True
        End Select
        CircThkFactor = Alpha + Beta * Ratio + Gamma * Ratio ^ 2
        Return CircThkFactor
    End Function
    ''' <summary>
    ''' Returns in degrees the pitch angle given by atan(sin Σ / (Ratio + cos Σ)). The three
    ''' branches agree with that formula because sin(180° − Σ) = sin Σ and cos(180° − Σ) = −cos Σ.
    ''' ShaftAngle 60 with Ratio 1 gives 30°, and 90 with Ratio 2 gives 26.57°.
    ''' </summary>
    Public Function BevelGearAngle(ByVal ShaftAngle As Double, ByVal Ratio As Double) As Double
        Dim PitchAngle As Double
        If ShaftAngle > 90 Then
            PitchAngle = Math.Atan(Math.Sin((180 - ShaftAngle) * (Math.PI / 180)) / (Ratio - Math.Cos((180 - ShaftAngle) * (Math.PI / 180))))
        Else
            If ShaftAngle = 90 Then
                PitchAngle = Math.Atan(1 / Ratio)
            Else
                PitchAngle = Math.Atan(Math.Sin(ShaftAngle * (Math.PI / 180)) / (Ratio + Math.Cos(ShaftAngle * (Math.PI / 180))))
            End If
        End If

        ' ShaftAngle comes in as degrees but Math.Atan returns radians, so the result is converted
        ' back before returning.
        PitchAngle = PitchAngle * (180 / Math.PI)
        Return PitchAngle
    End Function 'BevelGearAngle
End Module
