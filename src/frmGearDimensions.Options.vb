' Keeps the gear-dimension form's option groups consistent as the user picks pitch units, accuracy
' standard, profile-shift mode, backlash class, job type and mesh type. Most CheckedChanged
' handlers act only when their button becomes checked, then show, hide, enable or check other
' controls, so checking one button often runs further handlers before it returns. Results reach
' the rest of the form through shared fields: GModule (module in mm), MeshCode (0 external, 1
' internal, 2 rack), BacklashLetters and the saved quality indices. GModule must be set, as
' CircularPitchInChosen does, before BallDiameterDefault runs, and a standard must be checked
' before SetQualityList can fill its lists.
Option Strict Off
Option Explicit On
Partial Public Class frmGearDimensions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Treats the inch circular pitch as the entered value: module, millimetre pitch and diametral
    ''' pitch are derived from it and the helix angle, then every pitch box except the inch one is
    ''' locked.
    ''' </summary>
    Private Sub CircularPitchInChosen()
        Dim CircularPitch As Double
        Dim HelixAngle As Double
        CircularPitch = Value(txtCircularPitchIN.Text, "")
        ' The helix angle is built from its degree, minute and second boxes and turned into
        ' radians; for 15° 30' 0" the inner sum is (0/60 + 30)/60 + 15 = 15.5°, about 0.2705 rad.
        HelixAngle = ((Value(txtHelixAngleSec.Text, "") / 60 + Value(txtHelixAngleMin.Text, "")) / 60 + Value(txtHelixAngleDeg.Text, "")) * System.Math.PI / 180
        ' Module in mm is 25.4 mm per inch times the circular pitch times cos of the helix angle,
        ' over pi. A spur pitch of 0.5 in gives 25.4 × 0.5 / 3.1416 ≈ 4.0425, shown as "4.043";
        ' the same pitch at 15.5° gives about 3.895. GModule is a shared field that
        ' BallDiameterDefault later reads.
        GModule = 25.4 * CircularPitch * System.Math.Cos(HelixAngle) / System.Math.PI
        ' A pitch of 0.5 in is shown as "12.7"; the 0.0### format drops trailing zeros after the
        ' first decimal.
        txtCircularPitchMM.Text = Format(CircularPitch * 25.4, "0.0###")
        txtModule.Text = Format(GModule, "0.0##")
        ' Diametral pitch is pi over the pitch times cos of the helix angle, 3.1416 / 0.5 = 6.2832
        ' in the spur example. The guard keeps a zero or negative pitch from dividing by zero; the
        ' box then keeps whatever text it had.
        If CircularPitch > 0 Then
            txtDiametralPitch.Text = Format(System.Math.PI / (CircularPitch * System.Math.Cos(HelixAngle)), "0.0###")
        End If
        ' Module, diametral pitch and mm pitch become read-only results, and the stub pitch box
        ' and its slash label are cleared and hidden.
        txtModule.Enabled = False
        txtDiametralPitch.Enabled = False
        txtDiametralPitchStub.Text = ""
        txtDiametralPitchStub.Visible = False
        lblSlash.Visible = False
        txtCircularPitchIN.Enabled = True
        txtCircularPitchMM.Enabled = False

        ' Only the AGMA standards are offered for inch pitch. DIN and ISO are disabled, so a
        ' checked one is moved to AGMA 2000 before SetQualityList runs.
        rbDIN3963.Enabled = False
        rbISOStandards.Enabled = False
        rbAGMA2000.Enabled = True
        rbAGMA2015.Enabled = True

        If rbDIN3963.Checked Or rbISOStandards.Checked Then
            rbAGMA2000.Checked = True
        End If
        ' SetQualityList fills the AGMA lists only when rbDiametralPitch or rbCircularPitchIn is
        ' checked; with neither it returns and leaves both quality lists empty.
        SetQualityList()
        ' SetQualityList hides the metric letter classes in inch mode, so if none of Standard,
        ' Reduced or Special is checked, Standard is checked, and its handler sets BacklashLetters
        ' to "Standard".
        If rbBacklashStandard.Checked = False And rbBacklashReduced.Checked = False And rbBacklashSpecial.Checked = False Then
            rbBacklashStandard.Checked = True
        End If
        SetToEnglish()

    End Sub
    ''' <summary>
    ''' Handlers ending in P work on the pinion's controls and those ending in G on the gear's; each
    ''' profile-shift handler acts only on becoming checked, since CheckedChanged also fires when a
    ''' button is cleared.
    ''' </summary>
    Private Sub rbUnspecifiedProfileShiftP_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbUnspecifiedProfileShiftP.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbUnspecifiedProfileShiftP.Checked = True Then
            ' The preferred ES and EB buttons are kept in pinion and gear pairs by their handlers,
            ' so a gear still on a preferred option is moved to unspecified rather than left
            ' paired with a pinion that is not.
            If rbPrefProfileShiftESG.Checked = True Or rbPrefProfileShiftEBG.Checked = True Then rbUnspecifiedProfileShiftG.Checked = True ' Change 05/10/31 rbPrefProfileShiftESP error fix
            txtSpecifiedProfileShiftP.Visible = False
            gbBallDimensionsP.Visible = False
            gbBaseTanDimensionsP.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' If the gear side also has a fixed shift (specified or standard) and the center distance is
    ''' fixed (standard or non-standard), all three cannot hold at once, so one of them has to give
    ''' way.
    ''' </summary>
    Private Sub rbSpecifiedProfileShiftP_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbSpecifiedProfileShiftP.CheckedChanged
        ' Changed 02/10/16 New control framework
        If rbSpecifiedProfileShiftP.Checked = True Then
            If (rbSpecifiedProfileShiftG.Checked Or rbStandardProfileShiftG.Checked) _
                And (rbStandardCD.Checked Or rbNonStandardCD.Checked) Then
                ' With chkCalculateHelixAngle checked the user is only warned and the pinion goes
                ' back to unspecified. Otherwise the user is asked whether to calculate the center
                ' distance instead: Yes checks rbCalculateCD and keeps both shifts, No moves the
                ' gear to unspecified.
                If chkCalculateHelixAngle.Checked Then
                    Dim Response As MsgBoxResult
                    Response = msgboxA("Two Profile shifts cannot be specified when" & vbCrLf & _
                            "the center distance is specified and" & vbCrLf & "calculate centerdistance is checked", vbExclamation, "Input Data Check", 0)
                    rbUnspecifiedProfileShiftP.Checked = True
                    txtSpecifiedProfileShiftP.Visible = False
                Else
                    Dim Response As MsgBoxResult
                    Response = msgboxA("Two Profile shifts cannot be specified when" & vbCrLf & _
                            "the center distance is specified" & vbCrLf & "Change Center distance to 'Calculate'?", _
                            vbQuestion + vbYesNo + vbDefaultButton2, "Input Data Check", 0)
                    If Response = vbYes Then
                        rbCalculateCD.Checked = True
                    Else
                        rbUnspecifiedProfileShiftG.Checked = True
                        txtSpecifiedProfileShiftP.Visible = False
                    End If
                End If
            Else

            End If
            ' These follow the button's state after the conflict handling, not its state at entry,
            ' so if that handling left it unchecked the shift box is hidden and disabled as well.
            txtSpecifiedProfileShiftP.Visible = rbSpecifiedProfileShiftP.Checked
            txtSpecifiedProfileShiftP.Enabled = rbSpecifiedProfileShiftP.Checked
            ' A fixed pinion shift cannot sit beside a preferred gear option, so the gear falls
            ' back to unspecified.
            If rbPrefProfileShiftESG.Checked = True Or rbPrefProfileShiftEBG.Checked = True Then rbUnspecifiedProfileShiftG.Checked = True ' Change 05/10/31 rbPrefProfileShiftESP error fix
            gbBallDimensionsP.Visible = False
            gbBaseTanDimensionsP.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' A standard profile shift means a shift of zero, so the box is shown holding "0.0" and locked
    ''' against editing. The conflict check matches the specified-shift handler, but in both of its
    ''' fallbacks it is the gear that is moved to unspecified.
    ''' </summary>
    Private Sub rbStandardProfileShiftP_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbStandardProfileShiftP.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbStandardProfileShiftP.Checked = True Then
            txtSpecifiedProfileShiftP.Visible = True
            txtSpecifiedProfileShiftP.Text = "0.0"
            txtSpecifiedProfileShiftP.Enabled = False
            If (rbSpecifiedProfileShiftG.Checked Or rbStandardProfileShiftG.Checked) _
                And (rbStandardCD.Checked Or rbNonStandardCD.Checked) Then
                If chkCalculateHelixAngle.Checked Then
                    Dim Response As MsgBoxResult
                    Response = msgboxA("Two Profile shifts cannot be specified when" & vbCrLf & _
                            "the center distance is specified and" & vbCrLf & "Calculate Helix angle is checked", vbExclamation, "Input Data Check", vbYes)
                    rbUnspecifiedProfileShiftG.Checked = True
                    txtSpecifiedProfileShiftG.Visible = False
                Else
                    Dim Response As MsgBoxResult
                    Response = msgboxA("Two Profile shifts cannot be specified when" & vbCrLf & _
                            "the center distance is specified" & vbCrLf & "Change Center distance to 'Calculate'?", _
                             vbQuestion + vbYesNo + vbDefaultButton2, "Input Data Check", vbYes)
                    If Response = vbYes Then
                        rbCalculateCD.Checked = True
                    Else
                        rbUnspecifiedProfileShiftG.Checked = True
                        txtSpecifiedProfileShiftG.Visible = False
                    End If
                End If
            Else

            End If
            If rbPrefProfileShiftESG.Checked = True Or rbPrefProfileShiftEBG.Checked = True Then rbUnspecifiedProfileShiftG.Checked = True ' Change 05/10/31 rbPrefProfileShiftESP error fix
            gbBallDimensionsP.Visible = False
            gbBaseTanDimensionsP.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Choosing the pinion's preferred ES option also checks the gear's ES option, whose handler
    ''' checks this one back; because it is already checked no second event is raised, which ends
    ''' the exchange. The EB pair below works the same way.
    ''' </summary>
    Private Sub optPrefProfileShiftESP_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbPrefProfileShiftESP.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbPrefProfileShiftESP.Checked = True Then
            rbPrefProfileShiftESG.Checked = True
            txtSpecifiedProfileShiftP.Visible = False
        End If
    End Sub

    Private Sub optPrefProfileShiftEBP_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbPrefProfileShiftEBP.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbPrefProfileShiftEBP.Checked = True Then
            rbPrefProfileShiftEBG.Checked = True
            txtSpecifiedProfileShiftP.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Gear-side mirror of the pinion's unspecified handler: a pinion left on a preferred ES or EB
    ''' option is moved to unspecified before the gear's shift box and known-dimension groups are
    ''' hidden.
    ''' </summary>
    Private Sub rbUnspecifiedProfileShiftG_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbUnspecifiedProfileShiftG.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbUnspecifiedProfileShiftG.Checked = True Then
            If rbPrefProfileShiftESP.Checked = True Or rbPrefProfileShiftEBP.Checked = True Then rbUnspecifiedProfileShiftP.Checked = True ' Change 05/10/31 rbPrefProfileShiftESP error fix
            txtSpecifiedProfileShiftG.Visible = False
            gbBallDimensionsG.Visible = False
            gbBaseTanDimensionsG.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Gear-side mirror of the pinion's specified-shift check, reading the pinion's buttons
    ''' instead. Both the warning path and a No answer move the gear to unspecified and hide its
    ''' box.
    ''' </summary>
    Private Sub rbSpecifiedProfileShiftG_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbSpecifiedProfileShiftG.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbSpecifiedProfileShiftG.Checked = True Then
            If (rbSpecifiedProfileShiftP.Checked Or rbStandardProfileShiftP.Checked) _
                And (rbStandardCD.Checked Or rbNonStandardCD.Checked) Then
                If chkCalculateHelixAngle.Checked Then
                    Dim Response As MsgBoxResult
                    Response = msgboxA("Two Profile shifts cannot be specified when" & vbCrLf & _
                            "the center distance is specified and" & vbCrLf & "calculate center distance is checked", vbExclamation, "Inpt Data Check", vbYes)
                    rbUnspecifiedProfileShiftG.Checked = True
                    txtSpecifiedProfileShiftG.Visible = False
                Else
                    Dim Response As MsgBoxResult
                    Response = msgboxA("Two Profile shifts cannot be specified when" & vbCrLf & _
                            "the center distance is specified" & vbCrLf & "Change Center distance to 'Calculate'?", _
                             vbQuestion + vbYesNo, "Inpt Data Check", vbYes)
                    If Response = vbYes Then
                        rbCalculateCD.Checked = True
                    Else
                        rbUnspecifiedProfileShiftG.Checked = True
                        txtSpecifiedProfileShiftG.Visible = False
                    End If
                End If
            Else

            End If
            ' Visibility again follows the final state, so the box is hidden if the conflict path
            ' left the gear's option unchecked.
            txtSpecifiedProfileShiftG.Visible = rbSpecifiedProfileShiftG.Checked
            txtSpecifiedProfileShiftG.Enabled = rbSpecifiedProfileShiftG.Checked
            If rbPrefProfileShiftESP.Checked = True Or rbPrefProfileShiftEBP.Checked = True Then rbUnspecifiedProfileShiftP.Checked = True ' Change 05/10/31 rbPrefProfileShiftESP error fix
            gbBallDimensionsG.Visible = False
            gbBaseTanDimensionsG.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The standard gear shift is zero and is shown locked as "0.0"; the conflict handling is the
    ''' same as in the gear's specified-shift handler.
    ''' </summary>
    Private Sub rbStandardProfileShiftG_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbStandardProfileShiftG.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbStandardProfileShiftG.Checked = True Then
            txtSpecifiedProfileShiftG.Visible = True
            txtSpecifiedProfileShiftG.Text = "0.0"
            txtSpecifiedProfileShiftG.Enabled = False
            If (rbSpecifiedProfileShiftP.Checked Or rbStandardProfileShiftP.Checked) _
                And (rbStandardCD.Checked Or rbNonStandardCD.Checked) Then
                If chkCalculateHelixAngle.Checked Then
                    Dim Response As MsgBoxResult
                    Response = msgboxA("Two Profile shifts cannot be specified when" & vbCrLf & _
                            "the center distance is specified and" & vbCrLf & "calculate center distance is checked", vbExclamation, "Inpt Data Check", vbYes)
                    rbUnspecifiedProfileShiftG.Checked = True
                    txtSpecifiedProfileShiftG.Visible = False
                Else
                    Dim Response As MsgBoxResult
                    Response = msgboxA("Two Profile shifts cannot be specified when" & vbCrLf & _
                            "the center distance is specified" & vbCrLf & "Change Center distance to 'Calculate'?", _
                             vbQuestion + vbYesNo, "Inpt Data Check", vbYes)
                    If Response = vbYes Then
                        rbCalculateCD.Checked = True
                    Else
                        rbUnspecifiedProfileShiftG.Checked = True
                        txtSpecifiedProfileShiftG.Visible = False
                    End If
                End If
            Else

            End If
            If rbPrefProfileShiftESP.Checked = True Or rbPrefProfileShiftEBP.Checked = True Then rbUnspecifiedProfileShiftP.Checked = True ' Change 05/10/31 rbPrefProfileShiftESP error fix
            gbBallDimensionsG.Visible = False
            gbBaseTanDimensionsG.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the pinion's ES handler; the two handlers check each other's button, and setting a
    ''' button that is already checked raises no further event.
    ''' </summary>
    Private Sub optPrefProfileShiftESG_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbPrefProfileShiftESG.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbPrefProfileShiftESG.Checked = True Then
            rbPrefProfileShiftESP.Checked = True
            txtSpecifiedProfileShiftG.Visible = False
        End If
    End Sub

    Private Sub optPrefProfileShiftEBG_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbPrefProfileShiftEBG.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbPrefProfileShiftEBG.Checked = True Then
            rbPrefProfileShiftEBP.Checked = True
            txtSpecifiedProfileShiftG.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The DIN 3963 and ISO lists apply only to metric pitch (module or mm circular pitch), so the
    ''' quality lists are rebuilt only then; in inch circular pitch mode CircularPitchInChosen
    ''' disables these buttons.
    ''' </summary>
    Private Sub optDIN3963_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbDIN3963.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbDIN3963.Checked = True And (rbModule.Checked = True Or rbCircularPitchMm.Checked = True) Then
            SetQualityList()
        End If
    End Sub

    Private Sub optISOStandards_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbISOStandards.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbISOStandards.Checked = True And (rbModule.Checked = True Or rbCircularPitchMm.Checked = True) Then
            SetQualityList()
        End If
    End Sub
    ''' <summary>
    ''' Refills both quality combo boxes with the grades of the checked standard and shows the
    ''' backlash options that belong to the unit system. Selections are kept by position: they are
    ''' saved before Clear, which resets SelectedIndex to -1, and restored afterwards, clamped to
    ''' the new list length.
    ''' </summary>
    Private Sub SetQualityList()
        ' Change 2006.06.01 Routine rewritten
        Dim QualityListAGMA2000() As String = New String() {"  Q 15", "  Q 14", "  Q 13", "  Q 12", "  Q 11", "  Q 10", "  Q  9", "  Q  8"}
        Dim QualityListAGMA2015() As String = New String() {"  A  2", "  A  3", "  A  4", "  A  5", "  A  6", _
                                    "  A  7", "  A  8", "  A  9", "  A 10", "  A 11"}
        Dim QualityListDIN() As String = New String() {"DIN 2", "DIN 3", "DIN 4", "DIN 5", "DIN 6", "DIN 7", "DIN 8", "DIN 9"}
        Dim QualityListISO() As String = New String() {"ISO 2", "ISO 3", "ISO 4", "ISO 5", "ISO 6", "ISO 7", "ISO 8", "ISO 9"}

        ' QualityIndexP and QualityIndexG are class fields, so the saved positions outlast a call
        ' that exits early.
        QualityIndexP = cmbQualityP.SelectedIndex
        QualityIndexG = cmbQualityG.SelectedIndex

        cmbQualityP.Items.Clear()
        cmbQualityG.Items.Clear()

        ' Metric pitch shows the letter backlash classes BC to G and hides Standard and Reduced;
        ' inch pitch does the reverse. rbBacklashSpecial is left as it is in both cases.
        If rbModule.Checked = True Or rbCircularPitchMm.Checked = True Then
            rbBacklashBC.Visible = True
            rbBacklashCD.Visible = True
            rbBacklashD.Visible = True
            rbBacklashF.Visible = True
            rbBacklashG.Visible = True
            rbBacklashStandard.Visible = False
            rbBacklashReduced.Visible = False
            If rbDIN3963.Checked Or rbISOStandards.Checked Then
                If rbDIN3963.Checked = True Then
                    cmbQualityP.Items.AddRange(QualityListDIN)
                    cmbQualityG.Items.AddRange(QualityListDIN)
                Else
                    cmbQualityP.Items.AddRange(QualityListISO)
                    cmbQualityG.Items.AddRange(QualityListISO)
                End If
            Else
                ' With no standard checked the lists stay empty and nothing is selected.
                Exit Sub ' "No standard selected"
            End If
        ElseIf rbDiametralPitch.Checked = True Or rbCircularPitchIn.Checked = True Then
            rbBacklashBC.Visible = False
            rbBacklashCD.Visible = False
            rbBacklashD.Visible = False
            rbBacklashF.Visible = False
            rbBacklashG.Visible = False
            rbBacklashStandard.Visible = True
            rbBacklashReduced.Visible = True
            If rbAGMA2000.Checked Or rbAGMA2015.Checked Then
                If rbAGMA2000.Checked Then
                    cmbQualityP.Items.AddRange(QualityListAGMA2000)
                    cmbQualityG.Items.AddRange(QualityListAGMA2000)
                Else
                    cmbQualityP.Items.AddRange(QualityListAGMA2015)
                    cmbQualityG.Items.AddRange(QualityListAGMA2015)
                End If
            Else
                Exit Sub ' "No standard selected"
            End If
        Else
            ' With neither metric nor inch pitch checked, the backlash buttons are left untouched
            ' and the lists stay empty.
            Exit Sub ' "No Units selected"
        End If
        ' Clamps the saved position into the new list. Leaving A 11 (index 9 of 10) for AGMA 2000
        ' gives Min(9, 7) = 7, which is "  Q  8"; a saved -1 becomes Max(0, -1) = 0, the first
        ' grade. Position, not grade, is kept: index 0 is Q 15 in AGMA 2000 but A 2 in AGMA 2015.
        cmbQualityP.SelectedIndex = Math.Max(0, Math.Min(QualityIndexP, cmbQualityP.Items.Count - 1))
        cmbQualityG.SelectedIndex = Math.Max(0, Math.Min(QualityIndexG, cmbQualityG.Items.Count - 1))
        ' End Change 2006.06.01

    End Sub
    ''' <summary>
    ''' Spur gears have no helix angle: its group is hidden, the degree, minute and second boxes are
    ''' cleared, and chkCalculateHelixAngle is cleared and hidden so that later checks never see it
    ''' set.
    ''' </summary>
    Private Sub optSpur_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbSpur.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbSpur.Checked Then
            gbHelixAngle.Visible = False
            txtHelixAngleDeg.Text = ""
            txtHelixAngleMin.Text = ""
            txtHelixAngleSec.Text = ""
            chkCalculateHelixAngle.Checked = False
            chkCalculateHelixAngle.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' The calculate-helix checkbox is offered only for a new pinion and gear pair; for any other
    ''' job it is hidden and the angle boxes are cleared.
    ''' </summary>
    Private Sub optHelical_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbHelical.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbHelical.Checked Then
            gbHelixAngle.Visible = True
            If rbNewPinionGear.Checked Then
                chkCalculateHelixAngle.Visible = True
            Else
                chkCalculateHelixAngle.Visible = False
                txtHelixAngleDeg.Text = ""
                txtHelixAngleMin.Text = ""
                txtHelixAngleSec.Text = ""
            End If
        End If

    End Sub
    ''' <summary>
    ''' Each backlash handler stores its class as text in the shared BacklashLetters field, and
    ''' every class except Special hides the special backlash group.
    ''' </summary>
    Private Sub optBacklashBC_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbBacklashBC.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbBacklashBC.Checked Then
            BacklashLetters = "BC" ' Change 02/05/17
            gbSpecialBacklash.Visible = False
        End If
    End Sub
    Private Sub optBacklashCD_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbBacklashCD.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbBacklashCD.Checked Then
            BacklashLetters = "CD" ' Change 02/05/17
            gbSpecialBacklash.Visible = False
        End If
    End Sub
    Private Sub optBacklashD_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbBacklashD.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbBacklashD.Checked Then
            BacklashLetters = "D" ' Change 02/05/17
            gbSpecialBacklash.Visible = False
        End If
    End Sub
    Private Sub optBacklashF_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbBacklashF.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbBacklashF.Checked Then
            BacklashLetters = "F" ' Change 02/05/17
            gbSpecialBacklash.Visible = False
        End If
    End Sub
    Private Sub optBacklashG_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbBacklashG.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbBacklashG.Checked Then
            BacklashLetters = "G" ' Change 02/05/17
            gbSpecialBacklash.Visible = False
        End If
    End Sub
    Private Sub optBacklashStandard_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbBacklashStandard.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbBacklashStandard.Checked Then
            BacklashLetters = "Standard" ' Change 02/05/17
            gbSpecialBacklash.Visible = False
        End If
    End Sub
    Private Sub optBacklashReduced_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbBacklashReduced.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbBacklashReduced.Checked Then
            BacklashLetters = "Reduced" ' Change 02/05/17
            gbSpecialBacklash.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Special is the only class that shows gbSpecialBacklash.
    ''' </summary>
    Private Sub optBacklashSpecial_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbBacklashSpecial.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbBacklashSpecial.Checked Then
            BacklashLetters = "Special" ' Change 02/05/17
            gbSpecialBacklash.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' New pinion and gear: nothing is known yet, so the center distance goes back to standard,
    ''' both sides go to unspecified profile shift, and known ball and base-tangent values are
    ''' cleared.
    ''' </summary>
    Private Sub optNewPinionGear_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbNewPinionGear.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbNewPinionGear.Checked Then
            gbCenterDistance.Visible = True
            ' rbCalculateCD is cleared before rbStandardCD is checked; optStandardCD then skips
            ' its two-side check because rbNewPinionGear is already checked.
            rbCalculateCD.Checked = False
            rbStandardCD.Checked = True
            rbUnspecifiedProfileShiftP.Visible = True
            rbUnspecifiedProfileShiftG.Visible = True
            ' Checking these runs the unspecified handlers, which also break up any preferred ES
            ' or EB pair.
            rbUnspecifiedProfileShiftP.Checked = True
            rbUnspecifiedProfileShiftG.Checked = True
            txtBallDiaKnownP.Text = ""
            rbBaseTanDimensionKnownP.Checked = False
            txtBaseTangentKnownP.Text = ""
            txtBallDiaKnownG.Text = ""
            rbBallDimensionG.Checked = False
            txtBaseTangentKnownG.Text = ""
            ' Changed 01/15/05 Began change #VBA001
            If rbInternalGear.Checked Or rbRack.Checked Then
                rbPrefProfileShiftESG.Visible = False
                rbPrefProfileShiftEBG.Visible = False
            Else
                rbPrefProfileShiftESG.Visible = True
                rbPrefProfileShiftEBG.Visible = True
            End If
            ' Changed 01/15/05 End change #VBA001
            rbPrefProfileShiftESP.Visible = True
            rbPrefProfileShiftEBP.Visible = True
            gbInspectionP.Visible = True
            ' The inspection ball diameter and teeth-spanned boxes are reset to "0" on both sides.
            txtInspectionBallDiameterP.Text = CStr(0)
            txtInspTeethSpannedP.Text = CStr(0)
            gbInspectionG.Visible = True
            txtInspectionBallDiameterG.Text = CStr(0)
            txtInspTeethSpannedG.Text = CStr(0)
            chkCalculateHelixAngle.Visible = True

            ' Called with 0 and 1, the same pinion and gear indices that BallDiameterDefault uses,
            ' with False for both since neither member exists yet, and with the current MeshCode.
            KnownDimOnOff(0, False, MeshCode)
            KnownDimOnOff(1, False, MeshCode)
        End If
    End Sub
    ''' <summary>
    ''' Mating an existing gear: the gear's profile shift is known, so the gear is forced to a
    ''' specified shift and its unspecified and preferred options are hidden, while the pinion
    ''' starts unspecified. Preferred ES and EB options are cleared on both sides because they only
    ''' work as a pair.
    ''' </summary>
    Private Sub optMateExistingGear_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbMateExistingGear.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbMateExistingGear.Checked Then
            rbUnspecifiedProfileShiftG.Visible = False
            rbPrefProfileShiftESG.Checked = False
            rbPrefProfileShiftEBG.Checked = False
            rbPrefProfileShiftESG.Visible = False
            rbPrefProfileShiftEBG.Visible = False
            rbPrefProfileShiftESP.Checked = False
            rbPrefProfileShiftEBP.Checked = False
            rbPrefProfileShiftESP.Visible = False
            rbPrefProfileShiftEBP.Visible = False

            rbUnspecifiedProfileShiftP.Visible = True
            rbUnspecifiedProfileShiftP.Checked = True
            txtBallDiaKnownP.Text = ""
            ' Change 02/05/16 Begin teeth spanned change
            gbInspectionP.Visible = True
            txtInspectionBallDiameterP.Text = CStr(0)
            txtInspTeethSpannedP.Text = CStr(0)
            gbInspectionG.Visible = False
            chkInspectionBallDiaG.Checked = False
            chkInspectionBaseTanTeethSpannedG.Checked = False
            ' Change 02/05/16 End teeth spanned change
            txtInspectionBallDiameterG.Text = CStr(0)
            txtInspTeethSpannedG.Text = CStr(0)
            chkCalculateHelixAngle.Checked = False
            chkCalculateHelixAngle.Visible = False
            gbCenterDistance.Visible = True
            ' Order matters: the pinion is already unspecified when rbStandardCD is checked, so
            ' optStandardCD finds only one fixed side and raises no error; the gear's
            ' specified-shift handler then finds no fixed pinion shift and shows no prompt.
            rbStandardCD.Checked = True
            rbSpecifiedProfileShiftG.Enabled = True
            rbSpecifiedProfileShiftG.Checked = True
            ' Only the gear, index 1, gets known-dimension inputs.
            KnownDimOnOff(0, False, MeshCode)
            KnownDimOnOff(1, True, MeshCode)
        End If
    End Sub
    ''' <summary>
    ''' Mirror of the mate-existing-gear case with the sides swapped: the pinion gets the specified
    ''' shift and its inspection group is hidden, while the gear starts unspecified and keeps its
    ''' inspection group.
    ''' </summary>
    Private Sub optMateExistingPinion_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbMateExistingPinion.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbMateExistingPinion.Checked Then
            rbUnspecifiedProfileShiftP.Visible = False
            rbPrefProfileShiftESG.Checked = False
            rbPrefProfileShiftEBG.Checked = False
            rbPrefProfileShiftESG.Visible = False
            rbPrefProfileShiftEBG.Visible = False
            rbPrefProfileShiftESP.Checked = False
            rbPrefProfileShiftEBP.Checked = False
            rbPrefProfileShiftESP.Visible = False
            rbPrefProfileShiftEBP.Visible = False
            rbUnspecifiedProfileShiftG.Checked = True
            rbUnspecifiedProfileShiftG.Visible = True
            txtBallDiaKnownG.Text = ""
            ' Change 02/05/16 Begin teeth spanned change
            gbInspectionP.Visible = False
            chkInspectionBallDiaP.Checked = False
            txtInspectionBallDiameterP.Text = CStr(0)
            chkInspectionBaseTanTeethSpannedP.Checked = False
            txtInspTeethSpannedP.Text = CStr(0)
            gbInspectionG.Visible = True
            ' Change 02/05/16 End teeth spanned change
            txtInspectionBallDiameterG.Text = CStr(0)
            txtInspTeethSpannedG.Text = CStr(0)
            chkCalculateHelixAngle.Checked = False
            chkCalculateHelixAngle.Visible = False
            gbCenterDistance.Visible = True
            rbSpecifiedProfileShiftP.Visible = True
            rbSpecifiedProfileShiftP.Enabled = True
            ' Here the pinion is made specified before rbStandardCD is checked; since the gear was
            ' set to unspecified earlier, neither the specified-shift handler nor optStandardCD
            ' finds two fixed sides.
            rbSpecifiedProfileShiftP.Checked = True
            rbStandardCD.Checked = True
            KnownDimOnOff(0, True, MeshCode)
            KnownDimOnOff(1, False, MeshCode)
        End If
    End Sub
    ''' <summary>
    ''' Existing pinion and gear: both members are known, so the center distance is calculated
    ''' rather than fixed, neither side may be unspecified, no preferred options or inspection
    ''' groups are offered, and helix calculation is turned off.
    ''' </summary>
    Private Sub optExistPinionGear_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbExistPinionGear.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbExistPinionGear.Checked Then
            gbCenterDistance.Visible = True
            ' Checking rbCalculateCD first takes the center distance off standard, so the two
            ' known sides set below never meet the check in optStandardCD.
            rbCalculateCD.Checked = True
            rbSpecifiedProfileShiftP.Visible = True
            rbBallDimensionP.Visible = True
            rbBaseTanDimensionKnownP.Visible = True
            rbSpecifiedProfileShiftG.Visible = True
            rbBallDimensionG.Visible = True
            rbBaseTanDimensionKnownG.Visible = True
            rbPrefProfileShiftESP.Visible = False
            rbPrefProfileShiftEBP.Visible = False
            rbPrefProfileShiftESG.Visible = False
            rbPrefProfileShiftEBG.Visible = False
            rbPrefProfileShiftESG.Checked = False
            rbPrefProfileShiftEBG.Checked = False
            ' Change 02/05/16 Begin teeth spanned change
            gbInspectionP.Visible = False
            chkInspectionBallDiaP.Checked = False
            txtInspectionBallDiameterP.Text = CStr(0)
            chkInspectionBaseTanTeethSpannedP.Checked = False
            txtInspTeethSpannedP.Text = CStr(0)
            gbInspectionG.Visible = False
            ' Change 02/05/16 End teeth spanned change
            chkInspectionBallDiaG.Checked = False
            txtInspectionBallDiameterG.Text = CStr(0)
            chkInspectionBaseTanTeethSpannedG.Checked = False
            txtInspTeethSpannedG.Text = CStr(0)
            chkCalculateHelixAngle.Checked = False
            chkCalculateHelixAngle.Visible = False
            rbUnspecifiedProfileShiftP.Visible = False
            rbUnspecifiedProfileShiftG.Visible = False
            KnownDimOnOff(0, True, MeshCode)
            KnownDimOnOff(1, True, MeshCode)
            ' The ball-dimension options are checked last, after KnownDimOnOff; when they become
            ' checked their handlers fill default ball diameters from BallDiameterDefault using
            ' the current GModule.
            rbBallDimensionP.Checked = True
            rbBallDimensionG.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' External mesh sets MeshCode to 0 and re-enables the gear tooth count and the preferred ES
    ''' and EB options, which the rack and internal cases disable.
    ''' </summary>
    Private Sub optExternalGear_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbExternalGear.CheckedChanged
        ' Change 02/10/16 simplified gear coding
        If rbExternalGear.Checked Then
            txtNTeethG.Enabled = True
            rbPrefProfileShiftESP.Enabled = True
            rbPrefProfileShiftESG.Enabled = True
            rbPrefProfileShiftEBP.Enabled = True
            rbPrefProfileShiftEBG.Enabled = True
            rbUnspecifiedProfileShiftG.Enabled = True
            txtSpecifiedProfileShiftG.Enabled = True
            MeshCode = 0
            gbInspectionG.Visible = True
            gbTolForG.Visible = True
            ' Known gear dimensions are refreshed for the new MeshCode only when the gear already
            ' exists.
            If rbExistPinionGear.Checked Or rbMateExistingGear.Checked Then
                KnownDimOnOff(1, True, MeshCode)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Internal mesh sets MeshCode to 1, turns off the preferred ES and EB options on both sides
    ''' and hides the gear's base-tangent option.
    ''' </summary>
    Private Sub optInternalGear_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbInternalGear.CheckedChanged
        ' Change 02/10/16 simplified gear coding
        If rbInternalGear.Checked Then
            txtNTeethG.Enabled = True
            ' A checked radio is moved off the preferred ES and EB options before they are
            ' disabled below.
            If rbPrefProfileShiftESP.Checked Or rbPrefProfileShiftEBP.Checked Then rbUnspecifiedProfileShiftP.Checked = True ' Change 02/05/16 Selection error fix
            If rbPrefProfileShiftESG.Checked Or rbPrefProfileShiftEBG.Checked Then rbUnspecifiedProfileShiftG.Checked = True ' Change 02/05/16 Selection error fix
            rbPrefProfileShiftESP.Enabled = False
            rbPrefProfileShiftESG.Enabled = False
            rbPrefProfileShiftEBP.Enabled = False
            rbPrefProfileShiftEBG.Enabled = False
            rbBaseTanDimensionKnownG.Visible = False
            txtSpecifiedProfileShiftG.Enabled = True
            rbUnspecifiedProfileShiftG.Enabled = True

            MeshCode = 1
            gbInspectionG.Visible = True
            gbTolForG.Visible = True
            If rbExistPinionGear.Checked Or rbMateExistingGear.Checked Then
                KnownDimOnOff(1, True, MeshCode)
            End If
        End If
    End Sub
    Private Sub optRack_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbRack.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbRack.Checked Then
            gbParametersG.Visible = False
            txtNTeethG.Text = CStr(999)
            txtNTeethG.Enabled = False
            ' Rack sets MeshCode to 2 with a fixed tooth count of 999 in a disabled box; the
            ' gear's parameters, inspection and tolerance groups are hidden, and the pinion's
            ' shift is reset to unspecified.
            MeshCode = 2
            rbUnspecifiedProfileShiftP.Checked = True
            gbInspectionG.Visible = False
            gbTolForG.Visible = False
        Else
            txtNTeethG.Text = ""
            gbParametersG.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Shows the ball group and fills a default ball diameter for a zero profile shift.
    ''' BallDiameterDefault returns mm, so in English units the value is divided by 25.4: a module
    ''' of 4 gives 1.728 × 4 = 6.912 mm, shown as "6.912", or 0.27213 in, shown as "0.2721".
    ''' </summary>
    Private Sub optBallDimensionP_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbBallDimensionP.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbBallDimensionP.Checked Then
            gbBallDimensionsP.Visible = True
            gbBaseTanDimensionsP.Visible = False
            If rbEnglish.Checked Then
                txtBallDiaKnownP.Text = Format((BallDiameterDefault(0, 0) / 25.4), "0.0000")
            Else
                txtBallDiaKnownP.Text = Format((BallDiameterDefault(0, 0)), "0.000")
            End If
            ' 12.04.24 removed default specified Profile shift
            txtSpecifiedProfileShiftP.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Gear version; index 1 selects the internal-gear factor inside BallDiameterDefault when
    ''' rbInternalGear is checked, giving 1.56 × 4 = 6.24 mm at a module of 4.
    ''' </summary>
    Private Sub optBallDimensionG_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbBallDimensionG.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbBallDimensionG.Checked Then
            gbBallDimensionsG.Visible = True
            gbBaseTanDimensionsG.Visible = False
            If rbEnglish.Checked Then
                txtBallDiaKnownG.Text = Format((BallDiameterDefault(1, 0) / 25.4), "0.0000")
            Else
                txtBallDiaKnownG.Text = Format((BallDiameterDefault(1, 0)), "0.000")
            End If
            ' 12.04.24 removed default specified Profile shift
            txtSpecifiedProfileShiftG.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Returns a default measuring ball diameter in mm as a multiple of GModule, so GModule must
    ''' already be set, and a GModule of zero gives zero. Index 1 is the gear, and for an internal
    ''' gear the factor is a fixed 1.56 whatever the profile shift.
    ''' </summary>
    Public Function BallDiameterDefault(ByVal Index As Integer, ByVal ProfileShift As Double) As Double
        ' Change 04/09/25 Begin change BallDiameterDefault
        If rbInternalGear.Checked And Index = 1 Then ' Corrects default ball diameter internal gear failure
            BallDiameterDefault = 1.56 * GModule
        Else
            ' Up to a shift of 0.5 the factor is 1.728. Above that, a quarter of the shift is
            ' added and the result is capped at 1.92 times the module: at module 2, a shift of 0.6
            ' gives 3.456 + 0.3 = 3.756, while 1.0 gives 3.956, cut to 3.84. The cap applies to
            ' shifts above 0.768.
            If ProfileShift <= 0.5 Then
                BallDiameterDefault = 1.728 * GModule
            Else
                BallDiameterDefault = 1.728 * GModule + 0.25 * ProfileShift * GModule
                BallDiameterDefault = System.Math.Min(BallDiameterDefault, 1.92 * GModule)
            End If
        End If
        ' Change 04/09/25 End change BallDiameterDefault
    End Function
    ''' <summary>
    ''' Known base-tangent dimension for the pinion: the ball group is swapped for the base-tangent
    ''' group and the specified-shift box is hidden.
    ''' </summary>
    Private Sub optBaseTanDimensionP_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbBaseTanDimensionKnownP.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbBaseTanDimensionKnownP.Checked Then
            gbBallDimensionsP.Visible = False
            gbBaseTanDimensionsP.Visible = True
            txtSpecifiedProfileShiftP.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Gear version; it also enables the base-tangent entry box.
    ''' </summary>
    Private Sub optBaseTanDimensionG_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbBaseTanDimensionKnownG.CheckedChanged
        ' Change 02/10/16 New control framework
        If rbBaseTanDimensionKnownG.Checked Then
            gbBallDimensionsG.Visible = False
            gbBaseTanDimensionsG.Visible = True
            txtSpecifiedProfileShiftG.Visible = False
            txtBaseTangentKnownG.Enabled = True
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles ExitToolStripMenuItem.Click
        ' Application.Exit closes every open form of the application, not just this one; End then
        ' ends the program, which Mono's Application.Exit leaves running when called from a dialog.
        Application.Exit()
        End
    End Sub

    ''' <summary>
    ''' For any job other than a new pair, a standard center distance cannot stand alongside fixed
    ''' or measured profiles on both sides, so the user is told and the center distance is switched
    ''' to calculate. A new pair gets no check. The non-standard distance box is hidden every time
    ''' this button becomes checked.
    ''' </summary>
    Private Sub optStandardCD_CheckedChanged(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles rbStandardCD.CheckedChanged
        Dim Response As MsgBoxResult
        If rbStandardCD.Checked Then
            If rbNewPinionGear.Checked Then
            Else
                ' A side counts as fixed when its shift is specified or standard or when its ball
                ' or base-tangent dimension is known; the error needs both sides to be fixed.
                If (rbSpecifiedProfileShiftP.Checked Or rbStandardProfileShiftP.Checked Or rbBallDimensionP.Checked Or rbBaseTanDimensionKnownP.Checked) _
                    And (rbSpecifiedProfileShiftG.Checked Or rbStandardProfileShiftG.Checked Or rbBallDimensionG.Checked Or rbBaseTanDimensionKnownG.Checked) Then
                    Response = msgboxA("Cannot choose standard center distance when both profile shifts are set.", MsgBoxStyle.Critical, "Error check", 0)
                    rbCalculateCD.Checked = True
                End If
            End If
            txtNonStandardCD.Visible = False
        End If
    End Sub
End Class
