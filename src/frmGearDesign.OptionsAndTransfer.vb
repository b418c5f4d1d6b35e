' Keeps the gear design screen's option buttons consistent with one another and with the unit
' system, converts the shown values when the units change, and hands a finished design to the
' engineering form. Choosing a module forces metric units and choosing a diametral pitch forces
' English units. When that actually changes the unit choice, the unit handlers convert power, face
' width, center distance and material strengths, then recolor the unit-dependent boxes. The shared
' RestoreDesignScreen flag makes several of these handlers do nothing while a saved screen is
' being restored, so loaded values are not converted again. The transfer button writes every
' setting to a fixed-order text file, checks the gear-life option on the engineering form and
' closes this one.
Partial Public Class frmGearDesign


    '*************************************************************
    '*            CenterDistanceOption - Changed                 *
    '*************************************************************
    Private Sub rbCalculateCD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCalculateCD.CheckedChanged

        ' Acts only when the user changes the option, not during a restore. The center distance is
        ' then calculated, so its entry box and the special module and pitch choices are hidden.
        If rbCalculateCD.Checked And Not RestoreDesignScreen Then
            rbSpecialDP.Visible = True
            rbSpecialModule.Visible = True
            rbEitherModuleOrDP.Visible = False
            rbSpecialModule.Visible = False
            rbSpecialDP.Visible = False
            txtCenterDistance.Visible = False

            ' A calculated center distance needs a standard module or pitch, so standard module is
            ' selected if neither is chosen. Through its own handler, that also switches to metric
            ' units.
            If Not (rbStandardModule.Checked Or rbStandardDP.Checked) Then rbStandardModule.Checked = True
        End If

    End Sub

    '*************************************************************
    '*            CenterDistanceOption - Changed                 *
    '*************************************************************
    Private Sub rbSpecifyCD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSpecifyCD.CheckedChanged

        ' This handler does not check RestoreDesignScreen, so it also runs during a restore. It
        ' shows the center distance box and both special choices.
        If rbSpecifyCD.Checked Then
            txtCenterDistance.Visible = True
            rbSpecialModule.Visible = True
            rbSpecialDP.Visible = True
        End If

    End Sub

    '*************************************************************
    '*            ModuleDP -  Changed                            *
    '*************************************************************
    Private Sub rbStandardModule_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbStandardModule.CheckedChanged

        If rbStandardModule.Checked And Not RestoreDesignScreen Then
            ' Standard Module
            txtSpecialModule.Visible = False
            txtSpecialDP.Visible = False

            ' Setting Checked raises rbMetric_CheckedChanged only when metric was not already
            ' chosen, so the values are converted once. The units group is then hidden because the
            ' module fixes the units.
            rbMetric.Checked = True 'Metric
            gbUnits.Visible = False
        End If

    End Sub

    '*************************************************************
    '*            ModuleDP -  Changed                            *
    '*************************************************************
    Private Sub rbStandardDP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbStandardDP.CheckedChanged

        If rbStandardDP.Checked And Not RestoreDesignScreen Then
            'Standard DP english
            txtSpecialModule.Visible = False
            txtSpecialDP.Visible = False

            ' Same as the standard module case, but for pitch: a diametral pitch fixes English
            ' units, so the switch to English converts the shown values only when the unit really
            ' changes.
            rbEnglish.Checked = True 'English
            gbUnits.Visible = False
        End If

    End Sub

    '*************************************************************
    '*            ModuleDP -  Changed                            *
    '*************************************************************
    Private Sub rbSpecialModule_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSpecialModule.CheckedChanged

        ' Unlike the standard choices, this does not check RestoreDesignScreen, so a restore that
        ' checks this option still forces metric units. The conversion itself is skipped during a
        ' restore by rbMetric_CheckedChanged.
        If rbSpecialModule.Checked Then
            'Special Module
            txtSpecialModule.Visible = True
            txtSpecialDP.Visible = False

            rbMetric.Checked = True  'Metric
            gbUnits.Visible = False
        End If
    End Sub

    '*************************************************************
    '*            ModuleDP -  Changed                            *
    '*************************************************************
    Private Sub rbSpecialDP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSpecialDP.CheckedChanged

        ' Shows only the special pitch box and forces English units, as rbSpecialModule does for
        ' metric.
        If rbSpecialDP.Checked Then
            'Special DP english
            txtSpecialModule.Visible = False
            txtSpecialDP.Visible = True

            rbEnglish.Checked = True
            gbUnits.Visible = False
        End If

    End Sub

    '*************************************************************
    '*            SetBackgroundColors - Changed                  *
    '*************************************************************
    Private Sub SetBackgroundColors()
        ' SetToEnglish and SetToMetric call this last, so the captions and stress label chosen
        ' here are the ones left on screen. Any unit other than English is treated as metric.
        Dim Background As Color
        If rbEnglish.Checked Then
            gbxFaceWidth.Text = "Face Width [in]"
            gbCenterDistance.Text = "Center Distance [in]"
            lblStressUnits.Text = "lbf/in^2"
            Background = ProjectParameters.BColorIn
        Else
            gbxFaceWidth.Text = "Face Width [mm]"
            gbCenterDistance.Text = "Center Distance [mm]"
            lblStressUnits.Text = "N/mm^2"
            Background = ProjectParameters.BColorMM
        End If

        ' One color marks every box whose value depends on the unit system.
        gbUnits.BackColor = Background
        txtFaceWidth.BackColor = Background
        txtCenterDistance.BackColor = Background
        txtPower.BackColor = Background
        txtBendingFatigue.BackColor = Background
        txtSurfaceFatigue.BackColor = Background
        txtFaceWidth.BackColor = Background
        txtPower.BackColor = Background
    End Sub


    '*************************************************************
    '*            TRANSFER MENU - Clicked                        *
    '*************************************************************
    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click

        ' TransferData runs before the safety factor option is reset, so the file records the
        ' user's own choice among rbSFStandard, rbSFWindT and rbSFSpecial.
        TransferData()
        rbSFStandard.Checked = True
        btnTransfer.Enabled = False
        ' My.Forms returns the default instance of the engineering form, creating it if it does
        ' not yet exist, so the option can be set from here.
        My.Forms.frmGearEngineering.rbGearLife.Checked = True

        MsgBox("To run analysis for data just transferred, " & vbNewLine &
                   "Click OK on this window and then click OK on next screen",
             MsgBoxStyle.OkOnly, "Transfer instructions")
        Me.Close()

    End Sub
    '*************************************************************
    '*                TransferData                               *
    '*************************************************************
    Private Sub TransferData()
        ' Used for every input-data flag written below, so all of them are False.
        Dim InputData As Boolean = False

        ' The name is joined to DataFolder without a separator, so DataFolder must end with one.
        ' OpenMode.Output replaces any earlier run.
        Dim OutputFile As String = "LastAnalysisRun.txt"
        FileDataName = ProjectParameters.DataFolder & OutputFile
        ' FreeFile returns a file number not in use, and every WriteLine below goes to it in the
        ' Visual Basic Write format, with strings in quotes and Booleans as #TRUE# or #FALSE#.
        Dim fn As Integer = FreeFile()
        FileOpen(fn, FileDataName, OpenMode.Output, OpenAccess.Write)
        ' A header line, then values whose meaning comes only from their position. Inserting,
        ' removing or reordering a line shifts every later value for whatever reads this file
        ' back.
        WriteLine(fn, "InputDataForGearAnalysis")

        WriteLine(fn, txtName.Text)
        WriteLine(fn, txtCalculationID.Text)

        WriteLine(fn, rbEnglish.Checked)
        WriteLine(fn, rbMetric.Checked)
        ' For gear types 1 and 2 these lines hold the module or pitch choice, standard or special.
        ' Other types write the unit flags instead, which keeps the line count the same.
        If ProjectParameters.GearType = Spur Or ProjectParameters.GearType = Helical Then
            WriteLine(fn, rbStandardModule.Checked Or rbSpecialModule.Checked)
            WriteLine(fn, rbStandardDP.Checked Or rbSpecialDP.Checked)
        Else
            WriteLine(fn, rbMetric.Checked)
            WriteLine(fn, rbEnglish.Checked)
        End If
        ' Constant values; no control on this screen feeds them.
        WriteLine(fn, True)
        WriteLine(fn, False)

        WriteLine(fn, rbSpur.Checked)
        WriteLine(fn, rbHelical.Checked)
        WriteLine(fn, rbBevel.Checked)
        WriteLine(fn, rbSpiralBevel.Checked)
        WriteLine(fn, rbTip.Checked)
        WriteLine(fn, rbHPSTC.Checked)
        WriteLine(fn, False)

        WriteLine(fn, rbSFStandard.Checked)
        WriteLine(fn, rbSFWindT.Checked)
        WriteLine(fn, rbSFSpecial.Checked)
        'Load SF value
        WriteLine(fn, True)
        WriteLine(fn, False)
        WriteLine(fn, True)
        WriteLine(fn, InputData)

        ' The same material index goes on both lines. SelectedIndex is -1 when nothing is chosen,
        ' as after Clear Screen, and that -1 is written as is.
        WriteLine(fn, cboMaterial.SelectedIndex)
        WriteLine(fn, cboMaterial.SelectedIndex)
        WriteLine(fn, False)

        WriteLine(fn, txtPinionTeeth.Text)
        WriteLine(fn, txtGearTeeth.Text)
        WriteLine(fn, txtProfileShiftPinion.Text)
        WriteLine(fn, txtProfileShiftGear.Text)

        ' Face width is held in inches for spur and helical gears and in millimetres for the
        ' others, so only a unit not already held is converted. For example, 1.5 in written for a
        ' metric spur gear becomes 38.1, and 38.1 mm written in English units for a bevel gear
        ' becomes 1.5.
        If ProjectParameters.GearType = Spur Or ProjectParameters.GearType = Helical Then
            If rbEnglish.Checked Then
                WriteLine(fn, Format(FaceWidth, "0.0###"))
            Else
                WriteLine(fn, Format(FaceWidth * 25.4, "0.0##"))
            End If
        Else
            If rbEnglish.Checked Then
                WriteLine(fn, Format(FaceWidth / 25.4, "0.0###"))
            Else
                WriteLine(fn, Format(FaceWidth, "0.0##"))
            End If
        End If
        WriteLine(fn, txtModule.Text)
        WriteLine(fn, txtPitch.Text)

        WriteLine(fn, txtSpeed.Text)
        ' The helix angle degrees and minutes are written here and again below, each time followed
        ' by a fixed "0.0" for seconds.
        WriteLine(fn, txtHelixAngleDeg.Text) 'Pinion deg
        WriteLine(fn, txtHelixAngleMin.Text) 'Pinion min
        WriteLine(fn, "0.0")
        WriteLine(fn, txtShaftAngDeg.Text)  'Shaft angle-degrees
        WriteLine(fn, txtShaftAngMin.Text)  ' Shaft angle -minutes
        WriteLine(fn, "0.0") 'Shaft angle-seconds

        WriteLine(fn, txtHelixAngleDeg.Text) 'Helix angle degrees
        WriteLine(fn, txtHelixAngleMin.Text) 'Helix angle min
        WriteLine(fn, "0.0") 'Helix angle seconds
        WriteLine(fn, txtPressureAngleDeg.Text)  'Pressure angle-degrees
        WriteLine(fn, txtPower.Text)
        WriteLine(fn, InputData)    'Default Pinion fatigue strength 
        WriteLine(fn, InputData)    'Default Gear fatigue strength
        WriteLine(fn, "1.0")
        ' Three empty strings hold places in the fixed order.
        WriteLine(fn, "")
        WriteLine(fn, "")
        WriteLine(fn, "")
        ' As with the material index, -1 is written when no quality is selected.
        WriteLine(fn, cmbQuality.SelectedIndex)

        WriteLine(fn, txtSf_Bending.Text)
        WriteLine(fn, txtPressureAngleMin.Text)
        WriteLine(fn, txtPressureAngleSec.Text)

        WriteLine(fn, True)

        WriteLine(fn, InputData)
        WriteLine(fn, InputData)
        WriteLine(fn, InputData)

        ' Life is written followed by four successive halvings: with HoursLife 10000 the lines
        ' read 10000, 5000, 2500, 1250 and 625.
        WriteLine(fn, HoursLife)
        WriteLine(fn, HoursLife / 2.0)
        WriteLine(fn, HoursLife / 4.0)
        WriteLine(fn, HoursLife / 8.0)
        WriteLine(fn, HoursLife / 16.0)
        WriteLine(fn, " ")
        WriteLine(fn, " ")
        WriteLine(fn, True)
        WriteLine(fn, True)
        WriteLine(fn, True)
        'Fill Service Condition Parameters
        For K As Integer = 70 To 72
            ' Writes the integers 70, 71 and 72 on three lines.
            WriteLine(fn, K)
        Next K
        ' FileClose with no argument closes every file opened with FileOpen, this one included.
        FileClose()

    End Sub

    '*************************************************************
    '*            CONVERSION MENU - Changed                      *
    '*************************************************************
    Private Sub rbEnglish_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEnglish.CheckedChanged
        ' The guard keeps values loaded during a restore from being converted a second time.
        ' Otherwise the shown values are converted to English units before SetQualityListLife is
        ' called.
        If rbEnglish.Checked And Not RestoreDesignScreen Then
            SetToEnglish()
            SetQualityListLife()
        End If
    End Sub

    '*************************************************************
    '*            CONVERSION MENU - Changed                      *
    '*************************************************************
    Private Sub rbMetric_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMetric.CheckedChanged
        ' Same guard as rbEnglish_CheckedChanged, converting to metric instead.
        If rbMetric.Checked And Not RestoreDesignScreen Then
            SetToMetric()
            SetQualityListLife()
        End If
    End Sub

    '*************************************************************
    '*            SetToEnglish                                   *
    '*************************************************************
    Private Sub SetToEnglish()

        Dim f As Double
        Dim FmtStrength As String
        Dim Index As Integer

        gbxFaceWidth.Text = "Face Width [in]"
        gbCenterDistance.Text = "Center Distance [in]"
        gbxPower.Text = "Power[hp]"
        lblStressUnits.Text = "Lbf/in^2"

        ' 0.0393700787... is 1/25.4, converting millimetres to inches: 38.1 mm becomes 1.5 and is
        ' shown with up to four decimals.
        Dim ConvValue As Double = 0.03937007874015748
        Dim PowerConvValue As Double = PowerConst
        Dim FmtThreeLDigits As String = "#,##0.0##"
        Dim FmtFourDigits As String = "0.0###"
        ' The boxes are overwritten with the converted numbers, so this must run only on an actual
        ' change of units, which the CheckedChanged handlers ensure.
        txtPower.Text = Format(PowerConvValue * Value(txtPower.Text), FmtThreeLDigits)

        txtFaceWidth.Text = Format(ConvValue * Value(txtFaceWidth.Text), FmtFourDigits)
        txtCenterDistance.Text = Format(ConvValue * Value(txtCenterDistance.Text), FmtFourDigits)

        'Shows material strengths in the Design screen
        f = StressMultInch
        FmtStrength = "#,##0"
        Index = cboMaterial.SelectedIndex
        ' Index 0 and -1 (nothing selected) are skipped, so the strength boxes keep their previous
        ' text.
        If Index > 0 Then
            txtBendingFatigue.Text = Format(Val(ProjectParameters.MaterialData(Index).Bend) * f, FmtStrength)
            txtSurfaceFatigue.Text = Format(Val(ProjectParameters.MaterialData(Index).Contact) * f, FmtStrength)
        End If

        SetBackgroundColors()

    End Sub

    '*************************************************************
    '*            SetToMetric                                    *
    '*************************************************************
    Private Sub SetToMetric()
        Dim f As Double
        Dim FmtStrength As String
        Dim Index As Integer

        gbxFaceWidth.Text = "Face Width [mm]"
        gbCenterDistance.Text = "Center Distance [mm]"
        gbxPower.Text = "Power[kW]"
        lblStressUnits.Text = "N/mm^2"
        ' 25.4 mm per inch; face width and center distance keep up to three decimals, so 1.5 in
        ' shows as 38.1.
        Dim ConvValue As Double = 25.4
        ' kW per horsepower: 10 hp becomes 7.457 kW with the three-decimal format.
        Dim PowerConvValue As Double = 0.745699871357078
        Dim FmtThreeLDigits As String = "#,##0.0##"
        Dim FmtThreeDigits As String = "0.0##"
        txtPower.Text = Format(PowerConvValue * Value(txtPower.Text), FmtThreeLDigits)
        txtFaceWidth.Text = Format(ConvValue * Value(txtFaceWidth.Text), FmtThreeDigits)
        txtCenterDistance.Text = Format(ConvValue * Value(txtCenterDistance.Text), FmtThreeDigits)

        ' As in SetToEnglish, strengths come from the material table, here scaled by StressMultMm,
        ' and only for a selection above index 0.
        f = StressMultMm
        FmtStrength = "#,##0"
        Index = cboMaterial.SelectedIndex
        If Index > 0 Then
            txtBendingFatigue.Text = Format(Val(ProjectParameters.MaterialData(Index).Bend) * f, FmtStrength)
            txtSurfaceFatigue.Text = Format(Val(ProjectParameters.MaterialData(Index).Contact) * f, FmtStrength)
        End If

        SetBackgroundColors()
    End Sub

    '*************************************************************
    '*            FILE MENU - ClearScreen Changed                *
    '*************************************************************
    Private Sub btnClearScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearScreen.Click
        ' Option buttons are set before the text is cleared, because their handlers can force
        ' metric units and convert the boxes. Clearing afterwards leaves the boxes empty either
        ' way.
        rbSFStandard.Checked = True
        rbSpur.Checked = True
        rbCalculateCD.Checked = True
        rbStandardModule.Checked = True  'standard Module English
        ' -1 leaves no material selected; TransferData writes it as -1 and the unit conversions
        ' skip it.
        cboMaterial.SelectedIndex = -1
        txtName.Text = ""
        txtCalculationID.Text = ""
        txtFaceWidth.Text = ""
        txtHelixAngleDeg.Text = ""
        txtHelixAngleMin.Text = ""
        txtPressureAngleDeg.Text = ""
        txtLife.Text = ""
        txtRatio.Text = ""
        txtSpeed.Text = ""
        txtPower.Text = ""
        txtCenterDistance.Text = ""
        txtSpecialModule.Text = ""
        txtSpecialDP.Text = ""
    End Sub

    '*************************************************************
    '*            Instructions                                   *
    '*************************************************************
    Private Sub TechnicalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TechnicalToolStripMenuItem.Click
        Dim Directory, FileName As String
        ' comFolder is joined without a separator, so it must end with one.
        Directory = comFolder & "Instructions\"
        FileName = "Instructions-Design"
        Inst(Directory, FileName)
    End Sub

    '*************************************************************
    '*            FAQInstructions                                *
    '*************************************************************
    Private Sub FAQsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FAQsToolStripMenuItem.Click
        Dim Directory, FileName As String
        Directory = comFolder & "Instructions\"
        FileName = "FAQ Design"
        Inst(Directory, FileName)
    End Sub

    '*************************************************************
    '*            Sample Input Files                             *
    '*************************************************************
    Private Sub Sample1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sample1ToolStripMenuItem.Click
        Dim Directory, FileName As String
        ' Samples receives the folder and file name; the three sample items differ only in the
        ' file number.
        Directory = comFolder & "Sample Input\"
        FileName = "Sample-Design01.txt"
        Samples(Directory, FileName)
    End Sub

    Private Sub Sample2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sample2ToolStripMenuItem.Click
        Dim Directory, FileName As String
        Directory = comFolder & "Sample Input\"
        FileName = "Sample-Design02.txt"
        Samples(Directory, FileName)
    End Sub

    Private Sub Sample3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sample3ToolStripMenuItem.Click
        Dim Directory, FileName As String
        Directory = comFolder & "Sample Input\"
        FileName = "Sample-Design03.txt"
        Samples(Directory, FileName)
    End Sub

End Class
