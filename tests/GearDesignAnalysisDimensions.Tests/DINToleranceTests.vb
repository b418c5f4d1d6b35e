Public Class DINToleranceTests
    ''' <summary>
    ''' DIN 6, module 1.5, d 75, b 15: the tables of DIN 3962 Part 1 (module 1 to 2 mm, d over 50 to
    ''' 125 mm) give Ff 8, fp 7, Fp 25, Fr 16 um, and Part 2 (b up to 20 mm) F beta 9 um. The
    ''' tables round the equations' values to steps of 0.5 up to 5 um, 1 up to 12 and then 2 or 3.
    ''' </summary>
    <Fact>
    Public Sub QualitySixGivesTheStandardsValues()
        Dim FF, FP, FPA, FR, FB, Tct, Ttct, FD, Fpt As Double
        Tct = 0.02 : Ttct = 0.01
        CalcTolerancesDIN(0, 0, 75, 6, 1.5, 15, 0, FF, FP, FPA, FR, FB, Tct, Ttct, FD, Fpt)
        Assert.InRange(FF * 1000, 7.5, 8.5)
        Assert.InRange(FP * 1000, 6.5, 7.5)
        Assert.Equal(FP, Fpt)
        Assert.InRange(FPA * 1000, 24, 26.5)
        Assert.InRange(FR * 1000, 15, 17)
        Assert.Equal(0.009, FB, 9)
        Assert.Equal(0.03, Tct + Ttct, 9)
    End Sub

    ''' <summary>
    ''' A rack keeps the ISO values; a module under 1 mm is outside DIN 3962, so the tolerances
    ''' come back 0, with the range message answered quietly.
    ''' </summary>
    <Fact>
    Public Sub RackKeepsISOAndOutOfRangeGivesZero()
        Dim FF, FP, FPA, FR, FB, Tct, Ttct, FD, Fpt As Double
        ProjectParameters.RegressionTest = True
        Try
            FF = 1 : FP = 1 : FPA = 1 : FR = 1 : FB = 1 : Tct = 1 : Ttct = 1
            CalcTolerancesDIN(1, 2, 75, 6, 1.5, 15, 0, FF, FP, FPA, FR, FB, Tct, Ttct, FD, Fpt)
            Assert.Equal(7.0, FF + FP + FPA + FR + FB + Tct + Ttct)

            CalcTolerancesDIN(1, 0, -60, 6, 0.75, 30, 0, FF, FP, FPA, FR, FB, Tct, Ttct, FD, Fpt)
            Assert.Equal(0.0, FF + FP + FPA + FR + FB + Fpt)
        Finally
            ProjectParameters.RegressionTest = False
        End Try
    End Sub

    ''' <summary>
    ''' AGMA 2015 A5, module 2, 225 teeth, tip 454 so d = 450 mm (over 400): fptT = 0.3 m + 0.12
    ''' sqrt(d) + 4 = 7.146 um, meeting 0.3 m + 0.003 d + 5.2 at 400; form ffalphaT = 2.5 sqrt(m) +
    ''' 0.17 sqrt(d) + 0.5 = 7.642 um and slope fHalphaT = 2 sqrt(m) + 0.14 sqrt(d) + 0.5 = 6.298 um.
    ''' </summary>
    <Fact>
    Public Sub AGMA2015PitchFormAndSlopeTolerances()
        Dim Falpha, Ffalpha, FHalpha, Fbeta, Ffbeta, FHbeta, Fis, Fistt, fpt, Fp As Double
        CalcTolAGMA2015(0, 0, 225, 5, 454, 2, 20, 0, Falpha, Ffalpha, FHalpha, Fbeta, Ffbeta, FHbeta, Fis, Fistt, fpt, Fp)
        Assert.Equal(7.146, fpt * 1000, 3)
        Assert.Equal(7.642, Ffalpha * 1000, 3)
        Assert.Equal(6.298, FHalpha * 1000, 3)
    End Sub
End Class
