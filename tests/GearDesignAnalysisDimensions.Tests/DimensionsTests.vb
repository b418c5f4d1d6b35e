Imports System.Linq
Imports System.Text.RegularExpressions

''' <summary>
''' The Gear Dimensions window as a user runs it: a screen is filled in and Cancel saves it (the
''' window's own SaveData); regression mode ("/R file") reads it back, calculates and writes the
''' report. Hand values for m = 5, z = 20/40, 20 deg, x = 0, ball 1.728 m = 8.64:
''' base tangent over k = 3: W = m cos a [pi (k - 0.5) + z inv a] = 38.3022;
''' ball centre: inv phi = D / db + inv a - pi / 2z, phi = 24.552 deg, M = db / cos phi + D = 111.9501.
''' A thickness change s moves W by s and M by s cos a / sin phi = 2.2615 s.
''' </summary>
Public Class DimensionsTests
    Private Shared ReadOnly Sep As Char = Path.DirectorySeparatorChar

    ''' <summary>Opens the window (its Load restores the last run), fills it, closes it with Cancel.</summary>
    Private Shared Sub SaveScreen(Fill As Action(Of frmGearDimensions))
        Dim F As New frmGearDimensions
        F.Show()
        Fill(F)
        F.cmdCancel.PerformClick()
    End Sub

    ''' <summary>Recalculates the saved screen as "/R ...\Dimension\Input\Name" does; returns the Output file.</summary>
    Private Shared Function Rerun(Name As String) As String
        Dim Folder As String = ProjectParameters.DataFolder & "Dimension" & Sep
        Directory.CreateDirectory(Folder & "Input")
        Directory.CreateDirectory(Folder & "Output")
        File.Copy(ProjectParameters.DataFolder & "LastDimensionRun.txt", Folder & "Input" & Sep & Name)
        ProjectParameters.RegressionTest = True
        ProjectParameters.RegressionFileDataInput = ProjectParameters.DataFolder & "Dimension\Input\" & Name
        Try
            Call New frmGearDimensions().Show()
        Finally
            ProjectParameters.RegressionTest = False
        End Try
        Return File.ReadAllText(Folder & "Output" & Sep & "R " & ProjectParameters.ReleaseVersion & " " & Name)
    End Function

    ''' <summary>One screen saved and recalculated in a new data folder; returns the report.</summary>
    Private Shared Function Report(Fill As Action(Of frmGearDimensions)) As String
        StartInNewFolder()
        SaveScreen(Fill)
        Rerun("Case.txt")
        Return File.ReadAllText(ProjectParameters.TempPrintFile)
    End Function

    Private Shared Sub Pair(F As frmGearDimensions, Z1 As String, Z2 As String, Face As String)
        F.txtNTeethP.Text = Z1 : F.txtNTeethG.Text = Z2
        F.txtFaceWidthP.Text = Face : F.txtFaceWidthG.Text = Face
        F.cmbQualityP.SelectedIndex = 5 : F.cmbQualityG.SelectedIndex = 5
    End Sub

    Private Shared Sub SpecialBacklash(F As frmGearDimensions, Min As String, Max As String)
        F.rbBacklashSpecial.Checked = True
        F.txtSpecialBklashMin.Text = Min : F.txtSpecialBklashMax.Text = Max
    End Sub

    ''' <summary>The numbers after Label on the N-th report line that starts with it.</summary>
    Private Shared Function Nums(Text As String, Label As String, Optional N As Integer = 0) As Double()
        Dim Line As String = Text.Split(ChrW(10)).Select(Function(L) L.Trim(" "c, """"c, ChrW(13))).Where(Function(L) L.StartsWith(Label)).ElementAt(N)
        Return Regex.Matches(Line.Substring(Label.Length), "-?\d+(\.\d+)?").Cast(Of Match)().Select(Function(M) Val(M.Value)).ToArray()
    End Function

    <Fact>
    Public Sub NewSpurPairInModuleGivesTheHandWorkedBallAndBaseTangentDimensions()
        Dim R As String = Report(Sub(F) Pair(F, "20", "40", "20"))
        Dim Thinning As Double() = Nums(R, "Tooth Thickness Reduction")
        Dim Balls As Double() = Nums(R, "Finish", 0), BaseTangent As Double() = Nums(R, "Finish", 1)
        Assert.Contains("* Pinion *  (ISO) Module Spur Gear", R)
        Assert.Contains("Base Tangent over 3 Teeth", R)
        Assert.Equal(38.3022 - Thinning(0), BaseTangent(0), 0.001)
        Assert.Equal(38.3022 - Thinning(1), BaseTangent(1), 0.001)
        Assert.Equal(111.9501 - 2.2615 * Thinning(0), Balls(0), 0.001)
        Assert.Equal(111.9501 - 2.2615 * Thinning(1), Balls(1), 0.001)
        Assert.Equal(110.0, Nums(R, "Addendum Diameter")(0))
        Assert.Equal(150.0, Nums(R, "Part Number")(0))
        Assert.True(Nums(R, "Accumulated Pitch Tolerance")(0) > 0)
    End Sub

    ''' <summary>
    ''' ISO: when the quality lets the backlash vary more than the special backlash spread, the
    ''' total composite tolerance is cut to spread / (2 sin a) = 0.005 / 0.684 = 0.0073.
    ''' </summary>
    <Fact>
    Public Sub IsoCompositeToleranceIsCutToANarrowSpecialBacklash()
        Dim R As String = Report(Sub(F)
                                     Pair(F, "20", "40", "20")
                                     SpecialBacklash(F, "0.100", "0.105")
                                 End Sub)
        Assert.Equal({0.1, 0.105}, Nums(R, "Total Backlash - Special"))
        Assert.Equal(0.0073, Nums(R, "Total Composite")(0), 0.00005)
    End Sub

    ''' <summary>
    ''' AGMA 2000, inch: DP 6, 24/48 teeth, 15 deg helix: d = z / (P cos b) = 4.1411 in; reduced
    ''' backlash is 2 x 0.012 m = 0.1016 mm = 0.0040 in, its maximum 1.5 times that.
    ''' </summary>
    <Fact>
    Public Sub Agma2000WithDiametralPitchAndHelix()
        Dim R As String = Report(Sub(F)
                                     F.rbDiametralPitch.Checked = True
                                     F.txtDiametralPitch.Text = "6"
                                     F.rbHelical.Checked = True
                                     F.txtHelixAngleDeg.Text = "15"
                                     F.rbBacklashReduced.Checked = True
                                     Pair(F, "24", "48", "3")
                                 End Sub)
        Assert.Contains("* Pinion *  AGMA Diametral Pitch Helical Gear", R)
        Assert.Contains("All Dimensions are in inches", R)
        Assert.Contains("15:00:00 LH", R)
        Assert.Equal(4.1411, Nums(R, "Pitch Diameter (Ref.)")(0), 0.00005)
        Assert.Equal({0.004, 0.006}, Nums(R, "Total Backlash - Reduced"))
        Assert.True(Nums(R, "Accumulated Pitch Tolerance - FPA")(0) > 0)
    End Sub

    ''' <summary>
    ''' AGMA 2015, inch circular pitch 0.5, internal 20/60. The module box shows 25.4 x 0.5 / pi
    ''' as 4.043, the module the calculation takes: a = 40 x 4.043 / 2 = 80.86 mm = 3.1835 in;
    ''' fptT = (0.3 m + 0.003 d + 5.2) 2^((A - 5) / 2) = 13.31 um = 0.00052 in for A 7.
    ''' </summary>
    <Fact>
    Public Sub Agma2015WithCircularPitchForAnInternalGear()
        Dim R As String = Report(Sub(F)
                                     F.rbCircularPitchIn.Checked = True
                                     F.txtCircularPitchIN.Text = "0.5"
                                     F.rbAGMA2015.Checked = True
                                     F.rbInternalGear.Checked = True
                                     Pair(F, "20", "60", "1")
                                 End Sub)
        Assert.Contains("* Internal Gear *  AGMA Circular Pitch", R)
        Assert.Contains("Dimension between Balls", R)
        Assert.Equal(3.1835, Nums(R, "Part Number")(0), 0.00005)
        Assert.Equal(0.00052, Nums(R, "Single pitch deviation tolerance - fptT")(0))
    End Sub

    ''' <summary>
    ''' Circular pitch 10 mm given at helix 15 deg, then the helix changed to 20 deg: the module
    ''' follows the pitch, 10 cos 20 deg / pi = 2.991, and d = z m / cos 20 deg with the module the box
    ''' shows (63.659; the stale 3.075 gave 65.447).
    ''' </summary>
    <Fact>
    Public Sub HelixChangeRecalculatesTheModuleFromTheGivenPitch()
        Dim R As String = Report(Sub(F)
                                     F.rbCircularPitchMm.Checked = True
                                     F.txtCircularPitchMM.Text = "10"
                                     F.rbHelical.Checked = True
                                     F.txtHelixAngleDeg.Text = "15"
                                     F.txtHelixAngleDeg.Text = "20"
                                     Assert.Equal("2.991", F.txtModule.Text)
                                     Pair(F, "20", "40", "20")
                                 End Sub)
        Assert.Equal(20 * 2.991 / Math.Cos(20 * Math.PI / 180), Nums(R, "Pitch Diameter (Ref.)")(0), 0.001)
    End Sub

    ''' <summary>
    ''' Helix calculated from the center distance 160 for 20/40 teeth, m = 5: cos b = 300 / 320,
    ''' d = 20 m / cos b = 106.667, and the ISO 7 profile tolerance (m + d / 80 + 10^0.9) / cos b
    ''' = 15.23 um takes the solved helix (14.28 as for spur). A pinion shift 0.5 leaves
    ''' a = 160 - 0.5 m = 157.5 for the helix, cos b = 300 / 315, so d = 105 and its O.D. 120.
    ''' </summary>
    <Fact>
    Public Sub CalculatedHelixAngleEntersTheTolerances()
        Dim R As String = Report(Sub(F)
                                     Pair(F, "20", "40", "20")
                                     F.rbHelical.Checked = True
                                     F.chkCalculateHelixAngle.Checked = True
                                     F.txtNonStandardCD.Text = "160"
                                 End Sub)
        Assert.Equal(106.667, Nums(R, "Pitch Diameter (Ref.)")(0), 0.001)
        Assert.Equal(0.0152, Nums(R, "Profile Tolerance")(0))
        R = Report(Sub(F)
                       Pair(F, "20", "40", "20")
                       F.rbHelical.Checked = True
                       F.chkCalculateHelixAngle.Checked = True
                       F.txtNonStandardCD.Text = "160"
                       F.rbSpecifiedProfileShiftP.Checked = True
                       F.txtSpecifiedProfileShiftP.Text = "0.5"
                   End Sub)
        Assert.Equal(105.0, Nums(R, "Pitch Diameter (Ref.)")(0), 0.001)
        Assert.Equal(120.0, Nums(R, "Addendum Diameter")(0))
    End Sub

    ''' <summary>
    ''' A saved screen with inch circular pitch under ISO, as an older file may hold, reopens
    ''' under AGMA 2000 with its qualities and every later field. The HCR outside diameter changes
    ''' units with the other lengths: 115 mm = 4.5276 in.
    ''' </summary>
    <Fact>
    Public Sub OptionSwitchesKeepTheScreenConsistent()
        StartInNewFolder()
        SaveScreen(Sub(F)
                       F.rbCircularPitchIn.Checked = True
                       F.txtCircularPitchIN.Text = "0.5"
                       Pair(F, "20", "40", "1")
                       F.rbISOStandards.Checked = True
                   End Sub)
        Dim G As New frmGearDimensions
        Answering(Sub() G.Show())
        Try
            Assert.True(G.rbAGMA2000.Checked)
            Assert.Equal("  Q 10", G.cmbQualityP.Text)
            Assert.Equal("40", G.txtNTeethG.Text)
            G.rbModule.Checked = True
            G.rbLACR.Checked = True
            G.txtHCRAddendumP.Text = "115"
            G.rbDiametralPitch.Checked = True
            Assert.Equal("4.5276", G.txtHCRAddendumP.Text)
        Finally
            G.Close()
        End Try
    End Sub

    ''' <summary>
    ''' DIN 3963, circular pitch 15.708 mm (m = 5) against a rack: the pinion page has the DIN
    ''' tolerance lines, the rack page says ISO is used; pinion centre to pitch line = z m / 2 = 50.
    ''' </summary>
    <Fact>
    Public Sub Din3963WithCircularPitchAgainstARack()
        Dim R As String = Report(Sub(F)
                                     F.rbCircularPitchMm.Checked = True
                                     F.txtCircularPitchMM.Text = "15.708"
                                     F.rbDIN3963.Checked = True
                                     F.rbRack.Checked = True
                                     Pair(F, "20", "999", "20")
                                 End Sub)
        Assert.Contains("* Pinion *  (DIN) Circular Pitch Spur Gear", R)
        Assert.Contains("* Rack *", R)
        Assert.Contains("Pinion Center to Rack Pitch Line", R)
        Assert.Equal(50.0, Nums(R, "Part Number")(0), 0.001)
        Assert.True(Nums(R, "Total Composite")(0) > 0)
        Assert.Contains("ISO tolerance used since there is no DIN standard for racks", R)
    End Sub

    ''' <summary>
    ''' Specified shifts 0.5 and 0 with the center distance calculated: inv aw = inv a + 2 (x1 + x2)
    ''' tan a / (z1 + z2) gives aw = 22.317 deg, a' = 150 cos a / cos aw = 152.366, and the pinion
    ''' O.D. grows by 2 x m to 115. Its crest, about 2.37, is under the case hardened minimum
    ''' 0.5 m + 0.12 = 2.62 in a comma locale too. Preferred (equal sliding) shifts at the standard
    ''' center distance cancel each other, and each O.D. is d + 2 m + 2 x m.
    ''' </summary>
    <Fact>
    Public Sub ProfileShiftChoices()
        Dim Shifted As Action(Of frmGearDimensions) = Sub(F)
                                                          Pair(F, "20", "40", "20")
                                                          F.rbCalculateCD.Checked = True
                                                          F.txtSpecifiedProfileShiftP.Text = "0.5"
                                                          F.txtSpecifiedProfileShiftG.Text = "0"
                                                      End Sub
        Dim R As String = Report(Shifted)
        Assert.Equal(152.366, Nums(R, "Part Number")(0), 0.001)
        Assert.Equal(0.5, Nums(R, "Profile Shift")(0))
        Assert.Equal(115.0, Nums(R, "Addendum Diameter")(0))
        Assert.Contains("Pinion tooth crest width to thin for case hardening", R)
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            R = Report(Shifted)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
        Assert.Contains("Pinion tooth crest width to thin for case hardening", R)

        R = Report(Sub(F)
                       Pair(F, "20", "40", "20")
                       F.rbPrefProfileShiftESP.Checked = True
                   End Sub)
        Dim XP As Double = Nums(R, "Profile Shift", 0)(0), XG As Double = Nums(R, "Profile Shift", 1)(0)
        Assert.True(XP > 0.1)
        Assert.Equal(-XP, XG, 0.0001)
        Assert.Equal(110 + 10 * XP, Nums(R, "Addendum Diameter", 0)(0), 0.006)
        Assert.Equal(210 + 10 * XG, Nums(R, "Addendum Diameter", 1)(0), 0.006)
    End Sub

    ''' <summary>
    ''' A new pinion for an existing 40-tooth gear with x = 0.2: its base tangent over 5 teeth is
    ''' 69.2241 + 2 x m sin a = 69.9081; the program adds a quarter of the backlash (special
    ''' 0.1/0.2) to the measured value, so 69.8331 is entered. At the standard center distance the
    ''' pinion takes x = -0.2.
    ''' </summary>
    <Fact>
    Public Sub MatingAnExistingGearOfKnownBaseTangent()
        Dim R As String = Report(Sub(F)
                                     Pair(F, "20", "40", "20")
                                     SpecialBacklash(F, "0.1", "0.2")
                                     F.rbMateExistingGear.Checked = True
                                     F.rbBaseTanDimensionKnownG.Checked = True
                                     F.txtBaseTangentKnownG.Text = "69.8331"
                                     F.txtKnownTeethSpannedG.Text = "5"
                                 End Sub)
        Assert.Equal(-0.2, Nums(R, "Profile Shift", 0)(0), 0.0001)
        Assert.Equal(0.2, Nums(R, "Profile Shift", 1)(0), 0.0001)
    End Sub

    ''' <summary>
    ''' An existing 20-tooth pinion with x = 0 measures M = 111.9501 over 8.64 balls at zero
    ''' backlash; the program moves the measured ball circle by half the median backlash along the
    ''' line of action, 0.075 cos a / sin phi, so 111.779 is entered for x = 0.
    ''' </summary>
    <Fact>
    Public Sub MatingAnExistingPinionOfKnownDimensionOverBalls()
        Dim R As String = Report(Sub(F)
                                     Pair(F, "20", "40", "20")
                                     SpecialBacklash(F, "0.1", "0.2")
                                     F.rbMateExistingPinion.Checked = True
                                     F.rbBallDimensionP.Checked = True
                                     F.txtDimensionOverPinsExistingP.Text = "111.779"
                                 End Sub)
        Assert.Equal(0.0, Nums(R, "Profile Shift", 0)(0), 0.0005)
        Assert.Equal(8.64, Nums(R, "Ball/Pin Diameter")(0))
    End Sub

    ''' <summary>Input mistakes the window checks stop the calculation before any report.</summary>
    <Fact>
    Public Sub InputMistakesStopTheCalculation()
        StartInNewFolder()
        Dim F As New frmGearDimensions
        F.Show()
        Pair(F, "20", "40", "20")
        ProjectParameters.RegressionTest = True
        Try
            F.rbHelical.Checked = True
            F.btnCalculateDimensions.PerformClick()
            Assert.Equal(0.0, F.FaceWidth(0))
            F.rbSpur.Checked = True
            F.rbNonStandardCD.Checked = True
            F.btnCalculateDimensions.PerformClick()
            Assert.Equal(20.0, F.FaceWidth(0))
            Assert.Equal(0.0, F.DiameterPitch(0))
            Assert.False(File.Exists(ProjectParameters.TempPrintFile))
        Finally
            ProjectParameters.RegressionTest = False
            F.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A run stopped by a gear ball over 2 m, after the pinion's thin crest (x = 0.5) was
    ''' logged, leaves that warning out of the next run's report, which logs it once.
    ''' </summary>
    <Fact>
    Public Sub AStoppedRunLeavesNoWarningsForTheNext()
        StartInNewFolder()
        Dim F As New frmGearDimensions
        F.Show()
        Pair(F, "20", "40", "20")
        F.rbCalculateCD.Checked = True
        F.txtSpecifiedProfileShiftP.Text = "0.5"
        F.txtSpecifiedProfileShiftG.Text = "0"
        ProjectParameters.RegressionTest = True
        Try
            F.chkInspectionBallDiaG.Checked = True
            F.txtInspectionBallDiameterG.Text = "11"
            F.btnCalculateDimensions.PerformClick()
            Assert.False(File.Exists(ProjectParameters.TempPrintFile))
            F.chkInspectionBallDiaG.Checked = False
            F.btnCalculateDimensions.PerformClick()
            Assert.Single(Regex.Matches(File.ReadAllText(ProjectParameters.TempPrintFile), "crest width to thin").Cast(Of Match)())
        Finally
            ProjectParameters.RegressionTest = False
            F.Close()
        End Try
    End Sub

    ''' <summary>Cancel saves the screen and the reopened window shows it; Clear Screen empties it.</summary>
    <Fact>
    Public Sub CancelKeepsTheScreenForNextTimeAndClearScreenEmptiesIt()
        StartInNewFolder()
        SaveScreen(Sub(F)
                       F.txtName.Text = "Engineer A"
                       F.txtNTeethP.Text = "25"
                       F.rbInternalGear.Checked = True
                       F.rbBacklashF.Checked = True
                       F.cmbQualityP.SelectedIndex = 3
                   End Sub)
        Dim G As New frmGearDimensions
        G.Show()
        Try
            Assert.Equal("Engineer A", G.txtName.Text)
            Assert.Equal("25", G.txtNTeethP.Text)
            Assert.True(G.rbInternalGear.Checked)
            Assert.True(G.rbBacklashF.Checked)
            Assert.Equal("ISO 5", G.cmbQualityP.Text)
            G.btnClearScreen.PerformClick()
            Assert.Equal("", G.txtName.Text)
            Assert.Equal("", G.txtNTeethP.Text)
            Assert.True(G.rbExternalGear.Checked)
            Assert.True(G.rbBacklashCD.Checked)
        Finally
            G.Close()
        End Try
    End Sub

    ''' <summary>"/R file": the inputs and then the report go to Output as "R version name".</summary>
    <Fact>
    Public Sub RegressionModeWritesInputsAndReportUnderOutput()
        StartInNewFolder()
        SaveScreen(Sub(F)
                       F.txtName.Text = "Regression"
                       Pair(F, "20", "40", "20")
                   End Sub)
        Dim Output As String = Rerun("Pair.txt")
        Assert.StartsWith("""InputDataForGearDimensions", Output)
        Assert.Contains("""Regression""", Output)
        Assert.True(Output.IndexOf("Version 2015-11-26") < Output.IndexOf("Base Tangent over 3 Teeth"))
        Assert.Contains(" GearDimensions", Output)
    End Sub
End Class
