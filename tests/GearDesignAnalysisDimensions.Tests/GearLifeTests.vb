Imports System.Linq

''' <summary>
''' The Gear Life analysis window (frmGearLife), driven through its own controls: Calculate in the
''' program's quiet mode (GenIJ answers every msgboxA, SuppressPrint skips the report window),
''' regression mode, the file menu and the I/J-factor tables.
''' </summary>
Public Class GearLifeTests
    ''' <summary>A window shown as Gear Engineering's OK shows it, set to a metric spur pair.</summary>
    Private Function SpurWindow() As frmGearLife
        Dim Form As New frmGearLife
        Form.Show()
        Form.rbSpur.Checked = True
        Form.cmbMaterialPinion.SelectedIndex = 1 : Form.cmbMaterialGear.SelectedIndex = 1
        Return Form
    End Function

    ''' <summary>Calculate in the program's quiet mode; returns the report ("" when none).</summary>
    Private Function Calculate(Form As frmGearLife) As String
        File.Delete(ProjectParameters.TempPrintFile)
        ProjectParameters.GenIJ = True : ProjectParameters.SuppressPrint = True
        Try
            Form.btnCalculate.PerformClick()
        Finally
            ProjectParameters.GenIJ = False : ProjectParameters.SuppressPrint = False
        End Try
        Return If(File.Exists(ProjectParameters.TempPrintFile), File.ReadAllText(ProjectParameters.TempPrintFile), "")
    End Function

    ''' <summary>The numbers after Start on the first report line that starts with it.</summary>
    Private Function Row(Report As String, Start As String) As Double()
        Dim Line As String = Report.Split(ControlChars.Lf).First(Function(L) L.Trim().StartsWith(Start))
        Return Line.Substring(Line.IndexOf(Start) + Start.Length).Split({" "c}, StringSplitOptions.RemoveEmptyEntries).
            Where(Function(T) IsNumeric(T)).Select(Function(T) CDbl(T)).ToArray()
    End Function

    ''' <summary>Within the rounding of the report's one-decimal capacities.</summary>
    Private Sub Near(Expected As Double, Actual As Double)
        Assert.InRange(Actual, Expected - 0.1, Expected + 0.1)
    End Sub

    ''' <summary>
    ''' Spur 20/30 teeth, m = 5, b = 25, 1000 rpm, 4140 (822 N/mm^2, E 203400, v 0.3), ISO 2,
    ''' crowned, 100,000 h. By hand: Rb = 9.3969/14.0954, Ro = 11/16, a = 25 module units,
    ''' rho1 = sqrt(11^2 - Rb1^2) - 2 pi Rb1/20 = 2.76607, rho2 = 25 sin 20 - rho1 = 5.78444,
    ''' ZI = cos 20 / ((1/rho1 + 1/rho2) 20) = 0.08792; Kv = 1 (ISO 2); KH = 1 + 0.8 (0.025 +
    ''' 0.04797) = 1.05838; ZE = sqrt(203400 / (2 pi 0.91)) = 188.61; Zn = 2.466 (6e9)^-0.056;
    ''' P = pi n b / 6e7 ZI / KH (d sigmaHP Zn / ZE)^2 = 10.09 kW.
    ''' </summary>
    <Fact>
    Public Sub CylindricalPairsPrintTheirReport()
        Dim Folder As String = StartInNewFolder()
        Dim Form As frmGearLife = SpurWindow()
        Dim Report As String = Calculate(Form)
        Dim ZI As Double = Math.Cos(20 * Math.PI / 180) / ((1 / 2.766067 + 1 / 5.784437) * 20)
        Dim P As Double = Math.PI * 1000 * 25 / 60000000.0 * ZI / 1.0583765 * (100 * 822 * 2.466 * 6000000000.0 ^ -0.056 / 188.61) ^ 2
        Assert.Equal(P, Row(Report, "100,000")(0), 1)
        Assert.Equal(15.708, Row(Report, "Circular Pitch")(0))
        ' Torque P 60000 / (2 pi n) and force 2 T / d.
        Dim Torque As Double() = Row(Report.Substring(Report.IndexOf("Torque [N M]")), "100,000")
        Assert.Equal(P * 9.549297, Torque(0), 1)
        Assert.Equal(P * 9.549297 / 0.05, Torque(2), 0)
        Assert.Contains("Pinion material - 4140 Thru harden", Report)
        Assert.Contains("YZ - Reliability Factor 18", Report)
        Assert.True(File.Exists(Folder & "Temp" & Path.DirectorySeparatorChar & "DebugList.txt"))

        ' Helical by diametral pitch, in inches: pi / DP and both operating angles.
        Form.rbDP.Checked = True : Form.txtDP.Text = "5" : Form.rbHelical.Checked = True : Form.txtHelixAngleDeg.Text = "30"
        Form.txtProfileShiftPinion.Text = "0.5" : Form.txtProfileShiftGear.Text = "0.5"
        Report = Calculate(Form)
        Assert.Contains("External Helical Gear, Helix Angle 30", Report)
        Assert.Equal(0.628, Row(Report, "Circular Pitch")(0))
        Assert.Equal(Math.Atan(Math.Tan(Math.PI / 9) / Math.Cos(Math.PI / 6)) * 180 / Math.PI, Row(Report, "Normal Pressure angle operating")(0), 3)
        Assert.True(Row(Report, "Helix angle - Operating")(0) > 30)
        Assert.True(Row(Report, "100,000")(0) > 0)

        ' Internal and rack, metric again.
        Form.rbModule.Checked = True : Form.txtModule.Text = "5" : Form.rbSpur.Checked = True : Form.rbInternal.Checked = True
        Form.txtNrOfTeethGear.Text = "60" : Form.txtProfileShiftPinion.Text = "0" : Form.txtProfileShiftGear.Text = "0"
        Report = Calculate(Form)
        Assert.Contains("Internal Spur Gear", Report)
        Assert.True(Row(Report, "100,000")(0) > P)
        Form.rbRack.Checked = True
        Report = Calculate(Form)
        Assert.Equal("Rack", Report.Split(ControlChars.Lf).First(Function(L) L.StartsWith("Gear Teeth")).Split(" "c).Last().Trim())
    End Sub

    <Fact>
    Public Sub BevelPairsPrintTheirReport()
        StartInNewFolder()
        Dim Form As frmGearLife = SpurWindow()
        ' Straight bevel sized by its cone distance: m = 2 A sin(gear pitch angle) / z2.
        Form.rbBevel.Checked = True : Form.rbConeDist.Checked = True : Form.txtConeDist.Text = "100"
        Dim Report As String = Calculate(Form)
        Assert.Contains("Bevel Gear, Shaft Angle 90.000", Report)
        Assert.Equal(100, Row(Report, "Cone Distance")(0))
        Assert.Equal(2 * 100 * Math.Cos(Math.Atan(20 / 30.0)) / 30, Row(Report, "Normal Module")(0), 3)
        Assert.True(Row(Report, "100,000")(0) > 0)

        ' Spiral bevel sized by module: A = z1 m / (2 sin(pinion pitch angle)).
        Form.rbSpiralBevel.Checked = True : Form.rbModuleDP.Checked = True : Form.txtModule.Text = "5"
        Report = Calculate(Form)
        Assert.Contains("Spiral Bevel Gear, Shaft Angle 90.000, Spiral Angle 35.000", Report)
        Assert.Equal(20 * 5 / (2 * Math.Sin(Math.Atan(20 / 30.0))), Row(Report, "Cone Distance")(0), 3)
        Assert.True(Row(Report, "100,000")(1) > 0)

        ' A cone distance in inches stays in inches.
        Form.rbDP.Checked = True : Form.rbConeDist.Checked = True : Form.txtConeDist.Text = "4" : Form.rbFailRate1000.Checked = True
        Report = Calculate(Form)
        Assert.Equal(1.25, Row(Report, "YZ (KR) - Reliability factor 19")(0))
        Assert.Equal(4, Row(Report, "Cone Distance")(0))
        Assert.Equal(30 / (2 * 4 * Math.Cos(Math.Atan(20 / 30.0))), Row(Report, "Normal Diametral Pitch")(0), 3)
    End Sub

    <Fact>
    Public Sub OptionsChangeTheResult()
        StartInNewFolder()
        Dim Form As frmGearLife = SpurWindow()
        Form.txtHoursOfLife.Text = "10,000"
        Dim Report As String = Calculate(Form)
        Dim Base As Double() = Row(Report, "10,000")
        Assert.True(Row(Report, "2,000")(0) > Base(0))

        ' Five lives as Options > Hours of Life sets them are kept.
        ProjectParameters.Hours = {8000, 4000, 2000, 1000, 500} : Form.txtHoursOfLife.Text = "8,000"
        Assert.True(Row(Calculate(Form), "500")(0) > Base(0))
        Form.txtHoursOfLife.Text = "10000"

        Form.rbFailRate1000.Checked = True
        Report = Calculate(Form)
        Assert.Contains("B-0.1 Load/Life values - Very conservative", Report)
        Near(Base(0) / 1.25 ^ 2, Row(Report, "10,000")(0))
        Near(Base(1) / 1.25, Row(Report, "10,000")(1))

        Form.rbSFWindT.Checked = True
        Report = Calculate(Form)
        Assert.Equal(1.56, Row(Report, "Safety Factor Bending")(0))
        Near(Base(1) / 1.56, Row(Report, "10,000")(1))
        Form.rbSFSpecial.Checked = True : Form.txtSafeSpecial_Bending.Text = "2.25"
        Near(Base(0) / 2.25, Row(Calculate(Form), "10,000")(0))

        Form.chkIdlerPinion.Checked = True
        Report = Calculate(Form)
        Assert.Contains("Pinion is reverse loaded", Report)
        Near(Base(1) * 0.7, Row(Report, "10,000")(1))
        Form.chkIdlerPinion.Checked = False

        Form.chkCrowned.Checked = False
        Assert.True(Row(Calculate(Form), "10,000")(0) < Base(0))
        Form.chkCrowned.Checked = True
        Form.cmbQuality.SelectedIndex = 6
        Assert.True(Row(Calculate(Form), "10,000")(0) < Base(0))

        ' English torque in in lbf or ft lbf.
        Form.rbDP.Checked = True
        Report = Calculate(Form)
        Dim InLbf As Double = Row(Report.Substring(Report.IndexOf("Torque [In Lbf]")), "10,000")(0)
        Form.FtLbfToolStripMenuItem.PerformClick()
        Report = Calculate(Form)
        Assert.InRange(Row(Report.Substring(Report.IndexOf("Torque [Ft Lbf]")), "10,000")(0), InLbf / 12 - 0.1, InLbf / 12 + 0.1)

        ' Input mistakes get the code's messages (answered quietly here) and no report.
        Form.txtNrOfTeethPinion.Text = "5"
        Assert.Equal("", Calculate(Form))
        Form.txtNrOfTeethPinion.Text = "20" : Form.txtSpeed.Text = "fast"
        Assert.Equal("", Calculate(Form))
    End Sub

    ''' <summary>A spur pair rates the same alone and after a bevel pair (size factor).</summary>
    <Fact>
    Public Sub SpurAfterBevelRatesAsAlone()
        StartInNewFolder()
        Dim Form As frmGearLife = SpurWindow()
        Dim Alone As Double() = Row(Calculate(Form), "100,000")
        Form.rbBevel.Checked = True : Form.rbModuleDP.Checked = True
        Calculate(Form)
        Form.rbSpur.Checked = True
        Assert.Equal(Alone, Row(Calculate(Form), "100,000"))
    End Sub

    ''' <summary>Samples > Sample 1, opened after a 30,000 h run, rates the sample's own five lives.</summary>
    <Fact>
    Public Sub SampleLivesAreRated()
        StartInNewFolder()
        Dim Form As frmGearLife = SpurWindow()
        Form.txtHoursOfLife.Text = "30,000"
        Calculate(Form)
        Answering(AddressOf Form.Sample01ToolStripMenuItem.PerformClick)
        Assert.Equal("100,000", Form.txtHoursOfLife.Text)
        Dim Report As String = Calculate(Form)
        Assert.True(Row(Report, "100,000")(0) > 0)
        Assert.True(Row(Report, "5,000")(0) > 0)
    End Sub

    ''' <summary>
    ''' Helical pairs with an axial contact ratio of 1 (b sin 30 deg = pi m): equal teeth get equal
    ''' bending factors J, and the gear of 26/135 keeps a J below 1.
    ''' </summary>
    <Fact>
    Public Sub NarrowHelicalGearTakesItsOwnLoadPoint()
        StartInNewFolder()
        Dim Form As frmGearLife = SpurWindow()
        Form.rbHelical.Checked = True : Form.txtHelixAngleDeg.Text = "30" : Form.txtPressureAngleDeg.Text = "14.5"
        Form.txtModule.Text = "2" : Form.txtFaceWidth.Text = "12.566" : Form.txtNrOfTeethPinion.Text = "26" : Form.txtNrOfTeethGear.Text = "26"
        Dim J As Double() = Row(Calculate(Form), "YJ - Geometry Factor - bending 6.2")
        Assert.Equal(J(0), J(1))
        Form.txtNrOfTeethGear.Text = "135"
        J = Row(Calculate(Form), "YJ - Geometry Factor - bending 6.2")
        Assert.InRange(J(1), J(0), 1)
    End Sub

    <Fact>
    Public Sub FileMenuKeepsTheLastRun()
        Dim Folder As String = StartInNewFolder()
        Dim Form As frmGearLife = SpurWindow()
        Form.rbSpiralBevel.Checked = True : Form.txtNrOfTeethPinion.Text = "17" : Form.txtShaftAngDeg.Text = "80"
        Form.btnCancel.PerformClick()
        Dim Saved As String = File.ReadAllText(Folder & "LastAnalysisRun.txt")

        Dim Again As New frmGearLife
        Again.Show()
        Assert.True(Again.rbSpiralBevel.Checked)
        Assert.Equal("17", Again.txtNrOfTeethPinion.Text)
        Assert.Equal("80", Again.txtShaftAngDeg.Text)
        Assert.Equal(1, Again.cmbMaterialGear.SelectedIndex)
        Assert.Equal("100,000", Again.txtHoursOfLife.Text)
        Again.ExitToolStripMenuItem.PerformClick()
        Assert.True(Again.IsDisposed)
        Assert.Equal(Saved, File.ReadAllText(Folder & "LastAnalysisRun.txt"))
    End Sub

    ''' <summary>
    ''' The file Gear Design's Transfer writes as DataFolder &amp; "LastAnalysisRun.txt" (its layout:
    ''' sizing by module/DP, standard tip radii, lives halving from the design life).
    ''' </summary>
    <Fact>
    Public Sub TransferredPairLoadsAndCalculates()
        Dim Folder As String = StartInNewFolder()
        Dim Records As String = """InputDataForGearAnalysis""|""Me""|""Job""|#FALSE#|#TRUE#|#TRUE#|#FALSE#|#TRUE#|#FALSE#|" &
            "#FALSE#|#TRUE#|#FALSE#|#FALSE#|#TRUE#|#FALSE#|#FALSE#|#TRUE#|#FALSE#|#FALSE#|#TRUE#|#FALSE#|#TRUE#|#FALSE#|" &
            "11|11|#FALSE#|""21""|""64""|""0.0""|""0.0""|""40.0""|""4""|""6.35""|""1500""|""20""|""0""|""0.0""|""""|""""|" &
            """0.0""|""20""|""0""|""0.0""|""20""|""50""|#FALSE#|#FALSE#|""1.0""|""""|""""|""""|3|""1.00""|""0""|""0""|" &
            "#TRUE#|#FALSE#|#FALSE#|#FALSE#|20000|10000|5000|2500|1250|"" ""|"" ""|#TRUE#|#TRUE#|#TRUE#|70|71|72"
        File.WriteAllText(Folder & "LastAnalysisRun.txt", Records.Replace("|", vbCrLf) & vbCrLf)
        Dim Form As New frmGearLife
        Form.Show()
        Assert.True(Form.rbHelical.Checked)
        Assert.Equal(11, Form.cmbMaterialPinion.SelectedIndex)
        Assert.Equal("20,000", Form.txtHoursOfLife.Text)
        Dim Report As String = Calculate(Form)
        Assert.Contains("External Helical Gear, Helix Angle 20", Report)
        Assert.Equal(4, Row(Report, "Normal Module")(0))
        For Each Life As String In {"20,000", "10,000", "5,000", "2,500", "1,250"}
            Assert.True(Row(Report, Life)(0) > 0)
        Next
    End Sub

    ''' <summary>
    ''' The three table jobs of the GenIJ switch. The Int/Ext table goes to C:\Evneto\Temp, which
    ''' Mono maps below the working folder.
    ''' </summary>
    <Fact>
    Public Sub TablesWriteRealValues()
        Dim Folder As String = StartInNewFolder()
        Dim OldIJ As String = ProjectParameters.FilePathIJ
        Dim OldDirectory As String = Environment.CurrentDirectory
        ProjectParameters.FilePathIJ = Folder & "IJ.txt"
        Environment.CurrentDirectory = Folder
        Directory.CreateDirectory(Path.Combine("C:", "Evneto", "Temp"))
        ProjectParameters.GenIJ = True
        Try
            Dim Form As New frmGearLife
            Form.Show()
            Assert.True(Form.gbTest.Visible)
            Form.cmbMaterialPinion.SelectedIndex = 1 : Form.cmbMaterialGear.SelectedIndex = 1
            Form.btmIntExtTest.PerformClick()
            Dim EI As String() = File.ReadAllLines(Directory.GetFiles(Path.Combine("C:", "Evneto", "Temp"), "EI_Test_*")(0))
            Assert.Equal(1, EI.Count(Function(L) L.EndsWith("Mesh,ZI")))
            Assert.Equal(36, EI.Count(Function(L) (L.StartsWith("External,") Or L.StartsWith("Internal,")) AndAlso Val(L.Substring(9)) > 0))

            Form.btnCylIJTest.PerformClick()
            Form.BevelIJTest.PerformClick()
            Dim Table As String = File.ReadAllText(Folder & "IJ.txt")
            ' Spur 20 deg, 21/35 teeth, no shift: I and J near the standard's tables.
            Assert.Equal({0.091, 0.34, 0.37}, Row(Table, "20.0    0   0.00   0.00  H  21  35"))
            ' Straight bevel 20 deg, 90 deg shaft, 20/40 teeth: I about 0.08, J about 0.26 and 0.21.
            Dim Bevel As Double() = Row(Table.Substring(Table.IndexOf("Shaft Angle 90")), "0.500  20.0    0   20  40")
            Assert.Equal({0.084, 0.263, 0.206}, Bevel.Take(3).ToArray())
        Finally
            ProjectParameters.GenIJ = False
            Environment.CurrentDirectory = OldDirectory
            ProjectParameters.FilePathIJ = OldIJ
        End Try
    End Sub

    ''' <summary>Regression mode on an analysis file the window saved itself.</summary>
    <Fact>
    Public Sub RegressionModeWritesTheOutputFile()
        Dim Folder As String = StartInNewFolder()
        SpurWindow().btnCancel.PerformClick()
        Directory.CreateDirectory(Folder & "Input")
        Directory.CreateDirectory(Folder & "Output")
        File.Copy(Folder & "LastAnalysisRun.txt", Path.Combine(Folder & "Input", "spur.txt"))
        Dim Form As New frmGearLife
        Dim Output As String = Regression(Path.Combine(Folder & "Input", "spur.txt"), AddressOf Form.Show)
        Assert.True(Form.IsDisposed)
        Assert.StartsWith("""InputDataForGearAnalysis", Output)
        Assert.Contains("Circular Pitch   .  .  .  .  .  .  .  .  .  .    15.708 mm", Output)
        Assert.Contains("""B-1 Load/Life values""", Output)
    End Sub
End Class
