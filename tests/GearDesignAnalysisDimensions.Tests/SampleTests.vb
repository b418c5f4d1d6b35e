''' <summary>
''' The sample inputs shipped in "Sample Input" (copied beside the exe and these tests) load and
''' calculate through each window's regression mode, which reads a file without dialogs.
''' </summary>
Public Class SampleTests
    ''' <summary>Runs a window on a copy of a shipped sample; returns the Output file it wrote.</summary>
    Private Function RunSample(Sample As String, Open As Action) As String
        Directory.CreateDirectory(DataFolder & "Input")
        Directory.CreateDirectory(DataFolder & "Output")
        Dim InputFile As String = Path.Combine(DataFolder & "Input", Sample)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Sample Input", Sample), InputFile, True)
        Return Regression(InputFile, Open)
    End Function

    <Fact>
    Public Sub GearDesignSamplesLoadAndCalculate()
        StartInNewFolder()
        For Each Sample In {({"01", "Spur"}), ({"02", "Helical"}), ({"03", "Spiral Bevel"})}
            Dim Output As String = RunSample("Sample-Design" & Sample(0) & ".txt", Sub() Call New frmGearDesign().Show())
            Assert.Contains("Gear Type is " & Sample(1) & """", Output)
            Assert.Contains("Ratio - Actual", Output)
        Next
    End Sub

    <Fact>
    Public Sub GearLifeSamplesLoadAndCalculate()
        StartInNewFolder()
        For Each Sample In {({"01", "External Spur Gear"}), ({"02", "External Helical Gear"}), ({"03", "Spiral Bevel Gear"})}
            Dim Output As String = RunSample("Sample-Analysis" & Sample(0) & ".txt", Sub() Call New frmGearLife().Show())
            Assert.Contains("""" & Sample(1), Output)
            Assert.Contains("B-1 Load/Life values", Output)
        Next
    End Sub

    <Fact>
    Public Sub GearDimensionsSamplesLoadAndCalculate()
        StartInNewFolder()
        For Each Sample In {({"01", "* External Gear * G-3047 (ISO) Module", "Ctr. Dist  100.151"}),
                            ({"02", "* Internal Gear * R-1084 AGMA Diametral Pitch Helical", "Ctr. Dist   3.1058"}),
                            ({"03", "* Rack * R-2500 (DIN) Module Spur Rack", "Rack Pitch Line  22.000"})}
            Dim Output As String = RunSample("Sample-Dimension" & Sample(0) & ".txt", Sub() Call New frmGearDimensions().Show())
            Assert.Contains(Sample(1), Output)
            Assert.Contains(Sample(2), Output)
        Next
    End Sub
End Class
