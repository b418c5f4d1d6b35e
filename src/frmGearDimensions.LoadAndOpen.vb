' Sets up the gear dimension form on load, restores saved input from text files, and picks where
' to save data. On load, the form first gets its defaults. If the dimension folder exists, it then
' either runs a regression pass or restores the previous session's inputs. Regression and the Open
' menu reject a file unless its first field contains the marker text InputDataForGearDimensions;
' at load, a missing marker just keeps the defaults. ReadSavedData then pours the remaining fields
' into the controls in a fixed order. FileDataName is shared by these paths and by SaveData, and
' ConvertUnits is held False while the controls are filled from a file.
Partial Public Class frmGearDimensions
    Inherits System.Windows.Forms.Form
    'This part of frmGearDimensions handles
    '---gear Dimensions load, open, save,
    '---- read sabved data
    '-------select file path to save

#Region "Form Load"
    Private Sub frmGearDimensions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim filenr As Integer, DimensionFolder As String

        NrErrorMessages = 0
        rbLACR.Visible = False
        rbStdCr.Checked = True
        gbUnits.Visible = False
        ProjectParameters.ConvertUnits = False

        ' The folder name is appended directly to DataFolder, so DataFolder is expected to end
        ' with a path separator.
        DimensionFolder = ProjectParameters.DataFolder + "Dimension"
        SaveFileDialog1.InitialDirectory = DimensionFolder
        OpenFileDialog1.InitialDirectory = DimensionFolder


        lblDimensionVersion.Text = "Version 2015-11-26"

        txtCalculationID.Text = ProjectParameters.CurrentDate
        txtModule.Text = "5"
        rbModule.Checked = True

        UnitsAreMetric = True

        'initialize new values
        rbSpur.Checked = True
        rbExternalGear.Checked = True
        rbStandardCD.Checked = True
        rbBacklashCD.Checked = True
        rbNewPinionGear.Checked = True
        rbStdCr.Checked = True
        rbLeftHand.Checked = True
        rbAGMA2015.Checked = True
        rbISOStandards.Checked = True

        'set inspection colors
        txtCircularPitchIN.BackColor = ProjectParameters.BColorIn
        txtCircularPitchMM.BackColor = ProjectParameters.BColorMM

        gbHelixAngleDeg.Visible = True
        gbHelixAngleMin.Visible = True
        gbHelixAngleSec.Visible = True
        txtInspTeethSpannedP.Visible = False
        txtInspTeethSpannedG.Visible = False
        txtInspectionBallDiameterP.Visible = False
        txtInspectionBallDiameterG.Visible = False


        'check if the dimension directory is present and get the file name for new input items

        If My.Computer.FileSystem.DirectoryExists(DimensionFolder) Then
            OpenFileDialog1.InitialDirectory = DimensionFolder
        Else
            ' Without the folder, no regression run or restore happens and the form keeps the
            ' defaults set above.
            Exit Sub
        End If
        'if reversion testing is desired then do the following
        If ProjectParameters.RegressionTest = True Then
            ' FreeFile hands out the next unused file number, so this number stays valid until
            ' FileClose releases it.
            filenr = FreeFile()
            FileOpen(filenr, ProjectParameters.RegressionFileDataInput, OpenMode.Input, OpenAccess.Read)
            Dim FileString As String = ""
            Input(filenr, FileString)
            ' InStr returns the 1-based position of the marker, or 0 when it is absent, so any
            ' value of 0 or less means the first field is not a dimension input header.
            Dim itest As Integer = InStr(FileString, "InputDataForGearDimensions", CompareMethod.Text)
            If itest <= 0 Then
                Dim ff As MsgBoxResult = msgboxA(ProjectParameters.RegressionFileDataInput + " is not a valid Dimension input file ", MsgBoxStyle.Critical, "Error")
                FileClose(filenr)
                Exit Sub
            End If

            'if a reversion test then as the code then run the code to get the data fromF01 and save it as F02 and close the program.
            ReadSavedData(filenr)

            FileClose(filenr)

            ' Appends the time to the calculation ID; the custom format gives hour, minute and
            ' second without leading zeros, so 14:05:09 becomes 2-5-9.
            txtCalculationID.Text = ProjectParameters.CurrentDate + "_" + Format(Now, "h-m-s") + " GearDimensions"
            ' The calculation runs on the values just read, so its printed results are in the temp
            ' print file before that file is copied below.
            btnCalculate_Click(sender, Nothing)

            Dim SavedFileDataName As String = FileDataName
            Dim FileToPrintRegression As String

            ' Replace with count -1 changes every occurrence of Input, not only the folder name,
            ' and it is case-sensitive. For example, Input\GearInput.txt becomes
            ' Output\GearOutput.txt.
            FileToPrintRegression = Replace(ProjectParameters.RegressionFileDataInput, "Input", "Output", 1, -1)
            ' Inserts "R", the release version and a space after the Output folder, so
            ' Output\GearOutput.txt becomes Output\R V GearOutput.txt when ReleaseVersion is V.
            FileToPrintRegression = Replace(FileToPrintRegression, "Output\", "Output\" + "R " + ProjectParameters.ReleaseVersion + " ")
            ' SaveData writes the input fields first; the print output is then appended after them
            ' by the loop below.
            SaveData(FileToPrintRegression)

            '---*** copy the print file to the summary file there should bee version info from the tool strip menu item
            'read info from the tempprint file ndd1 created when run was done
            Dim ndd1 As Integer = FreeFile()
            FileOpen(ndd1, ProjectParameters.TempPrintFile, OpenMode.Input)
            'write info to the appriopriate file
            Dim ndd2 As Integer = FreeFile()
            FileOpen(ndd2, FileToPrintRegression, OpenMode.Append)
            Dim StringDataLine As String = Nothing
            'read nd1 data line by line and then write to summary file
            While (Not EOF(ndd1))
                ' Input reads one delimited field per call rather than a whole line, and WriteLine
                ' writes that field back in quotes on its own line.
                Input(ndd1, StringDataLine)
                WriteLine(ndd2, StringDataLine)
            End While


            ' Puts back the file name held before the calculation and save, so FileDataName is the
            ' same as before the regression output was written.
            FileDataName = SavedFileDataName
            FileClose(ndd1)
            FileClose(ndd2) 'close files
            ' A regression run ends the form here, so none of the normal restore steps below it
            ' run.
            Me.Close() 'close program
            Exit Sub
        Else

            filenr = FreeFile()
            ' Restores the last session from the file named by SaveForNext in the data folder; a
            ' file that cannot be opened just leaves the defaults.
            FileDataName = ProjectParameters.DataFolder + SaveForNext
            Try
                FileOpen(filenr, FileDataName, OpenMode.Input, OpenAccess.Read)
            Catch ex As Exception
                FileClose(filenr)
                Exit Sub
            End Try
        End If
        Dim FileString1 As String = ""
        ' An empty file leaves the string empty, so InStr returns 0 and the file is treated as not
        ' holding dimension data.
        If Not EOF(filenr) Then Input(filenr, FileString1)
        Dim itest1 As Integer = InStr(FileString1, "InputDataForGearDimensions", CompareMethod.Text)
        If itest1 <= 0 Then
            FileClose(filenr)
            SetBackgroundColors()
            Exit Sub
        End If


        ' ConvertUnits stays False only while the controls are filled from the file, and is set
        ' back to True once all fields are in.
        ProjectParameters.ConvertUnits = False

        ReadSavedData(filenr)

        ProjectParameters.ConvertUnits = True
        ' Clearing the name makes the Open menu later propose a date-based default name instead of
        ' the session file.
        FileDataName = ""

        SetBackgroundColors()
    End Sub
#End Region

#Region "OpenToolStripMenuItem_Click"
    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        Dim filenr As Integer, FileString As String

        If FileDataName = "" Then
            ' With no file yet, the dialog proposes today's date followed by " GearDim.txt".
            FileDataName = ProjectParameters.CurrentDate + " GearDim.txt"
        End If


        OpenFileDialog1.Title = "Select Gear Dimension Input data"
        OpenFileDialog1.FileName = FileDataName
        OpenFileDialog1.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            FileDataName = OpenFileDialog1.FileName
            filenr = FreeFile()
            FileOpen(filenr, FileDataName, OpenMode.Input, OpenAccess.Read)
            FileString = ""
            If Not EOF(filenr) Then Input(filenr, FileString)
            Dim itest As Integer = InStr(FileString, "InputDataForGearDimensions", CompareMethod.Text)

            ' A wrong file is closed before leaving, so its file number is not left open.
            If itest <= 0 Then
                Dim ff As MsgBoxResult = msgboxA(FileDataName + " is not a valid input file for gear dimension", MsgBoxStyle.Critical, "Error")
                FileClose(filenr)
                Exit Sub
            End If
            ProjectParameters.ConvertUnits = False
            ReadSavedData(filenr)
            ProjectParameters.ConvertUnits = True
        End If

    End Sub
#End Region

#Region "ReadSavedData"
    ''' <summary>
    ''' Fields are read in a fixed order that must match the order SaveData writes them. Each Input
    ''' call converts the next field to the target's type, such as Boolean for Checked or Integer
    ''' for SelectedIndex. A field that cannot be converted throws, and the catch closes the file.
    ''' Controls already filled keep their new values, and later controls keep their old ones.
    ''' </summary>
    Private Sub ReadSavedData(filenr As Integer)
        Dim unusedFlag As Boolean = False

        ' Spur is checked up front, so it stays selected if reading fails before the spur and
        ' helical fields are reached.
        rbSpur.Checked = True

        Try

            Input(filenr, lblDimensionVersion.Text)
            Input(filenr, txtName.Text)
            Input(filenr, txtCalculationID.Text)

            ' Setting a radio button's Checked to True unchecks the others in its group, so a
            ' group whose fields are all False keeps whatever was selected before.
            Input(filenr, rbEnglish.Checked)
            Input(filenr, rbMetric.Checked)

            Input(filenr, rbModule.Checked)
            Input(filenr, rbDiametralPitch.Checked)
            Input(filenr, rbCircularPitchMm.Checked)
            Input(filenr, rbCircularPitchIn.Checked)

            Input(filenr, rbNewPinionGear.Checked)
            Input(filenr, rbMateExistingPinion.Checked)
            Input(filenr, rbMateExistingGear.Checked)
            Input(filenr, rbExistPinionGear.Checked)

            Input(filenr, rbExternalGear.Checked)
            Input(filenr, rbInternalGear.Checked)
            Input(filenr, rbRack.Checked)

            Input(filenr, rbSpur.Checked)
            Input(filenr, rbHelical.Checked)

            Input(filenr, rbDIN3963.Checked)
            Input(filenr, rbISOStandards.Checked)
            Input(filenr, rbAGMA2000.Checked)
            Input(filenr, rbAGMA2015.Checked)

            Input(filenr, rbStandardCD.Checked)
            Input(filenr, rbNonStandardCD.Checked)
            Input(filenr, rbCalculateCD.Checked)

            ' Each read moves the file position forward, so fields read into this local keep every
            ' later field aligned with its control.
            Input(filenr, unusedFlag)
            Input(filenr, chkCalculateHelixAngle.Checked)

            Input(filenr, rbNoCrownP.Checked)
            Input(filenr, rbCrownDefaultP.Checked)
            Input(filenr, rbCrownSpecialP.Checked)
            Input(filenr, rbUnspecifiedProfileShiftP.Checked)
            Input(filenr, rbSpecifiedProfileShiftP.Checked)

            Input(filenr, rbPrefProfileShiftESP.Checked)
            Input(filenr, rbPrefProfileShiftEBP.Checked)
            Input(filenr, rbBallDimensionP.Checked)
            Input(filenr, txtBallDiaKnownP.Text)
            Input(filenr, chkInspectionBallDiaP.Checked)
            Input(filenr, chkInspectionBaseTanTeethSpannedP.Checked)

            Input(filenr, rbNoCrownG.Checked)
            Input(filenr, rbCrownDefaultG.Checked)
            Input(filenr, rbCrownSpecialG.Checked)
            Input(filenr, rbUnspecifiedProfileShiftG.Checked)
            Input(filenr, rbSpecifiedProfileShiftG.Checked)
            Input(filenr, rbPrefProfileShiftESG.Checked)
            Input(filenr, rbPrefProfileShiftEBG.Checked)
            Input(filenr, rbBallDimensionG.Checked)
            Input(filenr, rbBaseTanDimensionKnownG.Checked)
            ' An index outside the combo box's item range throws, and the catch then stops the
            ' read, so the fields after it are not restored.
            Input(filenr, cmbQualityG.SelectedIndex)
            Input(filenr, rbStandardProfileShiftG.Checked)
            Input(filenr, rbStandardProfileShiftP.Checked)
            Input(filenr, unusedFlag)
            Input(filenr, unusedFlag)
            Input(filenr, unusedFlag)
            Input(filenr, unusedFlag)
            Input(filenr, unusedFlag)
            Input(filenr, unusedFlag)
            Input(filenr, txtModule.Text)
            Input(filenr, txtDiametralPitch.Text)
            Input(filenr, txtCircularPitchMM.Text)
            Input(filenr, txtCircularPitchIN.Text)

            Input(filenr, txtDiametralPitchStub.Text)
            Input(filenr, txtPressureAngleDeg.Text)
            Input(filenr, txtHelixAngleDeg.Text)
            Input(filenr, txtHelixAngleMin.Text)
            Input(filenr, txtHelixAngleSec.Text)

            Input(filenr, txtNonStandardCD.Text)
            Input(filenr, chkInspectionBallDiaG.Checked)
            Input(filenr, chkInspectionBaseTanTeethSpannedG.Checked)
            Input(filenr, txtPartNumberP.Text)
            Input(filenr, txtNTeethP.Text)
            Input(filenr, txtFaceWidthP.Text)
            Input(filenr, cmbQualityP.SelectedIndex)

            Input(filenr, txtCrownMinP.Text)
            Input(filenr, txtCrownMaxP.Text)
            Input(filenr, txtSpecifiedProfileShiftP.Text)
            Input(filenr, txtInspectionBallDiameterP.Text)
            Input(filenr, txtInspTeethSpannedP.Text)

            Input(filenr, txtDimensionOverPinsExistingP.Text)
            Input(filenr, rbBaseTanDimensionKnownP.Checked)
            Input(filenr, txtBaseTangentKnownP.Text)
            Input(filenr, txtKnownTeethSpannedP.Text)
            Input(filenr, txtDia1P.Text)
            Input(filenr, txtDia2P.Text)
            Input(filenr, txtHCRAddendumP.Text)

            Input(filenr, txtPartNumberG.Text)
            Input(filenr, txtNTeethG.Text)
            Input(filenr, txtFaceWidthG.Text)
            Input(filenr, txtCrownMinG.Text)
            Input(filenr, txtCrownMaxG.Text)
            Input(filenr, txtSpecifiedProfileShiftG.Text)
            Input(filenr, txtInspectionBallDiameterG.Text)

            Input(filenr, txtInspTeethSpannedG.Text)
            Input(filenr, txtBallDiaKnownG.Text)
            Input(filenr, txtDimensionOverPinsExistingG.Text)
            Input(filenr, txtBaseTangentKnownG.Text)
            Input(filenr, txtKnownTeethSpannedG.Text)

            Input(filenr, txtDia1G.Text)
            Input(filenr, txtDia2G.Text)
            Input(filenr, txtHCRAddendumG.Text)

            Input(filenr, txtPressureAngleMin.Text)
            Input(filenr, txtPressureAngleSec.Text)

            Input(filenr, rbBacklashBC.Checked)
            Input(filenr, rbBacklashCD.Checked)
            Input(filenr, rbBacklashD.Checked)
            Input(filenr, rbBacklashF.Checked)
            Input(filenr, rbBacklashG.Checked)
            Input(filenr, rbBacklashStandard.Checked)
            Input(filenr, rbBacklashReduced.Checked)
            Input(filenr, rbBacklashSpecial.Checked)

            Input(filenr, txtSpecialBklashMin.Text)
            Input(filenr, txtSpecialBklashMax.Text)
            Input(filenr, "1")
            Input(filenr, "2")
            Input(filenr, "3")
            Input(filenr, "4")
            Input(filenr, "5")

            ' The file is closed here on success, so callers must not read further from this file
            ' number.
            FileClose(filenr)
        Catch ex As Exception
            ' The error is shown only when DTrace is set; otherwise a failed read is silent and
            ' leaves a partly filled form.
            If ProjectParameters.DTrace Then
                Dim ff As MsgBoxResult = msgboxA("Internal Error reading file " + FileDataName + vbNewLine + ex.Message, MsgBoxStyle.Exclamation, "Trace Informaton")
            End If
            FileClose(filenr)
        End Try
        ' The label shows the version read from the file only while reading; it is always reset to
        ' the form's own version text afterwards.
        lblDimensionVersion.Text = "Version 2015-11-26"
    End Sub
#End Region

#Region "SaveAsToolStripMenuItem_Click"
    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        ' The dialog keeps its FileName between uses, so a second Save As proposes the last chosen
        ' path instead of the date-based name.
        If SaveFileDialog1.FileName = "" Then
            SaveFileDialog1.FileName = ProjectParameters.CurrentDate + " GearDim.txt"
        End If

        SaveFileDialog1.Title = "Save Gear Dimension Data"

        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' The chosen path also becomes FileDataName, which the Open menu then proposes as its
            ' default file.
            FileDataName = SaveFileDialog1.FileName
            SaveData(FileDataName)
        End If

    End Sub



#End Region
End Class
