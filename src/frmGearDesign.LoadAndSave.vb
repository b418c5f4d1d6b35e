' Sets up the gear design form, moves its inputs to and from a text file, and shows the input
' groups that suit the chosen gear type. On load it reads the material count from the registry,
' fills the material list and offers gear types according to ProjectParameters.TypeCode. It then
' either runs a regression pass (read an input file, calculate, save the inputs, append the print
' file, close) or restores the inputs kept in the SaveForNext file. ReadSavedData and SaveData
' share one positional record order, so a field added to one must go in at the same place in the
' other. FileDataName is shared: Open and Save set it, and Exit saves to it without asking when it
' is not empty.
Imports GearDesignAnalysisDimensions.SharedSubroutines
Imports Microsoft.Win32
Partial Public Class frmGearDesign
    Inherits System.Windows.Forms.Form

    Private Sub frmGearDesign_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gbTemporary.Visible = False
        rbBevel.Visible = True
        rbSpiralBevel.Visible = True
        txtPressureAngleMin.Text = "0"
        txtPressureAngleMin.Visible = False
        txtPressureAngleSec.Text = "0"
        txtPressureAngleSec.Visible = False
        lblPAMin.Visible = False
        lblPASec.Visible = False
        gbxResults.Visible = False
        rbMetric.Checked = True

        Dim DesignFolder As String
        Dim NrMaterialsInFile As Integer
        ' The key must exist under the current user, because GetValue is called on the returned
        ' key; a missing NrMaterialsInFile value gives -1.
        Dim hDesign As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\EvneTo", True)
        NrMaterialsInFile = hDesign.GetValue("NrMaterialsInFile", -1)
        hDesign.Close()
        ProjectParameters.NrOfMaterials = NrMaterialsInFile
        rbMetric.Checked = True

        ' DataFolder is joined without a separator, so it must end with one for Design to be a
        ' subfolder.
        DesignFolder = ProjectParameters.DataFolder & "Design"

        SaveFileDialog1.InitialDirectory = DesignFolder
        OpenFileDialog1.InitialDirectory = DesignFolder

        With cboMaterial
            ' The bound is inclusive, so a count of 5 adds entries 0 through 5, six in all, and
            ' the -1 default adds none; MaterialData must hold index NrOfMaterials.
            For Search As Integer = 0 To ProjectParameters.NrOfMaterials
                With ProjectParameters.MaterialData(Search)
                    Dim MaterialEntry As String = .Name & " " & .HeatTreat
                    cboMaterial.Items.Add(MaterialEntry)
                End With
            Next Search
            .SelectedIndex = -1
        End With
        lblDesignVersion.Text = "Version 2016-05-26"
        rbEitherModuleOrDP.Visible = False

        ' When the Design folder is missing, the gear type setup and both the regression and
        ' restore paths below are skipped.
        If My.Computer.FileSystem.DirectoryExists(DesignFolder) Then
            OpenFileDialog1.InitialDirectory = DesignFolder
        Else
            Exit Sub
        End If
        ' A code other than BEV, CYL or STD leaves the radio buttons as they were, with both bevel
        ' options visible from the top of this method.
        Select Case ProjectParameters.TypeCode
            Case "BEV"
                rbBevel.Enabled = True
                rbBevel.Visible = True
                rbSpiralBevel.Enabled = True
                rbSpiralBevel.Visible = True
                ' Checking bevel and then spiral bevel runs each CheckedChanged handler in turn;
                ' spiral bevel is checked last, so its layout is the one left on screen.
                rbBevel.Checked = True
                rbSpur.Enabled = False
                rbSpur.Visible = False
                rbHelical.Enabled = False
                rbHelical.Visible = False
                rbSpiralBevel.Checked = True
            Case "CYL"
                rbSpur.Enabled = True
                rbSpur.Visible = True
                rbHelical.Enabled = True
                rbHelical.Visible = True
                rbSpur.Checked = True
                rbBevel.Enabled = False
                rbBevel.Visible = False
                rbSpiralBevel.Enabled = False
                rbSpiralBevel.Visible = False
            Case "STD"
                rbSpur.Enabled = True
                rbSpur.Visible = True
                rbHelical.Enabled = True
                rbHelical.Visible = True
                rbSpur.Checked = True
                rbBevel.Enabled = True
                rbBevel.Visible = True
                rbSpiralBevel.Enabled = True
                rbSpiralBevel.Visible = True
        End Select

        If ProjectParameters.RegressionTest Then
            Dim FileNr As Integer
            FileNr = FreeFile()
            FileOpen(FileNr, ProjectParameters.RegressionFileDataInput, OpenMode.Input, OpenAccess.Read)
            Dim FileDataInput As String = ""
            Input(FileNr, FileDataInput)
            ' The first field must contain the header text; CompareMethod.Text makes the match
            ' ignore case, and InStr gives 0 when the text is absent.
            Dim x As Integer = InStr(FileDataInput, "InputDataForGearDesign", CompareMethod.Text)
            If x <= 0 Then
                msgboxA(ProjectParameters.RegressionFileDataInput & " is not a valid Design input file ", MsgBoxStyle.Critical, "Error")
                FileClose(FileNr)
                Exit Sub
            End If
            ProjectParameters.ConvertUnits = False
            ' ReadSavedData reads the remaining records and closes FileNr itself.
            ReadSavedData(FileNr)
            ProjectParameters.ConvertUnits = True
            FileClose(FileNr)
            txtName.Text = " GearAnalysis" & ProjectParameters.CurrentDate & ".txt"
            ' The calculate handler is called with a Nothing event argument, so it must not use e.
            btnCalculate_Click(sender, Nothing)
            Dim SaveFileDataName As String = FileDataName
            ' Replace is case-sensitive and changes every "Input" in the path:
            ' Tests\Input\case1.txt becomes Tests\Output\case1.txt, then, for release version V,
            ' Tests\Output\R V case1.txt.
            Dim FileDataOutput As String = Replace(ProjectParameters.RegressionFileDataInput, "Input", "Output")
            FileDataOutput = Replace(FileDataOutput, "Output\", "Output\R " & ProjectParameters.ReleaseVersion & " ")
            ' The output file starts with the saved inputs, and the print file is appended after
            ' them.
            SaveData(FileDataOutput)
            Dim FileNrIn As Integer = FreeFile()
            FileOpen(FileNrIn, ProjectParameters.TempPrintFile, OpenMode.Input)
            Dim FileNrOut As Integer = FreeFile()
            FileOpen(FileNrOut, FileDataOutput, OpenMode.Append)
            Dim Record As String = Nothing
            ' Input splits on commas and strips quotes, while WriteLine writes each field quoted
            ' on its own line, so a print line holding commas comes out as several lines.
            While Not EOF(FileNrIn)
                Input(FileNrIn, Record)
                WriteLine(FileNrOut, Record)
            End While
            ' Puts back the name held before the calculation and save.
            FileDataName = SaveFileDataName
            FileClose(FileNrIn)
            FileClose(FileNrOut)
            Me.Close()
        Else
            Dim FileNr As Integer
            FileNr = FreeFile()
            ' If the header check fails or reading throws, the method exits with FileDataName
            ' still naming this file, so Exit then saves over it; on success the name is cleared
            ' below.
            FileDataName = ProjectParameters.DataFolder & SaveForNext
            Try
                FileOpen(FileNr, FileDataName, OpenMode.Input, OpenAccess.Read)
                Dim FileDataInput As String = ""
                Input(FileNr, FileDataInput)
                Dim x As Integer = InStr(FileDataInput, "InputDataForGearDesign", CompareMethod.Text)
                If x <= 0 Then
                    FileClose(FileNr)
                    Exit Sub
                End If
                ReadSavedData(FileNr)
            Catch ex As Exception
                FileClose(FileNr)
                Exit Sub
            End Try

            ' Rebuilds the quality list for the restored unit system, keeping the restored index
            ' where it fits.
            SetQualityListLife()
            rbSFStandard.Checked = True
            ' With the name cleared, Exit does not save until Save sets a name or Open loads a
            ' file.
            FileDataName = ""
            SetBackgroundColors()
        End If
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles OpenToolStripMenuItem.Click
        Dim FileDataInput As String
        If FileDataName = "" Then
            FileDataName = ProjectParameters.CurrentDate & " GearDesign.txt"
        End If
        OpenFileDialog1.Title = "Select Gear Design Input data"
        OpenFileDialog1.FileName = FileDataName
        OpenFileDialog1.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        If Not (OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then Exit Sub
        FileDataName = OpenFileDialog1.FileName
        Dim FileNr As Integer
        FileNr = FreeFile()
        Try
            FileOpen(FileNr, FileDataName, OpenMode.Input, OpenAccess.Read)
            FileDataInput = ""
            Input(FileNr, FileDataInput)
        Catch ex As Exception
            ' An empty or unreadable file fails the check below, which closes it.
        End Try
        Dim x As Integer = InStr(FileDataInput, "InputDataForGearDesign", CompareMethod.Text)
        If x <= 0 Then
            msgboxA(FileDataName & " is not a valid input file for gear design", MsgBoxStyle.Critical, "Data Check")
            FileClose(FileNr)
            Exit Sub
        End If
        ' Reading errors are handled inside ReadSavedData, which also closes the file.
        ReadSavedData(FileNr)
    End Sub

    ''' <summary>
    ''' Reads the records after the header from an open file into the controls, in the order
    ''' SaveData writes them, then closes fileNr. Input assigns through the control properties, so
    ''' each Checked value fires its CheckedChanged handler as it is read.
    ''' </summary>
    Private Sub ReadSavedData(ByVal fileNr As Integer)
        Dim UnusedLoadOption As Boolean = False
        Dim FileDataInput As String = ""
        ' These defaults remain if the read fails before the unit and gear type fields.
        rbSpur.Checked = True
        rbCalculateCD.Checked = True
        Try
            ' Makes rbSpur's handler skip its layout while values are read; the other gear type
            ' handlers do not check this flag.
            RestoreDesignScreen = True

            ' InputDataForGearDesign
            Input(fileNr, rbEnglish.Checked)
            Input(fileNr, rbMetric.Checked)
            Input(fileNr, rbSpur.Checked)
            Input(fileNr, rbHelical.Checked)
            Input(fileNr, rbBevel.Checked)
            Input(fileNr, rbSpiralBevel.Checked)
            Input(fileNr, rbCalculateCD.Checked)
            Input(fileNr, rbSpecifyCD.Checked)
            Input(fileNr, rbStandardModule.Checked)
            Input(fileNr, rbStandardDP.Checked)
            Input(fileNr, rbEitherModuleOrDP.Checked)
            Input(fileNr, rbSpecialModule.Checked)
            Input(fileNr, rbSpecialDP.Checked)
            ' An index outside the list's range throws and ends the read here; fields already read
            ' keep their new values and later ones stay as they were.
            Input(fileNr, cboMaterial.SelectedIndex)
            Input(fileNr, cmbQuality.SelectedIndex)
            Input(fileNr, rbSFStandard.Checked)
            Input(fileNr, rbSFWindT.Checked)
            Input(fileNr, rbSFSpecial.Checked)
            ' The two load option records are read into a discard so the later fields stay at
            ' their positions.
            Input(fileNr, UnusedLoadOption)	' rbGearLoadData
            Input(fileNr, UnusedLoadOption)	' rbComputedLoadData
            Input(fileNr, gbxPower.Text)
            Input(fileNr, txtFaceWidth.Text)
            Input(fileNr, txtHelixAngleDeg.Text)
            Input(fileNr, txtHelixAngleMin.Text)
            Input(fileNr, txtLife.Text)

            Input(fileNr, txtCalculationID.Text)
            Input(fileNr, txtSpecialModule.Text)
            Input(fileNr, txtPower.Text)
            Input(fileNr, txtPressureAngleDeg.Text)

            Input(fileNr, txtRatio.Text)
            Input(fileNr, txtName.Text)
            Input(fileNr, txtShaftAngDeg.Text)
            Input(fileNr, txtShaftAngMin.Text)
            Input(fileNr, txtSpeed.Text)
            ' The special module field is read a second time; SaveData writes the same text in
            ' both places, so this later read gives the same value.
            Input(fileNr, txtSpecialModule.Text)
            Input(fileNr, txtSpecialDP.Text)

            Input(fileNr, txtCenterDistance.Text)
            Input(fileNr, txtSf_Bending.Text)

            FileClose(fileNr)
        Catch ex As Exception
            ' A read error is shown only when tracing is on; otherwise the partly read inputs are
            ' kept without notice.
            If ProjectParameters.DTrace Then msgboxA("Internal Error reading file " & FileDataName & vbCrLf & ex.Message, MsgBoxStyle.Information, "Trace Informaton")
            FileClose(fileNr)
        End Try
        RestoreDesignScreen = False
        ' Re-checks the stored unit so its CheckedChanged handling runs now that
        ' RestoreDesignScreen is False; when both buttons share a group, an inch file runs only
        ' this block and a metric file only the next.
        If rbEnglish.Checked Then
            rbMetric.Checked = True
            rbEnglish.Checked = True
        End If
        If rbMetric.Checked Then
            rbEnglish.Checked = True
            rbMetric.Checked = True
        End If

        SetBackgroundColors()
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
         Handles SaveToolStripMenuItem.Click
        SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        ' The default name is set only the first time; later saves suggest the last chosen file,
        ' which Exit then reuses.
        If SaveFileDialog1.FileName = "" Then
            SaveFileDialog1.FileName = ProjectParameters.CurrentDate & " GearDesign.txt"
        End If
        SaveFileDialog1.Title = "Save Gear Design data"
        If Not (SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then Exit Sub
        FileDataName = SaveFileDialog1.FileName
        SaveData(FileDataName)
    End Sub

    ''' <summary>
    ''' The parameter shadows the FileDataName field, so saving never changes the current name;
    ''' OpenMode.Output replaces an existing file.
    ''' </summary>
    Private Sub SaveData(ByVal FileDataName As String)
        Dim UnusedLoadOption As Boolean = False
        Dim FileNr As Integer = FreeFile()
        FileOpen(FileNr, FileDataName, OpenMode.Output, OpenAccess.Write)

        ' InputDataForGearDesign
        WriteLine(FileNr, "InputDataForGearDesign " & ProjectParameters.ReleaseVersion)
        ' Each record's position is what ReadSavedData relies on; of the header, only the
        ' "InputDataForGearDesign" text is checked on load.
        WriteLine(FileNr, rbEnglish.Checked)
        WriteLine(FileNr, rbMetric.Checked)
        Writeline(FileNr, rbSpur.Checked)
        Writeline(FileNr, rbHelical.Checked)
        Writeline(FileNr, rbBevel.Checked)
        Writeline(FileNr, rbSpiralBevel.Checked)
        WriteLine(FileNr, rbCalculateCD.Checked)
        WriteLine(FileNr, rbSpecifyCD.Checked)
        Writeline(FileNr, rbStandardModule.Checked)
        Writeline(FileNr, rbStandardDP.Checked)
        WriteLine(FileNr, rbEitherModuleOrDP.Checked)
        Writeline(FileNr, rbSpecialModule.Checked)
        Writeline(FileNr, rbSpecialDP.Checked)
        WriteLine(FileNr, cboMaterial.SelectedIndex)
        WriteLine(FileNr, cmbQuality.SelectedIndex)
        WriteLine(FileNr, rbSFStandard.Checked)
        WriteLine(FileNr, rbSFWindT.Checked)
        WriteLine(FileNr, rbSFSpecial.Checked)
        ' Two False records keep the load option positions filled for ReadSavedData.
        WriteLine(FileNr, UnusedLoadOption)   '   rbGearLoadData
        WriteLine(FileNr, UnusedLoadOption)   '   rbComputedLoadData
        WriteLine(FileNr, gbxPower.Text)
        WriteLine(FileNr, txtFaceWidth.Text)
        WriteLine(FileNr, txtHelixAngleDeg.Text)
        WriteLine(FileNr, txtHelixAngleMin.Text)
        WriteLine(FileNr, txtLife.Text)
        WriteLine(FileNr, txtCalculationID.Text)
        WriteLine(FileNr, txtSpecialModule.Text)
        WriteLine(FileNr, txtPower.Text)
        WriteLine(FileNr, txtPressureAngleDeg.Text)
        WriteLine(FileNr, txtRatio.Text)
        WriteLine(FileNr, txtName.Text)
        WriteLine(FileNr, txtShaftAngDeg.Text)
        WriteLine(FileNr, txtShaftAngMin.Text)
        WriteLine(FileNr, txtSpeed.Text)
        WriteLine(FileNr, txtSpecialModule.Text)
        WriteLine(FileNr, txtSpecialDP.Text)

        WriteLine(FileNr, txtCenterDistance.Text)
        WriteLine(FileNr, txtSf_Bending.Text)

        ' Six trailing records are written, but ReadSavedData stops after the 38 values before
        ' them, so they are ignored on load.
        WriteLine(FileNr, "40")
        WriteLine(FileNr, "41")
        WriteLine(FileNr, "42")
        WriteLine(FileNr, "43")
        WriteLine(FileNr, "44")
        WriteLine(FileNr, "45")

        FileClose(FileNr)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles ExitToolStripMenuItem.Click
        ' This saves to the current name without a dialog, when there is one.
        If FileDataName <> "" Then SaveData(FileDataName)
        Me.Close()
    End Sub

    Private Sub SetQualityListLife()
        ' Keeps the selection by position across unit systems: index 3 is ISO 5 in metric and AGMA
        ' Q12 in inch.
        Dim tmpSelect As Int32 = cmbQuality.SelectedIndex
        Dim StrListQualityInch = {"AGMA Q15", "AGMA Q14", "AGMA Q13", "AGMA Q12", "AGMA Q11", "AGMA Q10", "AGMA Q 9", "AGMA Q 8"}
        Dim StrListQualityISO = {"ISO 2", "ISO 3", "ISO 4", "ISO 5", "ISO 6", "ISO 7", "ISO 8", "ISO 9"}
        cmbQuality.Items.Clear()
        If rbMetric.Checked Then
            cmbQuality.Items.AddRange(StrListQualityISO)
        Else
            cmbQuality.Items.AddRange(StrListQualityInch)
        End If
        ' Clamps to the eight entries: a previous index of -1 gives 0, and 9 gives 7.
        cmbQuality.SelectedIndex = Math.Max(0, Math.Min(tmpSelect, cmbQuality.Items.Count - 1))
    End Sub
    Private Sub rbSpur_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles rbSpur.CheckedChanged
        ' Acts only when spur becomes checked outside a file restore; each gear type handler sets
        ' every panel itself, so the button being unchecked needs no handling.
        If rbSpur.Checked And Not RestoreDesignScreen Then

            ProjectParameters.GearType = Spur	' Cylindrical gear
            gbxHelixAng.Visible = False
            gbxShaftAng.Visible = False
            gbCylindricalData.Visible = True
            gbLoading.Visible = True
            rbHPSTC.Checked = True		'  Tabulated Loading has been removed
            rbCalculateCD.Visible = True
            rbSpecifyCD.Visible = True
            lblInstruction01.Visible = True
            gbCylindricalData.Visible = True
            gbxFaceWidth.Visible = True
            gbUnits.Visible = False
        End If
    End Sub

    Private Sub rbHelical_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles rbHelical.CheckedChanged
        ' The group is retitled here because spiral bevel reuses it for the spiral angle.
        If rbHelical.Checked Then

            ProjectParameters.GearType = Helical	' Cylindrical gear
            gbxHelixAng.Visible = True
            gbxShaftAng.Visible = False
            gbCylindricalData.Visible = True
            gbxHelixAng.Text = "Helix Angle"
            gbLoading.Visible = False
            rbCalculateCD.Visible = True
            rbSpecifyCD.Visible = True
            lblInstruction01.Visible = True
            gbCylindricalData.Visible = True
            gbxFaceWidth.Visible = True
            gbUnits.Visible = False
        End If
    End Sub

    Private Sub rbBevel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles rbBevel.CheckedChanged
        ' Bevel gears hide the cylindrical groups; clearing txtCenterDistance means a later save
        ' writes it empty.
        If rbBevel.Checked Then
            ProjectParameters.GearType = Bevel	' Bevel gear
            gbxHelixAng.Visible = False
            gbxShaftAng.Visible = True
            gbLoading.Visible = False
            rbCalculateCD.Visible = False
            rbSpecifyCD.Visible = False
            txtCenterDistance.Text = ""
            lblInstruction01.Visible = False
            gbxFaceWidth.Visible = False
            gbCylindricalData.Visible = False
            gbUnits.Visible = True
        End If
    End Sub

    Private Sub rbSpiralBevel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles rbSpiralBevel.CheckedChanged
        If rbSpiralBevel.Checked Then
            ' The spiral angle goes into the helix angle fields, so it is saved and read in their
            ' record positions.
            ProjectParameters.GearType = SpiralBevel
            gbxHelixAng.Visible = True
            gbxShaftAng.Visible = True
            gbxHelixAng.Text = "Spiral Angle"
            gbLoading.Visible = False
            rbCalculateCD.Visible = False
            rbSpecifyCD.Visible = False
            txtCenterDistance.Text = ""
            lblInstruction01.Visible = False
            gbxFaceWidth.Visible = False
            gbCylindricalData.Visible = False
            gbUnits.Visible = True
        End If
    End Sub
End Class
