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
End Class
