Public Class AGMATests
    ''' <summary>
    ''' Pitting power of a pinion with the factors nobody sets left at their defaults:
    ''' P = pi n b / 6e7 * ZI / (Ko Kv Ks KH Zr) * (d sigmaHP Zn Zw / (ZE SH Ytheta YZ))^2,
    ''' n = 1000 rpm, b = 50, d = 100 mm, 10000 h give Zn = 2.466 (6e8)^-0.056 = 0.79509 and
    ''' P = 34.80 kW.
    ''' </summary>
    <Fact>
    Public Sub PittingPowerUsesTheDefaultFactors()
        Dim Parms As New ProjectParameters.GearDesc
        Parms.omega1 = 1000 : Parms.dw1 = 100 : Parms.b = 50 : Parms.Z1 = 20 : Parms.Z2 = 40
        Dim Factors As New AGMAFactors
        Factors.KH = 1.2 : Factors.Kv = 1.1 : Factors.ZE = 189.8 : Factors.Z_I = 0.1
        Factors.SigmaHP(0) = 1000 : Factors.Zw(0) = 1 : Factors.SF_Surface = 1 : Factors.YZ = 1
        Dim Power As Double = PittFatigPowerCylGr(Parms, Factors, 10000, 0)
        Assert.Equal(34.8, Power, 2)
    End Sub

    ''' <summary>
    ''' The gear's bending power takes the gear's own size factor: n = 1000 rpm, d = 100, b = 50,
    ''' mt = 4, YJ 0.4, KH 1.2, Kv 1.1, sigmaFP 300, 10000 h at 500 rpm give YN = 1.3558 (3e8)^-0.0178
    ''' = 0.95786 and P = pi n d / (6e7 Kv) b mt / Ks YJ / KH sigmaFP YN = 72.95 kW with Ks 1.25
    ''' (91.19 kW with the pinion's 1.0).
    ''' </summary>
    <Fact>
    Public Sub GearBendingPowerUsesTheGearsSizeFactor()
        Dim Parms As New ProjectParameters.GearDesc
        Parms.omega1 = 1000 : Parms.dw1 = 100 : Parms.b = 50 : Parms.mn_Module = 4 : Parms.Z1 = 20 : Parms.Z2 = 40
        Dim Factors As New AGMAFactors
        Factors.KH = 1.2 : Factors.Kv = 1.1 : Factors.SF_Bending = 1 : Factors.YZ = 1
        Factors.Ks(1) = 1.25 : Factors.YJ(1) = 0.4 : Factors.SigmaFP(1) = 300
        Assert.Equal(72.95, BendFatigPowerCylGr(Parms, Factors, 10000, 1), 2)
    End Sub

    ''' <summary>
    ''' Helical pair, alpha_n 20, beta 15, 20/40 teeth, x 0.3 + 0.2, mn 4: alpha_t = atan(tan 20 /
    ''' cos 15) = 20.6469 deg, inv alpha_wt = inv alpha_t + 2 tan alpha_n (x1 + x2) / (z1 + z2) =
    ''' 0.016453 + 0.006066, so alpha_wt = 22.830 deg; a = 4 * 60 / (2 cos 15) = 124.233 and
    ''' a_w = a cos alpha_t / cos alpha_wt = 126.135.
    ''' </summary>
    <Fact>
    Public Sub OperatingPressureAngleOfAHelicalPairIsTransverse()
        Dim Parms As New ProjectParameters.GearDesc
        Parms.alpha_N = 20 : Parms.beta = 15 : Parms.Z1 = 20 : Parms.Z2 = 40 : Parms.mn_Module = 4
        Parms.ProfileShift1 = 0.3 : Parms.ProfileShift2 = 0.2
        Parms.alpha_Pt = Math.Atan(Math.Tan(20 * Math.PI / 180) / Math.Cos(15 * Math.PI / 180)) * 180 / Math.PI
        Parms.a_std = 4 * 60 / (2 * Math.Cos(15 * Math.PI / 180))
        Assert.Equal(22.83, PhiTOperating(Parms) * 180 / Math.PI, 2)
        Assert.Equal(126.135, OperatingCD(Parms), 2)
    End Sub

    ''' <summary>
    ''' Spiral bevel 11/43, alpha_n 20, beta_m 25, b 30, m_et 5: k' = 32 / 181.6 = 0.1762, and the
    ''' contact line's offset b g_van l_b k' sin beta_vb is taken over the zone's diagonal squared,
    ''' as for the bending load point. Evaluating ZI along the zone (beta_vb 23.40 deg, g_van
    ''' 17.354, diagonal 18.858) gives its least value 0.1137 at y = -2.40 (over l_b squared 0.1147).
    ''' </summary>
    <Fact>
    Public Sub SpiralBevelZIOffsetsTheLineOverTheDiagonal()
        Dim ZI As Double
        Dim YJ(1) As Double
        Bevel_ZI_YJ(11, 43, 20, 25, 90, New Double() {1.2, 1.2}, 100, 30, 5, 8, True, True, ZI, YJ)
        Assert.InRange(ZI, 0.1135, 0.114)
    End Sub

    ''' <summary>
    ''' Through hardened bevel steel (type T) of HB 300 after AGMA 2003 grade 2: sat = 48 * 300 +
    ''' 5980 = 20380 psi and sac = 363.6 * 300 + 29560 = 138640 psi; in MPa sigmaFlim = 0.33 * 300
    ''' + 41.24 = 140.24 and sigmaHlim = 2.51 * 300 + 203.86 = 956.86, the same within 0.5 %.
    ''' </summary>
    <Fact>
    Public Sub BevelThroughHardenedStressesAgreeInPsiAndMPa()
        Dim Parms As New ProjectParameters.GearDesc
        Parms.HB1 = 300 : Parms.HTTypeP = "T"
        Assert.Equal(20380.0, BevelSatFunction(Parms, 0), 6)
        Assert.Equal(138640.0, BevelSacFunction(Parms, 0), 6)
        Assert.Equal(956.86, sigmaHlimFunction(Parms, 0), 6)
        Assert.InRange(sigmaFlimFunction(Parms, 0) * 145.038 / 20380.0, 0.995, 1.005)
        Assert.InRange(sigmaHlimFunction(Parms, 0) * 145.038 / 138640.0, 0.995, 1.005)
    End Sub

    ''' <summary>
    ''' The factor list puts index 0 on the pinion's row and 1 on the gear's, for Zr as elsewhere.
    ''' </summary>
    <Fact>
    Public Sub FactorListShowsEachMembersZr()
        Dim Factors As New AGMAFactors
        Factors.Zr(0) = 1.0 : Factors.Zr(1) = 0.9
        Dim Text As String = PrintTestfactors(Factors)
        Assert.Contains("-Zr(pinion)".PadRight(16) & ";" & "1.000".PadLeft(10) & ";", Text)
        Assert.Contains("-Zr(Gear)".PadRight(16) & ";" & "0.900".PadLeft(10) & ";", Text)
    End Sub

    ''' <summary>
    ''' 20/40 teeth, module 2, shift sum -0.5, minima -0.3 and -0.4: u = 2 gives the pinion 0.3 *
    ''' 0.5 - 0.5 * 0.5 / 1.5 = -0.017, leaving -0.483 for the gear, below its minimum. The gear is
    ''' raised to -0.4 and the pinion takes -0.1, so the pair keeps its sum.
    ''' </summary>
    <Fact>
    Public Sub PreferredShiftRaisesTheGearToItsMinimum()
        Dim Shift(1) As Double
        Dim Preferred As Boolean
        Kpref(2, 2, -0.5, 60, New Integer() {20, 40}, False, 0, New Double() {-0.3, -0.4}, Shift, Preferred)
        Assert.False(Preferred)
        Assert.Equal(-0.4, Shift(1), 9)
        Assert.Equal(-0.1, Shift(0), 9)
    End Sub
End Class
