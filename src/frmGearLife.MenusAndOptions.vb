' Handles the form's test menu, help and sample menus, and the option controls that switch input
' modes. The bevel test handler fills the form's input boxes with each combination of shaft angle,
' pressure angle, spiral angle and tooth counts. It then runs the normal Calculate handler and
' appends one formatted row per case to the IJ table file. The sample handlers share Samples,
' which checks a sample file's header before handing the open file to ReadSavedData. The
' radio-button and check-box handlers keep control visibility and ProjectParameters.MeshType in
' step with the selected mode.
Partial Public Class frmGearLife
    Inherits System.Windows.Forms.Form

    Private Sub BevelIJTest_Click(sender As Object, e As EventArgs) _
            Handles BevelIJTest.Click

        ' SuppressPrint stays True for the whole batch and is reset only after the file is closed
        ' at the end, so every Calculate run in the loops sees it set.
        ProjectParameters.SuppressPrint = True
        ' FreeFile supplies an unused file number, kept in ProjectParameters.FileIj so each
        ' PrintLine below writes to the same appended table file.
        ProjectParameters.FileIj = FreeFile() : FileOpen(ProjectParameters.FileIj, ProjectParameters.FilePathIJ, OpenMode.Append)
        rbModuleDP.Checked = True
        rbModule.Checked = True
        txtModule.Text = "1"
        rbExternal.Checked = True
        txtSpeed.Text = "1000"
        txtPower.Text = "0.01"
        cmbMaterialPinion.SelectedIndex = 1
        cmbMaterialGear.SelectedIndex = 1
        rbExternal.Checked = True
        ' The module box is set twice, so the value in force for the batch is 5, which is then
        ' copied into PGParms and mn.
        txtModule.Text = "5"
        PGParms.mn_Module = Val(txtModule.Text)
        mn = PGParms.mn_Module

        Dim ShaftAngleSamples() As String = {"60", "90", "100", "120"}

        Dim PressureAngleSamples() As String = {"14.5", "20", "25"}

        Dim NewSpiralAngleSamples() As String = {"0", "15", "30", "50"}
        Dim PinionZsamples() As Integer = {15, 20, 100}
        Dim GearZsamples() As Integer = {15, 20, 25, 30, 40, 50, 60, 70, 80, 100}

        Dim Shaftangle As Double
        For shaft As Integer = 0 To ShaftAngleSamples.GetUpperBound(0)
            txtShaftAngDeg.Text = ShaftAngleSamples(shaft)
            ' Minutes and seconds are cleared so the shaft angle comes only from the degree box.
            ' PGParms.ShaftAngle keeps degrees, while the local Shaftangle holds radians for the
            ' trigonometry below.
            txtShaftAngMin.Text = ""
            txtShaftAngSec.Text = ""
            PGParms.ShaftAngle = Val(txtShaftAngDeg.Text)
            Shaftangle = Val(txtShaftAngDeg.Text) * DegToRad

            ' Each shaft angle starts a new block in the file with a start line and a shaft-angle
            ' line.
            ProjectParameters.Dstr = "Start Bevel Gear IJ Table Calculation " & ProjectParameters.CurrentDate

            PrintLine(ProjectParameters.FileIj, ProjectParameters.Dstr)

            ProjectParameters.Dstr = "Shaft Angle " & Format(Shaftangle * RadToDeg, "0.##")

            PrintLine(ProjectParameters.FileIj, ProjectParameters.Dstr)


            For PA As Integer = 0 To PressureAngleSamples.GetUpperBound(0)
                txtPressureAngleDeg.Text = PressureAngleSamples(PA)
                For Spiral As Integer = 0 To NewSpiralAngleSamples.GetUpperBound(0)
                    txtSpiralAngleDeg.Text = NewSpiralAngleSamples(Spiral)
                    txtSpiralAngleMin.Text = ""
                    txtSpiralAngleSec.Text = ""
                    Dim SpiralAngle As Double = Val(txtSpiralAngleDeg.Text)
                    ' A spiral angle above zero selects the spiral bevel option and zero selects
                    ' straight bevel, so sample "0" runs as a plain bevel case.
                    If SpiralAngle > 0 Then
                        rbSpiralBevel.Checked = True
                    Else
                        rbBevel.Checked = True
                    End If

                    For Z1 As Integer = 0 To PinionZsamples.GetUpperBound(0)
                        PGParms.Z1 = PinionZsamples(Z1)

                        ' A blank line and a column header are written once per pinion tooth
                        ' count, before the inner loop over gear tooth counts.
                        PrintLine(ProjectParameters.FileIj, " ")

                        ProjectParameters.Dstr = "Ratio".PadLeft(5) &
                            "PA".PadLeft(5) &
                                "SPA".PadLeft(6) &
                                    "Pt".PadLeft(5) &
                                        "Gt".PadLeft(4) &
                                            "ZI".PadLeft(8) &
                                                "YJ".PadLeft(8) &
                                                    "YJ".PadLeft(8) &
                            "Shaft".PadLeft(5).PadLeft(9) &
                                "Pinion".PadLeft(5).PadLeft(9) &
                                    "Gear".PadLeft(5).PadLeft(9) &
                                        "Cone".PadLeft(5).PadLeft(9) &
                                            "FW".PadLeft(5).PadLeft(9)


                        PrintLine(ProjectParameters.FileIj, ProjectParameters.Dstr)
                        For Z2 As Integer = 0 To GearZsamples.GetUpperBound(0)
                            PGParms.Z2 = GearZsamples(Z2)

                            ' Gammas holds the two pitch angles in radians, index 0 for the pinion
                            ' and 1 for the gear; together they add up to the shaft angle.
                            Dim Gammas(1) As Double
                            Gammas(0) = 0
                            Gammas(1) = 0

                            Dim Ratio As Double
                            Dim Fw As Double
                            Dim W12 As Double
                            Dim W13 As Double
                            Ratio = PGParms.Z2 / PGParms.Z1
                            ' BevelGearAngle returns degrees, so the result is converted; the gear
                            ' angle is whatever remains of the shaft angle.
                            Gammas(0) = BevelGearSubs.BevelGearAngle(PGParms.ShaftAngle, Ratio) * DegToRad

                            Gammas(1) = PGParms.ShaftAngle * DegToRad - Gammas(0)

                            ' No row is written when the gear has fewer teeth than the pinion or
                            ' when the gear pitch angle reaches the fixed limit; only the Else
                            ' branch computes and prints. For example, Z1=20 and Z2=15 is skipped.
                            If PGParms.Z2 < PGParms.Z1 Or Gammas(1) >= 1.5706217938696971 Then
                            Else
                                ' The pinion pitch angle is atan(sin Σ / (cos Σ + Z2/Z1)). With
                                ' Σ=90°, Z1=20 and Z2=40 this gives atan(1/(0+2)) ≈ 26.565°.
                                Dim PinionPitchAng As Double = Math.Atan(Math.Sin(Shaftangle) / (Math.Cos(Shaftangle) + PGParms.Z2 / PGParms.Z1))

                                ' Cone distance is half the pinion pitch diameter (Z1·module)
                                ' divided by the sine of its pitch angle. In the example,
                                ' 20·5/(2·0.4472) ≈ 111.803.
                                PGParms.ConeDist = PGParms.Z1 * PGParms.mn_Module / (2 * Math.Sin(PinionPitchAng))

                                'Now get Face Width
                                W12 = Math.Truncate(0.3 * PGParms.ConeDist * 1000) / 1000
                                ' Face width is the smaller of 0.3·cone distance and 10·module,
                                ' each truncated to three decimals. In the example, W12 = 33.541
                                ' and W13 = 50, so Fw = 33.541.
                                W13 = 10 * PGParms.mn_Module
                                W13 = Math.Truncate(W13 * 1000) / 1000
                                Fw = Math.Min(W12, W13)

                                txtFaceWidth.Text = Format(Fw, "0.###")

                                If Shaftangle * RadToDeg = 120 And PGParms.Z1 = 15 And PGParms.Z2 = 30 Then
                                    Shaftangle = Shaftangle
                                End If

                                txtNrOfTeethPinion.Text = Format(PGParms.Z1, "0")
                                txtNrOfTeethGear.Text = Format(PGParms.Z2, "0")
                                ' Calculate is called directly with no sender. The tooth counts,
                                ' angles and face width must already be in the text boxes, because
                                ' the row below reads its results back from PGParms and
                                ' Testfactors after this call.
                                btnCalculate_Click(Nothing, Nothing)
                                ' Fixed-width row: the first column prints Z1/Z2, followed by
                                ' pressure angle, spiral angle, tooth counts, Z_I, both YJ values,
                                ' the shaft angle, both pitch angles in degrees, cone distance and
                                ' face width.
                                ProjectParameters.Dstr = Format(PGParms.Z1 / PGParms.Z2, "0.000").PadLeft(5).PadRight(7) &
                                Format(PGParms.alpha_N, "0.0").PadLeft(4).PadRight(5) &
                                    Format(PGParms.SpiralAngle, "0.##").PadLeft(4).PadRight(5) &
                                        Format(PGParms.Z1, "0").PadLeft(4).PadRight(4) &
                                            Format(PGParms.Z2, "0").PadLeft(4).PadRight(5) &
                                                Format(Testfactors.Z_I, "0.000").PadLeft(7).PadRight(9) &
                                                    Format(Testfactors.YJ(0), "0.000").PadLeft(6).PadRight(9) &
                                                        Format(Testfactors.YJ(1), "0.000").PadLeft(5).PadRight(9) &
                                                            Format(PGParms.ShaftAngle, "0.#").PadLeft(5).PadRight(9) &
                                                                Format(Gammas(0) * RadToDeg, "0.#").PadLeft(5).PadRight(9) &
                                                                    Format(Gammas(1) * RadToDeg, "0.#").PadLeft(5).PadRight(9) &
                                                                            Format(PGParms.ConeDist, "0.#").PadLeft(5).PadRight(9) &
                                                                                Format(Fw, "0.#").PadLeft(5).PadRight(9)


                                FileOpen(ProjectParameters.FileIj, ProjectParameters.FilePathIJ, OpenMode.Append)

                                PrintLine(ProjectParameters.FileIj, ProjectParameters.Dstr)


                            End If
                        Next Z2
                    Next Z1
                Next Spiral
            Next PA
        Next shaft


        ' The table file is closed once after all combinations, and print suppression is turned
        ' back off.
        FileClose(ProjectParameters.FileIj)
        ProjectParameters.SuppressPrint = False
    End Sub

    Private Sub TechnicalToolStripMenuItem_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) _
        Handles TechnicalToolStripMenuItem.Click
        'Read and Show text file containing additional instructions
        Dim path As String = ProjectParameters.comFolder &
            "Instructions\"
        Dim instName = "Instructions-Analysis"
        SharedSubroutines.Inst(path, instName)
    End Sub

    Private Sub FAQsToolStripMenuItem_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) _
        Handles FAQsToolStripMenuItem.Click
        'Read and Show text file containing additional instructions
        Dim path As String = ProjectParameters.comFolder &
            "Instructions\"
        Dim instName = "FAQ Analysis"
        SharedSubroutines.Inst(path, instName)
    End Sub

    Private Sub Sample01ToolStripMenuItem_Click(
        sender As System.Object,
        e As System.EventArgs) _
        Handles Sample01ToolStripMenuItem.Click

        ' Each sample menu item differs only in the file name passed to Samples; the folder is the
        ' Sample Input subfolder of comFolder.
        Dim path As String = ProjectParameters.comFolder &
            "Sample Input\"
        Dim inst = "Sample-Analysis01.txt"
        Samples(path, inst)
    End Sub
    Private Sub Sample02ToolStripMenuItem_Click(
        sender As System.Object,
        e As System.EventArgs) _
        Handles Sample02ToolStripMenuItem.Click

        Dim path As String = ProjectParameters.comFolder &
            "Sample Input\"
        Dim inst = "Sample-Analysis02.txt"
        Samples(path, inst)
    End Sub
    Private Sub Sample03ToolStripMenuItem_Click(
        sender As System.Object,
        e As System.EventArgs) _
        Handles Sample03ToolStripMenuItem.Click

        Dim path As String = ProjectParameters.comFolder &
            "Sample Input\"
        Dim inst = "Sample-Analysis03.txt"
        Samples(path, inst)
    End Sub
    ''' <summary>
    ''' Returns False when the file cannot be opened, when the user cancels, or when the first field
    ''' lacks the expected marker. It returns True only after ReadSavedData has run.
    ''' </summary>
    Private Function Samples(ByVal path As String, ByVal DataName As String) As Boolean

        Dim fic As Integer = FreeFile()
        Try
            ' Any exception from opening the file is reported as "not found" and nothing is
            ' loaded.
            FileOpen(fic, path & DataName, OpenMode.Input, OpenAccess.Read)
        Catch ex As Exception
            Dim mymsg As MsgBoxResult
            mymsg = SharedSubroutines.msgboxA(path & vbCrLf & DataName & " not found",
                    MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Title:="Error")
            Samples = False
            GoTo exitHere
        End Try

        Dim mymsg1 As MsgBoxResult 'just in case + test result
        ' Cancel closes the already opened file before returning, so no file number is left open
        ' on that path.
        mymsg1 = MsgBox("Press OK to load sample Data" & vbCrLf &
                      "Then press Calculate to run it", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, Title:="Sample Instructions")
        If mymsg1 = MsgBoxResult.Cancel Then
            FileClose(fic)
            Samples = False
            GoTo exitHere
        End If

        Dim FirstField = ""
        Input(fic, FirstField)
        ' InStr with CompareMethod.Text matches the marker regardless of case anywhere in the
        ' first field; 0 means it is absent.
        Dim Ipos = InStr(FirstField, "InputDataForGearAnalysis", CompareMethod.Text)
        If Ipos <= 0 Then
            SharedSubroutines.msgboxA("SampeFile has been corrupted" & vbCrLf &
            "It cannot be opened",
            MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Title:="Data Check")
            FileClose(fic)
            Samples = False
            GoTo exitHere
        End If


        ' On success the still-open file number is passed on, so ReadSavedData reads from the
        ' position after the first field.
        ReadSavedData(fic, DataName)
        Return True
