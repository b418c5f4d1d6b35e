Imports System.Text.RegularExpressions

''' <summary>
''' The Gear Design window as a user runs it: in regression mode (Load reads the input file,
''' calculates, writes the Output file beside it and closes), or shown, through its own buttons,
''' with RegressionTest keeping msgboxA and the report window quiet.
''' </summary>
Public Class GearDesignTests
    ''' <summary>Fills a shown window and keeps it with Cancel, the window's own save.</summary>
    Private Function DesignInput(Setup As Action(Of frmGearDesign)) As String
        Dim Form As New frmGearDesign
        Form.Show()
        Form.cboMaterial.SelectedIndex = 11 ' 8620 carburized
        Form.txtPower.Text = "50"
        Form.txtSpeed.Text = "1500"
        Form.txtRatio.Text = "3"
        Form.txtLife.Text = "10000"
        Setup(Form)
        Form.cmdCancel.PerformClick()
        Directory.CreateDirectory(DataFolder & "Input")
        Directory.CreateDirectory(DataFolder & "Output")
        Dim InputFile As String = Path.Combine(DataFolder & "Input", "design.txt")
        File.Copy(DataFolder & "LastDesignRun.txt", InputFile, True)
        Return InputFile
    End Function

    Private Function Regression(InputFile As String) As String()
        Return TestFolders.Regression(InputFile, Sub() Call New frmGearDesign().Show()).Split({vbCrLf, vbLf}, StringSplitOptions.None)
    End Function

    ''' <summary>The numbers on the report line that starts with Label.</summary>
    Private Function Values(Report() As String, Label As String) As Double()
        Dim Line As String = Array.Find(Report, Function(L) L.StartsWith("""" & Label))
        Return (From M As Match In Regex.Matches(Line.Substring(Label.Length + 1), "-?[0-9.]+") Select Val(M.Value)).ToArray()
    End Function

    ''' <summary>
    ''' 50 kW at 1500 rpm, ratio 3, 8620: the window picks 48 and 144 teeth of module 1.5.
    ''' By hand d1 = 48 * 1.5 = 72 mm (2.835 in), d2 = 144 * 1.5 = 216 mm (8.504 in) and
    ''' a = (72 + 216) / 2 = 144 mm (5.669 in).
    ''' </summary>
    <Fact>
    Public Sub SpurDesignInRegressionModeMatchesAHandCalculation()
        StartInNewFolder()
        Dim Report() As String = Regression(DesignInput(Sub(F) F.rbCalculateCD.Checked = True))
        Assert.StartsWith("""InputDataForGearDesign", Report(0))
        Assert.Equal({48.0, 144.0}, {Values(Report, "Number of teeth - Pinion")(0), Values(Report, "Number of teeth - Gear")(0)})
        Assert.Equal({2.835, 72.0}, Values(Report, "Pinion Pitch Diameter"))
        Assert.Equal({8.504, 216.0}, Values(Report, "Gear Pitch Diameter"))
        Assert.Equal({5.669, 144.0}, Values(Report, "Center Distance - Standard"))
        ' A saved design whose Standard safety factor box is empty is sized with 1.0 all the same.
        Dim InputFile As String = Path.Combine(DataFolder & "Input", "design.txt")
        File.WriteAllText(InputFile, File.ReadAllText(InputFile).Replace("""1.00""", """"""))
        Report = Regression(InputFile)
        Assert.Equal({1.0, 48.0}, {Values(Report, "Safety Factor")(0), Values(Report, "Number of teeth - Pinion")(0)})
    End Sub

    ''' <summary>
    ''' A module or pitch equal to the last entry of its standard table rounds to it; module 5 is
    ''' pitch 5.08, whose next coarser standard pitch is 5.
    ''' </summary>
    <Fact>
    Public Sub RndModKeepsTheLastStandardSize()
        Dim Index As Integer = -1
        Assert.Equal(25.0, New frmGearDesign().RndMod(True, 25, Index))
        Assert.Equal(27, Index)
        Assert.Equal(1.0, New frmGearDesign().RndMod(False, 25.4, Index))
        Assert.Equal(23, Index)
        Assert.Equal(5.0, New frmGearDesign().RndMod(False, 5, Index))
    End Sub

    ''' <summary>
    ''' Ratio 2.9 rounds the gear's teeth, so both diameter columns must follow the actual ratio;
    ''' a specified centre distance or face width is what the pair gets, and the pitch diameters are
    ''' those of the chosen teeth and module.
    ''' </summary>
    <Theory>
    <InlineData("spur", "module", "150", "")>
    <InlineData("spur", "special module 2", "150", "")>
    <InlineData("helical", "special DP 10", "6", "")>
    <InlineData("helical", "DP", "", "")>
    <InlineData("spur", "module", "", "40")>
    Public Sub CylindricalGearsGetTheSpecifiedCentreDistanceOrFaceWidth(Type As String, Sizing As String, CD As String, FW As String)
        StartInNewFolder()
        Dim Report() As String = Regression(DesignInput(
            Sub(F)
                If Type = "helical" Then F.rbHelical.Checked = True
                F.rbSpecifyCD.Checked = CD <> ""
                F.rbCalculateCD.Checked = CD = ""
                F.rbStandardModule.Checked = Sizing = "module"
                F.rbStandardDP.Checked = Sizing = "DP"
                F.rbSpecialModule.Checked = Sizing.StartsWith("special module")
                F.rbSpecialDP.Checked = Sizing.StartsWith("special DP")
                F.txtSpecialModule.Text = Sizing.Substring(Sizing.Length - 1)
                F.txtSpecialDP.Text = "10"
                F.txtCenterDistance.Text = CD
                F.txtFaceWidth.Text = FW
                F.txtRatio.Text = "2.9"
            End Sub))
        Dim Pinion() As Double = Values(Report, "Pinion Pitch Diameter")
        Dim Gear() As Double = Values(Report, "Gear Pitch Diameter")
        Dim Ratio As Double = Values(Report, "Ratio - Actual")(0)
        Assert.NotEqual(2.9, Ratio)
        Assert.Equal(Gear(0) * 25.4, Gear(1), 0.02)
        Assert.Equal(Pinion(1) * Ratio, Gear(1), 0.1)
        ' Pitch diameter z mn / cos beta of the chosen pair.
        Dim Helix As Double = If(Type = "helical", Values(Report, "Helix Angle is")(0), 0) * Math.PI / 180
        Assert.Equal(Values(Report, "Number of teeth - Pinion")(0) * Values(Report, "Diametral Pitch/Module")(1) / Math.Cos(Helix), Pinion(1), 0.02)
        If CD <> "" Then Assert.Equal(Val(CD), Values(Report, "Center Distance - Actual")(If(Sizing.EndsWith("DP 10"), 0, 1)), Val(CD) * 0.002)
        If FW <> "" Then Assert.Equal(Val(FW), Values(Report, "Face Width")(1))
    End Sub

    ''' <summary>
    ''' The chosen pair's cone angles add up to the shaft angle, and each diameter is its teeth
    ''' times the module.
    ''' </summary>
    <Theory>
    <InlineData(False, "90")>
    <InlineData(True, "75")>
    Public Sub BevelGearsConeAnglesAndDiametersFitTheChosenPair(Spiral As Boolean, ShaftAngle As String)
        StartInNewFolder()
        Dim Report() As String = Regression(DesignInput(
            Sub(F)
                If Spiral Then F.rbSpiralBevel.Checked = True Else F.rbBevel.Checked = True
                F.txtShaftAngDeg.Text = ShaftAngle
                F.txtRatio.Text = "2.93"
            End Sub))
        Dim Modul As Double = Values(Report, "Diametral Pitch/Module")(1)
        Assert.Equal(Val(ShaftAngle), Values(Report, "Pinion Cone Angle")(0) + Values(Report, "Gear Cone Angle")(0), 0.011)
        Assert.Equal(Values(Report, "Number of teeth - Pinion")(0) * Modul, Values(Report, "Pinion Diameter")(1), 2)
        Assert.Equal(Values(Report, "Number of teeth - Gear")(0) * Modul, Values(Report, "Gear Diameter")(1), 2)
    End Sub

    ''' <summary>A shown window, filled by Setup and calculated with its own button.</summary>
    Private Function Calculated(Setup As Action(Of frmGearDesign)) As frmGearDesign
        Dim Form As New frmGearDesign
        Form.Show()
        RegressionTest = True
        Try
            Setup(Form)
            Form.btnCalculate.PerformClick()
        Finally
            RegressionTest = False
        End Try
        Return Form
    End Function

    <Theory>
    <InlineData("no material")>
    <InlineData("no power")>
    <InlineData("no centre distance")>
    Public Sub InputMistakesStopTheCalculation(Mistake As String)
        StartInNewFolder()
        DesignInput(Sub(F) F.rbCalculateCD.Checked = True)
        Dim Form As frmGearDesign = Calculated(
            Sub(F)
                If Mistake = "no material" Then F.cboMaterial.SelectedIndex = 0
                If Mistake = "no power" Then F.txtPower.Text = ""
                If Mistake = "no centre distance" Then F.rbSpecifyCD.Checked = True
            End Sub)
        Assert.Equal("", Form.txtPinionTeeth.Text)
        Assert.False(Form.btnTransfer.Enabled)
        Form.Close()
    End Sub

    <Fact>
    Public Sub CancelKeepsTheRunForTheNextWindowAndExitClosesIt()
        StartInNewFolder()
        DesignInput(Sub(F) F.txtRatio.Text = "2.5")
        Dim Form As New frmGearDesign
        Form.Show()
        Assert.Equal("2.5", Form.txtRatio.Text)
        Assert.Equal(11, Form.cboMaterial.SelectedIndex)
        Form.ExitToolStripMenuItem.PerformClick()
        Assert.True(Form.IsDisposed)
    End Sub

    ''' <summary>Stored strengths are N/mm^2; English shows them times 145.038, bevels too.</summary>
    <Fact>
    Public Sub UnitsSwitchConvertsTheInputsAndClearScreenEmptiesThem()
        StartInNewFolder()
        Dim Form As New frmGearDesign
        Form.Show()
        Form.rbBevel.Checked = True
        Form.txtPower.Text = "50"
        Form.cboMaterial.SelectedIndex = 11
        Assert.Equal("379", Form.txtBendingFatigue.Text)
        Form.rbEnglish.Checked = True
        Assert.Equal("67.051", Form.txtPower.Text)
        Assert.Equal("54,969", Form.txtBendingFatigue.Text)
        Form.cboMaterial.SelectedIndex = 12
        Assert.Equal("58,015", Form.txtBendingFatigue.Text)
        Assert.Equal("190,000", Form.txtSurfaceFatigue.Text)
        Form.btnClearScreen.PerformClick()
        Assert.Equal({"", "-1"}, {Form.txtPower.Text, CStr(Form.cboMaterial.SelectedIndex)})
        Assert.True(Form.rbMetric.Checked)
        Form.Close()
    End Sub

    ''' <summary>
    ''' Transfer writes LastAnalysisRun.txt, which Gear Life restores when it opens. Its click ends
    ''' on a plain MsgBox, so the test calls the transfer itself.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub TransferHandsThePairToGearLife(SpecialModule As Boolean)
        StartInNewFolder()
        DesignInput(Sub(F) F.rbCalculateCD.Checked = True)
        Dim Form As frmGearDesign = Calculated(
            Sub(F)
                If Not SpecialModule Then Exit Sub
                F.rbSpecifyCD.Checked = True
                F.rbSpecialModule.Checked = True
                F.txtSpecialModule.Text = "2"
                F.txtCenterDistance.Text = "150"
            End Sub)
        Assert.True(Form.gbxResults.Visible)
        Assert.True(Form.btnTransfer.Enabled)
        GetType(frmGearDesign).GetMethod("TransferData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form, Nothing)
        Dim Life As New frmGearLife
        Life.Show()
        Assert.Equal({Form.txtPinionTeeth.Text, Form.txtGearTeeth.Text, Form.txtModule.Text, Form.txtFWCalcmm.Text.Substring(0, 4), "50.0"},
                     {Life.txtNrOfTeethPinion.Text, Life.txtNrOfTeethGear.Text, Life.txtModule.Text, Life.txtFaceWidth.Text.Substring(0, 4), Life.txtPower.Text})
        Assert.True(Life.rbSpur.Checked)
        Assert.True(Life.rbMetric.Checked)
        Assert.Equal(11, Life.cmbMaterialPinion.SelectedIndex)
        Life.Close()
        Form.Close()
    End Sub
End Class
