''' <summary>
''' Rating factors of one gear pair after AGMA 2101 (cylindrical) and AGMA 2003 (bevel). In the
''' arrays index 0 is the pinion and 1 the gear; the second index of Yn, Zn and sigmaH runs over
''' the five Hours. Factors that no routine calculates start at the values the standards use
''' when nothing else is known.
''' </summary>
Public Class AGMAFactors
    Public CH, F_T, KH, KHBeta, KHma, KHmc, KHpf, Ksf, Kv As Double
    Public SF_Bending, SF_Surface, Wt, YZ, Ybeta, ZE, Z_I, Zxc As Double
    Public Ko As Double = 1.0       'overload factor
    Public KB As Double = 1.0       'rim thickness factor
    Public YTheta As Double = 1.0   'temperature factor
    Public KHpm As Double = 1.0     'pinion proportion modifier, S1/S < 0.175
    Public KHe As Double = 1.0      'mesh alignment correction, gearing not adjusted at assembly
    Public Kmb As Double = 1.25     'bevel mounting factor, neither member straddle mounted
    Public Kf(1), Ky(1), SigmaFP(1), SigmaHP(1), SigmaS(1), YJ(1), Zw(1) As Double
    Public Ks() As Double = {1.0, 1.0}  'size factor
    Public Zr() As Double = {1.0, 1.0}  'surface condition factor
    Public Yn(1, 4), Zn(1, 4), sigmaH(1, 4) As Double
End Class