' The jump target returns whatever value Samples was last given, which is False on every path that
' reaches it.
exitHere:
        Exit Function
    End Function

    Private Sub rbExternal_CheckedChanged(
            sender As Object,
            e As EventArgs) _
            Handles rbExternal.CheckedChanged
        ' External and internal meshes both re-enable the gear tooth box and show the gear profile
        ' shift that rack mode hides.
        If rbExternal.Checked = True Then
            gbLoading.Visible = False
            ProjectParameters.MeshType = ProjectParameters.Mesh_Type.External
            txtNrOfTeethGear.Enabled = True
            txtProfileShiftGear.Visible = True
            lblProfileShiftGear.Visible = True
        End If
    End Sub

    Private Sub rbInternal_CheckedChanged(
            sender As Object,
            e As EventArgs) _
            Handles rbInternal.CheckedChanged
        If rbInternal.Checked = True Then
            gbLoading.Visible = False
            ProjectParameters.MeshType = ProjectParameters.Mesh_Type.Internal
            txtNrOfTeethGear.Enabled = True
            txtProfileShiftGear.Visible = True
            lblProfileShiftGear.Visible = True
        End If
    End Sub

    Private Sub rbRack_CheckedChanged(
            sender As Object,
            e As EventArgs) _
            Handles rbRack.CheckedChanged
        If rbRack.Checked = True Then
            lblCD.Visible = False
            txtCD.Visible = False
            gbLoading.Visible = False
            ' Rack mode is stored as the plain value 2. The gear tooth count is fixed at 999 and
            ' locked, and the gear profile shift is cleared and hidden.
            ProjectParameters.MeshType = 2
            txtNrOfTeethGear.Text = "999"
            txtNrOfTeethGear.Enabled = False
            txtProfileShiftGear.Text = ""
            txtProfileShiftGear.Visible = False
            lblProfileShiftGear.Visible = False
        End If
    End Sub
    Private Sub InLbfToolStripMenuItem_Click(sender As Object, e As EventArgs) _
            Handles InLbfToolStripMenuItem.Click
        ' The two unit items act as a pair. Clicking either one unchecks the other, and an item
        ' found unchecked is checked again, so one unit stays selected.
        If InLbfToolStripMenuItem.Checked = True Then
            FtLbfToolStripMenuItem.Checked = False
        Else
            InLbfToolStripMenuItem.Checked = True
            FtLbfToolStripMenuItem.Checked = False
        End If
    End Sub

    Private Sub FtLbfToolStripMenuItem_Click(sender As Object, e As EventArgs) _
            Handles FtLbfToolStripMenuItem.Click
        If FtLbfToolStripMenuItem.Checked = True Then
            InLbfToolStripMenuItem.Checked = False
        Else
            FtLbfToolStripMenuItem.Checked = True
            InLbfToolStripMenuItem.Checked = False
        End If
    End Sub

    Private Sub HoursOfLifeToolStripMenuItem_Click(sender As Object, e As EventArgs) _
            Handles HoursOfLifeToolStripMenuItem.Click
        Dim tempMsg As String
        Dim Hours = ProjectParameters.Hours(0)
        ' A missing or non-positive first value is shown as 100,000 hours in the prompt.
        If Hours <= 0 Then Hours = 100000
        tempMsg = InputBox("Enter one to five values separated by spaces",
                       "Hours of life for analysis",
                       Format(Hours, "#,##0."))

        ' InputBox returns an empty string on Cancel, so the stored hours are then left unchanged.
        ' Either way the text box shows the first stored value.
        If tempMsg <> vbNullString Then SharedSubroutines.UnpackNrs(tempMsg, ProjectParameters.Hours)

        Me.txtHoursOfLife.Text = Format(ProjectParameters.Hours(0), "#,##0.")
    End Sub

    Private Sub chkIdlerPinion_CheckedChanged(
            sender As Object,
            e As EventArgs) _
            Handles chkIdlerPinion.CheckedChanged
        If chkIdlerPinion.Checked = True Then
            ' A checked idler box is shown in red so the idler setting stands out; unchecked
            ' returns it to light gray.
            chkIdlerPinion.BackColor = Color.Red
        Else
            chkIdlerPinion.BackColor = Color.LightGray
        End If
    End Sub

    Private Sub chkIdlerGear_CheckedChanged(
            sender As Object,
            e As EventArgs) _
            Handles chkIdlerGear.CheckedChanged
        If chkIdlerGear.Checked = True Then
            chkIdlerGear.BackColor = Color.Red
        Else
            chkIdlerGear.BackColor = Color.LightGray
        End If
    End Sub

    Private Sub rbConeDist_CheckedChanged(sender As Object, e As EventArgs) _
            Handles rbConeDist.CheckedChanged
        ' The cone-distance and module/DP options are exclusive. Each shows its own input and
        ' hides the other's, and only the handler of the newly checked button acts.
        If rbConeDist.Checked = True Then
            txtConeDist.Visible = True
            gbDPorModule.Visible = False
        End If
    End Sub

    Private Sub rbModuleDP_CheckedChanged(sender As Object, e As EventArgs) _
            Handles rbModuleDP.CheckedChanged
        If rbModuleDP.Checked = True Then
            txtConeDist.Visible = False
            gbDPorModule.Visible = True
        End If
    End Sub

    Private Sub chkStdTipRad_CheckedChanged(sender As Object, e As EventArgs) _
            Handles chkStdTipRad.CheckedChanged
        ' A standard tip radius hides both cutter tip radius inputs and their labels; clearing the
        ' box shows them again for manual entry.
        If chkStdTipRad.Checked = True Then
            lblCutterTipRadPinion.Visible = False
            lblCutterTipRadGear.Visible = False
            txtCutterTipRadPinion.Visible = False
            txtCutterTipRadGear.Visible = False
        Else
            lblCutterTipRadPinion.Visible = True
            lblCutterTipRadGear.Visible = True
            txtCutterTipRadPinion.Visible = True
            txtCutterTipRadGear.Visible = True
        End If
    End Sub


End Class
