Public Class DINToleranceTests
    ''' <summary>
    ''' DIN 6, module 1.5, d 75, b 15: DIN 3962 Part 1 (module 1 to 2 mm, d over 50 to 125 mm) gives
    ''' Ff 8, fp 7, fu 9, Fp 25 um and Part 2 (b up to 20 mm) F beta 9 um. Run-out and composite
    ''' are not held and come back 0, with the range message answered quietly.
    ''' </summary>
    <Fact>
    Public Sub QualitySixTakesTheTableValues()
        Dim FF, FP, FPA, FR, FB, Tct, Ttct, FD, Fpt As Double
        FR = 1 : Tct = 1 : Ttct = 1
        ProjectParameters.ReversionTest = True
        Try
            CalcTolerancesDIN(0, 0, 75, 6, 1.5, 15, 0, FF, FP, FPA, FR, FB, Tct, Ttct, FD, Fpt)
        Finally
            ProjectParameters.ReversionTest = False
        End Try
        Assert.Equal(0.008, FF, 9)
        Assert.Equal(0.007, FP, 9)
        Assert.Equal(0.007, Fpt, 9)
        Assert.Equal(0.009, FD, 9)
        Assert.Equal(0.025, FPA, 9)
        Assert.Equal(0.009, FB, 9)
        Assert.Equal(0.0, FR + Tct + Ttct)
    End Sub

    ''' <summary>
    ''' A rack keeps the ISO values; DIN 8 at module 3 is outside the profile and pitch tables,
    ''' so those come back 0 while the lead (b over 20 to 40 mm, DIN 8: 20 um) is still given.
    ''' </summary>
    <Fact>
    Public Sub RackKeepsISOAndOutOfRangeGivesZero()
        Dim FF, FP, FPA, FR, FB, Tct, Ttct, FD, Fpt As Double
        ProjectParameters.ReversionTest = True
        Try
            FF = 1 : FP = 1 : FPA = 1 : FR = 1 : FB = 1 : Tct = 1 : Ttct = 1
            CalcTolerancesDIN(1, 2, 75, 6, 1.5, 15, 0, FF, FP, FPA, FR, FB, Tct, Ttct, FD, Fpt)
            Assert.Equal(7.0, FF + FP + FPA + FR + FB + Tct + Ttct)

            CalcTolerancesDIN(1, 0, -300, 8, 3, 30, 0, FF, FP, FPA, FR, FB, Tct, Ttct, FD, Fpt)
            Assert.Equal(0.0, FF + FP + FPA + FD + Fpt)
            Assert.Equal(0.02, FB, 9)
        Finally
            ProjectParameters.ReversionTest = False
        End Try
    End Sub
End Class
