' Sets up the gear life form and restores its inputs from a text file whose first field must
' contain "InputDataForGearAnalysis". On load it takes the material count from the current user's
' registry, fills both material lists, sets default module, DP and hours, and shows the gear-type
' choices that TypeCode allows. In regression mode it reads RegressionFileDataInput, runs the
' calculation, writes inputs plus report to an output file and closes the form. Otherwise it
' quietly restores the SaveForNext file. Open and Load both check the marker and then hand the
' open file number to ReadSavedData, which reads fields in a fixed order and closes the file.
Imports System.Math
Imports System.IO
Imports Microsoft.Win32

Partial Public Class frmGearLife
    Inherits System.Windows.Forms.Form

    Private Sub frmGearLife_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersionAnalysis.Text = "Version 2016-04-28"
        Dim RegKey As RegistryKey
        Dim DataFolder As String
        Dim DataFileNumberOfMaterials As Integer
        RegKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\EvneTo", True)
        ' A missing NrMaterialsInFile value yields -1. The value is used as the last MaterialData
        ' index, not as a count.
        DataFileNumberOfMaterials =
                CInt(RegKey.GetValue("NrMaterialsInFile", -1))
        RegKey.Close()
        NrOfMaterials = DataFileNumberOfMaterials

        Dim j As Integer
        Dim MatName As String
        If GenIJ Then
            gbTest.Visible = True
            btnCalculate.Visible = False
        Else
            gbTest.Visible = False
            btnCalculate.Visible = True
        End If


        gbUnits.Visible = False
        gbSpecialFactors.Visible = False
        txtWholeDepthFactor.Text = ""
        txtToothThinning.Text = ""
        lblCD.Visible = False
        txtCD.Visible = False
        rbBevel.Visible = True
        rbSpiralBevel.Visible = True
        txtDPStub.Visible = False
        lblSlash.Visible = False

        DataFolder = ProjectParameters.DataFolder & "Analysis"
        SaveFileDialog1.InitialDirectory = DataFolder
        OpenFileDialog1.InitialDirectory = DataFolder
        ' The range is inclusive, so NrOfMaterials = 3 adds four entries (0..3). Each list
        ' position equals its MaterialData index, which is what lets ReadSavedData restore the
        ' choice by SelectedIndex. Name and HeatTreat are joined with no separator.
        For j = 0 To NrOfMaterials
            MatName = MaterialData(j).Name & MaterialData(j).HeatTreat
            cmbMaterialPinion.Items.Add(MatName)
            cmbMaterialGear.Items.Add(MatName)
        Next j
        cmbMaterialPinion.SelectedIndex = 0
        cmbMaterialGear.SelectedIndex = 0

        rbModule.Checked = True
        rbSpur.Checked = True
        txtModule.Text = "5"
        ' DP is 25.4 divided by the module. For module 5 this is 5.08, and "0.0##" shows it as
        ' "5.08".
        txtDP.Text = Format(25.4 / Value(txtModule.Text, ""), "0.0##")

        Dim i As Integer
        ' Only DefaultHours' bounds are used, so Hours must be at least as long. "#,##0." shows
        ' 20000 as "20,000".
        For i = 0 To DefaultHours.GetUpperBound(0)
            Hours(i) = DefaultHours(i)
        Next i
        txtHoursOfLife.Text = Format(Hours(0), "#,##0.")


        ' "BEV" offers only the bevel types and hides crowning, "CYL" offers only spur and helical
        ' with crowning on, and "STD" shows all four. Any other code leaves the visibility set
        ' above.
        Select Case TypeCode
            Case "BEV"
                rbBevel.Enabled = True
                rbBevel.Visible = True
                rbSpiralBevel.Enabled = True
                rbSpiralBevel.Visible = True
                rbSpiralBevel.Checked = True
                rbSpur.Enabled = False
                rbSpur.Visible = False
                rbHelical.Enabled = False
                rbHelical.Visible = False
                ' For bevel sets the gear finish check box is labelled "Ground".
                ChkShavedGear.Text = "Ground"
                ChkShavedGear.Text = "Ground"
                chkCrowned.Checked = False
                chkCrowned.Visible = False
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
                chkCrowned.Checked = True
                chkCrowned.Visible = True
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
                rbSpiralBevel.Checked = True
        End Select
        Dim fileinputnumber As Integer
        Dim Temp As String
        Dim Start As Integer
        Dim X As EventArgs
        Dim PrintFileName As String
        Dim PrintFileInputNR As Integer
        Dim PrintFileOutputNR As Integer
        Dim OldFileData As String
        ' Regression mode reads RegressionFileDataInput and recalculates. It writes the inputs plus
        ' the report to an output file, then closes the form without waiting for the user.
        If RegressionTest Then
            fileinputnumber =
                FreeFile()
            FileOpen(fileinputnumber, RegressionFileDataInput, OpenMode.Input, OpenAccess.Read)
            Temp = ""
            Input(fileinputnumber, Temp)
            ' The match is case-insensitive because of CompareMethod.Text. Any position above zero
            ' means the marker was found somewhere in the first field.
            Start = InStr(Temp, "InputDataForGearAnalysis", CompareMethod.Text)
            If Not Start > 0 Then
                msgboxA(RegressionFileDataInput & " is not a valid Analysis input file ", vbCritical, "Error", 0)
                FileClose(fileinputnumber)
                Exit Sub
            End If
            ReadSavedData(fileinputnumber, RegressionFileDataInput)
            FileClose(fileinputnumber)

            ' Nothing is passed for the EventArgs, so btnCalculate_Click must not read e.
            X = Nothing ' most code ignore EventArgs
            txtCalculationId.Text = " GearAnalysis" & CurrentDate
            btnCalculate_Click(sender, X)
            OldFileData = fileDataName
            ' Every "Input" in the path becomes "Output", and then the release tag goes after the
            ' folder. For example, "...\Input\a.txt" becomes "...\Output\R <ReleaseVersion>
            ' a.txt". Replace compares case-sensitively here.
            PrintFileName = Replace(RegressionFileDataInput, "Input", "Output")
            PrintFileName = Replace(PrintFileName, "Output\",
                                   "Output\" & "R " & ReleaseVersion & " ")
            ' SaveData writes the inputs first. The report is then appended to the same file,
            ' which is why Append mode is used below.
            SaveData(PrintFileName)

            PrintFileInputNR = FreeFile()
            FileOpen(PrintFileInputNR, TempPrintFile, OpenMode.Input)
            PrintFileOutputNR = FreeFile()
            FileOpen(PrintFileOutputNR, PrintFileName, OpenMode.Append)
            Temp = Nothing
            ' Input reads one delimited field at a time, and WriteLine puts each field on its own
            ' output line.
            Do Until EOF(PrintFileInputNR)
                Input(PrintFileInputNR, Temp)
                WriteLine(PrintFileOutputNR, Temp)
            Loop
            ' fileDataName is put back to its value from before SaveData.
            fileDataName = OldFileData
            FileClose(PrintFileInputNR)
            FileClose(PrintFileOutputNR)
            ' Closing here ends the regression case with no user interaction.
            Me.Close()

        Else
            ' With no Analysis folder, the form keeps the defaults set above.
            If Not My.Computer.FileSystem.DirectoryExists(DataFolder) Then
                Exit Sub
            End If
            OpenFileDialog1.InitialDirectory = DataFolder
            fileinputnumber =
                FreeFile()
            ' An unreadable or missing SaveForNext file is ignored silently and the defaults stay.
            fileDataName = ProjectParameters.DataFolder & SaveForNext
            Try
                FileOpen(fileinputnumber, fileDataName, OpenMode.Input, OpenAccess.Read)
            Catch ex As Exception
                Exit Sub
            End Try
            Temp = ""
            Input(fileinputnumber, Temp)
            Start = InStr(Temp, "InputDataForGearAnalysis", CompareMethod.Text)
            If Not Start > 0 Then
                FileClose(fileinputnumber)
                Exit Sub
            End If
            ReadSavedData(fileinputnumber, fileDataName)
            ' Clearing the name makes the Open dialog propose a fresh dated name instead of the
            ' restored file. ReadSavedData has already closed the file.
            fileDataName = ""
        End If

    End Sub
    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        Dim Temp As String
        Dim fileinputnumber As Integer
        Dim Start As Integer

        ' With no current file, the dialog suggests "<CurrentDate> GearAnalysis.txt".
        If fileDataName = "" Then
            fileDataName = CurrentDate & " GearAnalysis.txt"
        End If
        OpenFileDialog1.Title = "Select Load/Life Input data"
        OpenFileDialog1.FileName = fileDataName
        OpenFileDialog1.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            fileDataName = OpenFileDialog1.FileName
            fileinputnumber = FreeFile()
            Try
                ' On failure the name is cleared, so the next Open again proposes the dated
                ' default.
                FileOpen(fileinputnumber, fileDataName, OpenMode.Input, OpenAccess.Read)
            Catch ex As Exception
                msgboxA(fileDataName & " cannot be opened" & vbCrLf & ex.Message, vbCritical, "Data Check", 0)
                fileDataName = ""
                Exit Sub
            End Try
            Temp = ""
            Input(fileinputnumber, Temp)
            Start = InStr(Temp, "InputDataForGearAnalysis", CompareMethod.Text)
            ' A file without the marker is closed without reading any field.
            If Not Start > 0 Then
                msgboxA(fileDataName & " is not a valid input file for gear Life", vbCritical, "Data Check", 0)
                FileClose(fileinputnumber)
                Exit Sub
            End If
            ReadSavedData(fileinputnumber, fileDataName)
        End If

    End Sub
    ''' <summary>
    ''' The file must be open and positioned just after the marker field. The sequence of Input
    ''' calls is the record layout, so inserting, removing or reordering a line shifts every
    ''' following field. The file is closed on both the success and error paths.
    ''' </summary>
    Private Sub ReadSavedData(filenr As Integer, fileDataName As String)
        Dim ans As Boolean = False
        Dim ans1 As MsgBoxResult
        ' Spur is selected before restoring. A file that ends before the gear-type fields
        ' therefore leaves spur chosen.
        rbSpur.Checked = True
        Try
            ' The flag stays True during all reads and is cleared only after the unit labels and
            ' hours are set.
            RestoreAnalysisScreen = True
            Input(filenr, txtName.Text)
            Input(filenr, txtCalculationId.Text)
            Input(filenr, rbEnglish.Checked)
            Input(filenr, rbMetric.Checked)
            Input(filenr, rbModule.Checked)
            Input(filenr, rbDP.Checked)
            Input(filenr, rbExternal.Checked)
            Input(filenr, rbInternal.Checked)
            Input(filenr, rbSpur.Checked)
            Input(filenr, rbHelical.Checked)
            Input(filenr, rbBevel.Checked)
            Input(filenr, rbSpiralBevel.Checked)
            Input(filenr, rbTip.Checked)
            Input(filenr, rbHPSTC.Checked)
            Input(filenr, rbRack.Checked)
            Input(filenr, rbSFStandard.Checked)
            Input(filenr, rbSFWindT.Checked)
            Input(filenr, rbSFSpecial.Checked)
            Input(filenr, rbModuleDP.Checked)
            Input(filenr, rbConeDist.Checked)
            Input(filenr, chkStdTipRad.Checked)
            ' Reading into ans discards a field while keeping its position, so later fields stay
            ' aligned. The same is done for the two old HP values and for the measurement unit.
            Input(filenr, ans)      ' was SetCompMatNr - same variable
            ' This restores the list position, which depends on the material list order built in
            ' Load.
            Input(filenr, cmbMaterialPinion.SelectedIndex)
            Input(filenr, cmbMaterialGear.SelectedIndex)
            Input(filenr, chkShavedPinion.Checked)
            Input(filenr, txtNrOfTeethPinion.Text)
            Input(filenr, txtNrOfTeethGear.Text)
            Input(filenr, txtProfileShiftPinion.Text)
            Input(filenr, txtProfileShiftGear.Text)
            Input(filenr, txtFaceWidth.Text)
            Input(filenr, txtModule.Text)
            Input(filenr, txtDP.Text)
            Input(filenr, txtSpeed.Text)
            Input(filenr, txtHelixAngleDeg.Text)
            Input(filenr, txtHelixAngleMin.Text)
            Input(filenr, txtHelixAngleSec.Text)
            Input(filenr, txtShaftAngDeg.Text)
            Input(filenr, txtShaftAngMin.Text)
            Input(filenr, txtShaftAngSec.Text)
            Input(filenr, txtSpiralAngleDeg.Text)
            Input(filenr, txtSpiralAngleMin.Text)
            Input(filenr, txtSpiralAngleSec.Text)
            Input(filenr, txtPressureAngleDeg.Text)
            Input(filenr, txtPower.Text)
            Input(filenr, ans)  ' skip old HP.Text value
            Input(filenr, ans)  ' skip old HP.Text value
            Input(filenr, txtServiceFactorBend.Text)
            Input(filenr, txtCutterTipRadPinion.Text)
            Input(filenr, txtCutterTipRadGear.Text)
            Input(filenr, txtToothThinning.Text)
            Input(filenr, cmbQuality.SelectedIndex)
            Input(filenr, txtSafeSpecial_Bending.Text)
            Input(filenr, txtPressureAngleMin.Text)
            Input(filenr, txtPressureAngleSec.Text)
            Input(filenr, InLbfToolStripMenuItem.Checked)
            Input(filenr, FtLbfToolStripMenuItem.Checked)
            Input(filenr, NMToolStripMenuItem.Checked)
            Input(filenr, ans) ' dont overwrite MeasurementUnit string
            ' Five life-hour values are stored, and only Hours(0) is shown in the text box.
            Input(filenr, Hours(0))
            Input(filenr, Hours(1))
            Input(filenr, Hours(2))
            Input(filenr, Hours(3))
            Input(filenr, Hours(4))
            Input(filenr, txtDPStub.Text)
            Input(filenr, txtConeDist.Text)
            Input(filenr, chkCrowned.Checked)
            Input(filenr, rbPinSpiralLH.Checked)
            Input(filenr, rbPinRotationCW.Checked)
            FileClose(filenr)

        Catch ex As Exception
            ' The message appears only when DTrace is set. Otherwise the fields read before the
            ' error keep their new values, and the rest keep their old ones.
            If DTrace Then ans1 = msgboxA("Internal Error reading file " & fileDataName & vbNewLine & ex.Message, vbInformation, "Informaton", 0)
            FileClose(filenr)       ' was Exit sub - does not close file
        End Try
        ' The unit system follows rbModule, overriding the rbEnglish/rbMetric values read from the
        ' file. Module means metric with kW, and anything else means English with HP.
        If rbModule.Checked Then
            rbMetric.Checked = True
            lblPower.Text = "Power [kW]"
        Else
            rbEnglish.Checked = True
            lblPower.Text = "Power [HP]"
        End If
        ' This is done after any restore (Load, Open, Samples), so a file's Hours(0) takes
        ' precedence over the box. It is shown with thousands separators and no decimals.
        txtHoursOfLife.Text = Format(Hours(0), "#,##0.")
        RestoreAnalysisScreen = False
        ' Colours are refreshed once after all fields are in place, not per field.
        SetBackgroundColors()

    End Sub
    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        ' The dated default is used only the first time. Later Save As dialogs start from the last
        ' chosen name.
        If SaveFileDialog1.FileName = "" Then
            SaveFileDialog1.FileName = CurrentDate & " GearAnalysis.txt"
        End If
        SaveFileDialog1.Title = "Save Gear Analysis data"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            ' The saved name becomes the current file name, so a later Open suggests it.
            fileDataName = SaveFileDialog1.FileName
            SaveData(fileDataName)
        End If
    End Sub
    End Class        ' frmGearLife
