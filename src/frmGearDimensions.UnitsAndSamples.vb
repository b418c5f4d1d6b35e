' Drives the option logic of the gear-dimension screen: radio buttons and checkboxes show, hide,
' enable or pre-select related controls, and some handlers set other options, which fires those
' options' handlers in turn. Switching unit systems goes through SetToEnglish or SetToMetric.
' These check the shared UnitsAreMetric flag so that SetUnits rescales the length boxes only on a
' real change, and both then call SetBackgroundColors. Default crown values are written into the
' shared CrownMin array: index 0 for the pinion (P) controls and 1 for the gear (G) controls.
' Sample loading opens a numbered file, checks a marker in its first field, and passes the
' still-open file number to ReadSavedData.
Imports System.Math
Imports System.IO
Partial Public Class frmGearDimensions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nonstandard center distance is refused when both pinion and gear already have an option that
    ''' fixes their profile shift (specified, standard, ball dimension or base tangent known). In
    ''' that case an error box is shown and the calculated-CD option is re-selected. The text box
    ''' for the distance is shown only when the choice stands.
    ''' </summary>
    Private Sub optNonStandardCD_CheckedChanged(sender As Object, e As EventArgs) Handles rbNonStandardCD.CheckedChanged
        If (rbNonStandardCD.Checked) Then
            ' Rejection needs one of the four options checked on each member. With only one member
            ' constrained, the nonstandard distance is accepted.
            If (rbSpecifiedProfileShiftP.Checked Or rbStandardProfileShiftP.Checked Or rbBallDimensionP.Checked Or rbBaseTanDimensionKnownP.Checked) _
                And (rbSpecifiedProfileShiftG.Checked Or rbStandardProfileShiftG.Checked Or rbBallDimensionG.Checked Or rbBaseTanDimensionKnownG.Checked) Then
                Dim response As MsgBoxResult = msgboxA("Cannot choose nonstandard center distance when both profile shifts are set.", MsgBoxStyle.Critical, "Error check", 0)
                ' Checking rbCalculateCD runs optCalculateCD_CheckedChanged, which hides the
                ' nonstandard-CD box and resets both profile-shift choices to Specified.
                rbCalculateCD.Checked = True
                Exit Sub
            End If
            txtNonStandardCD.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Runs on both check and uncheck. When checked, Specified profile shift is shown and selected
    ''' for both members and Unspecified is hidden. When another CD option takes over, Unspecified
    ''' is shown and selected for both instead.
    ''' </summary>
    Private Sub optCalculateCD_CheckedChanged(sender As Object, e As EventArgs) Handles rbCalculateCD.CheckedChanged
        If (rbCalculateCD.Checked) Then
            txtNonStandardCD.Visible = False
            rbSpecifiedProfileShiftG.Visible = True
            txtSpecifiedProfileShiftG.Visible = True
            rbUnspecifiedProfileShiftG.Visible = False
            rbSpecifiedProfileShiftG.Checked = True
            rbSpecifiedProfileShiftP.Visible = True
            txtSpecifiedProfileShiftP.Visible = True
            rbUnspecifiedProfileShiftP.Visible = False
            rbSpecifiedProfileShiftP.Checked = True
        Else
            rbUnspecifiedProfileShiftG.Visible = True
            rbUnspecifiedProfileShiftG.Checked = True
            rbUnspecifiedProfileShiftP.Visible = True
            rbUnspecifiedProfileShiftP.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Cancel still writes the current screen to ProjectParameters.DataFolder plus SaveForNext before
    ''' closing, so the entries are kept for the next session.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        FileDataName = ProjectParameters.DataFolder & SaveForNext
        SaveData(FileDataName)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Calculating the helix angle hides the degree/minute/second inputs, forces the nonstandard-CD
    ''' option and disables the other two CD choices. Checking rbNonStandardCD runs its handler,
    ''' which can still re-select rbCalculateCD when both profile shifts are fixed. Unchecking
    ''' re-enables the CD choices but selects none of them.
    ''' </summary>
    Private Sub chkCalculateHelixAngle_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalculateHelixAngle.CheckedChanged

        If (chkCalculateHelixAngle.Checked) Then
            gbHelixAngleDeg.Visible = False
            gbHelixAngleMin.Visible = False
            gbHelixAngleSec.Visible = False
            rbNonStandardCD.Checked = True
            rbStandardCD.Enabled = False
            rbCalculateCD.Enabled = False

        Else
            gbHelixAngleDeg.Visible = True
            gbHelixAngleMin.Visible = True
            gbHelixAngleSec.Visible = True
            rbStandardCD.Enabled = True
            rbCalculateCD.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' rbLACR and rbStdCr work as a pair: each handler acts only when its own button becomes
    ''' checked. The addendum groups are therefore shown here and hidden by rbStdCr_CheckedChanged.
    ''' </summary>
    Private Sub rbLACR_CheckedChanged(sender As Object, e As EventArgs) Handles rbLACR.CheckedChanged

        If (rbLACR.Checked = True) Then
            gbAddendumP.Visible = True
            gbAddendumG.Visible = True

        End If

    End Sub
    Private Sub rbStdCr_CheckedChanged(sender As Object, e As EventArgs) Handles rbStdCr.CheckedChanged

        If (rbStdCr.Checked) Then
            gbAddendumP.Visible = False
            gbAddendumG.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' The four inspection-checkbox handlers each tie the visibility of one text box directly to
    ''' its checkbox state.
    ''' </summary>
    Private Sub chkInspectionBallDiaP_CheckedChanged(sender As Object, e As EventArgs) Handles chkInspectionBallDiaP.CheckedChanged
        If (chkInspectionBallDiaP.Checked = True) Then
            txtInspectionBallDiameterP.Visible = True
        Else
            txtInspectionBallDiameterP.Visible = False
        End If
    End Sub

    Private Sub chkInspectionBaseTanTeethSpannedP_CheckedChanged(sender As Object, e As EventArgs) Handles chkInspectionBaseTanTeethSpannedP.CheckedChanged
        If (chkInspectionBaseTanTeethSpannedP.Checked = True) Then
            txtInspTeethSpannedP.Visible = True
        Else
            txtInspTeethSpannedP.Visible = False
        End If
    End Sub

    Private Sub chkInspectionBallDiaG_CheckedChanged(sender As Object, e As EventArgs) Handles chkInspectionBallDiaG.CheckedChanged
        If (chkInspectionBallDiaG.Checked = True) Then
            txtInspectionBallDiameterG.Visible = True
        Else
            txtInspectionBallDiameterG.Visible = False
        End If
    End Sub

    Private Sub chkInspectionBaseTanTeethSpannedG_CheckedChanged(sender As Object, e As EventArgs) Handles chkInspectionBaseTanTeethSpannedG.CheckedChanged
        If (chkInspectionBaseTanTeethSpannedG.Checked = True) Then
            txtInspTeethSpannedG.Visible = True
        Else
            txtInspTeethSpannedG.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Unlike its sibling handlers, this one does not test Checked. It therefore also runs when
    ''' another crown option is chosen, writing "0" into both boxes and disabling them on that
    ''' change too.
    ''' </summary>
    Private Sub rbNoCrownP_CheckedChanged(sender As Object, e As EventArgs) Handles rbNoCrownP.CheckedChanged
        txtCrownMinP.Enabled = False
        txtCrownMaxP.Enabled = False
        txtCrownMinP.Text = "0"
        txtCrownMaxP.Text = "0"
    End Sub

    ''' <summary>
    ''' Stores 0.00024 in CrownMin(0) and shows it as "0.00024" (five decimals), blanks the max box
    ''' and locks both boxes. The crown boxes are not in SetUnits, so this ratio is not rescaled on
    ''' a unit change; only the In/In or mm/mm label changes.
    ''' </summary>
    Private Sub rbCrownDefaultP_CheckedChanged(sender As Object, e As EventArgs) Handles rbCrownDefaultP.CheckedChanged
        If (rbCrownDefaultP.Checked) Then
            txtCrownMinP.Enabled = False
            txtCrownMaxP.Enabled = False
            CrownMin(0) = 0.00024
            txtCrownMinP.Text = Format(CrownMin(0), "0.00000")
            txtCrownMaxP.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Unlocks both crown boxes for user entry and keeps whatever text they already hold.
    ''' </summary>
    Private Sub rbCrownSpecialP_CheckedChanged(sender As Object, e As EventArgs) Handles rbCrownSpecialP.CheckedChanged

        If (rbCrownSpecialP.Checked) Then
            txtCrownMinP.Enabled = True
            txtCrownMaxP.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Gear counterpart of rbNoCrownP_CheckedChanged; it also runs on uncheck because Checked is
    ''' not tested.
    ''' </summary>
    Private Sub rbNoCrownG_CheckedChanged(sender As Object, e As EventArgs) Handles rbNoCrownG.CheckedChanged

        txtCrownMinG.Enabled = False
        txtCrownMaxG.Enabled = False
        txtCrownMinG.Text = "0"
        txtCrownMaxG.Text = "0"
    End Sub

    ''' <summary>
    ''' Gear counterpart of the pinion default, writing 0.00024 into CrownMin(1).
    ''' </summary>
    Private Sub rbCrownDefaultG_CheckedChanged(sender As Object, e As EventArgs) Handles rbCrownDefaultG.CheckedChanged

        If (rbCrownDefaultG.Checked) Then
            txtCrownMinG.Enabled = False
            txtCrownMaxG.Enabled = False
            CrownMin(1) = 0.00024
            txtCrownMinG.Text = Format(CrownMin(1), "0.00000")
            txtCrownMaxG.Text = ""
        End If
    End Sub

    Private Sub rbCrownSpecialG_CheckedChanged(sender As Object, e As EventArgs) Handles rbCrownSpecialG.CheckedChanged

        If (rbCrownSpecialG.Checked) Then
            txtCrownMinG.Enabled = True
            txtCrownMaxG.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' The quality list is rebuilt only when this standard becomes checked while the pitch is
    ''' diametral or circular-inch. With module or millimetre circular pitch, nothing happens here.
    ''' </summary>
    Private Sub rbAGMA2000_CheckedChanged(sender As Object, e As EventArgs) Handles rbAGMA2000.CheckedChanged

        If (rbAGMA2000.Checked And (rbDiametralPitch.Checked Or rbCircularPitchIn.Checked)) Then
            SetQualityList()

        End If
    End Sub

    Private Sub rbAGMA2015_CheckedChanged(sender As Object, e As EventArgs) Handles rbAGMA2015.CheckedChanged

        If (rbAGMA2015.Checked And (rbDiametralPitch.Checked Or rbCircularPitchIn.Checked)) Then
            SetQualityList()
        End If

    End Sub

    ''' <summary>
    ''' Both unit handlers act only on the button being checked, so each switch converts once rather
    ''' than twice.
    ''' </summary>
    Private Sub rbEnglish_CheckedChanged(sender As Object, e As EventArgs) Handles rbEnglish.CheckedChanged

        If (rbEnglish.Checked = True) Then
            SetToEnglish()
        End If

    End Sub

    Private Sub rbMetric_CheckedChanged(sender As Object, e As EventArgs) Handles rbMetric.CheckedChanged

        If (rbMetric.Checked = True) Then SetToMetric()

    End Sub

    ''' <summary>
    ''' Converts only when the current system is metric, dividing every length box by 25.4 and
    ''' formatting to four fixed decimals. For example, "50.8" mm becomes "2.0000".
    ''' </summary>
    Private Sub SetToEnglish()
        If (UnitsAreMetric) Then
            Dim Fmt As String = "0.0000"
            Dim Mult As Double = 1 / 25.4
            SetUnits(Mult, Fmt)
        Else
            ' we assume we were told to go to English but we were already there.
            ' this may occur when a calculation is repeated.
            ' therefore do nothing 
        End If
        ' Set after any conversion so that a repeated call finds English already active and leaves
        ' the values alone. SetBackgroundColors runs either way.
        UnitsAreMetric = False
        SetBackgroundColors()

    End Sub

    ''' <summary>
    ''' Multiplies by 25.4 with "0.000#", giving three or four decimals. For example, 2 in becomes
    ''' "50.800" and 0.0001 in becomes 0.00254, shown as "0.0025".
    ''' </summary>
    Private Sub SetToMetric()
        If (UnitsAreMetric) Then
            ' we assume we were told to go to MEtric but were already there.
            ' this may occur when a calculation is repeated.
            ' Do nothing
        Else
            Dim Fmt As String = "0.000#"
            Dim Mult As Double = 25.4
            SetUnits(Mult, Fmt)
        End If
        UnitsAreMetric = True
        SetBackgroundColors()
    End Sub

    ''' <summary>
    ''' Multiplies each listed length box by Mult and writes it back in Fmt. Tooth counts, angles,
    ''' crown ratios and the pitch/module boxes are not listed, so they stay as typed. A new length
    ''' box must be added here and in SetBackgroundColors to follow unit changes. Each pass rounds
    ''' to Fmt, so toggling units can drop digits: 1.23456 in becomes 31.3578 mm, then 1.2346 in.
    ''' </summary>
    Private Sub SetUnits(Mult As Double, Fmt As String)


        txtNonStandardCD.Text = Format(Mult * Value(txtNonStandardCD.Text, ""), Fmt)

        txtSpecialBklashMin.Text = Format(Mult * Value(txtSpecialBklashMin.Text, ""), Fmt)


        txtSpecialBklashMax.Text = Format(Mult * Value(txtSpecialBklashMax.Text, ""), Fmt)


        txtFaceWidthP.Text = Format(Mult * Value(txtFaceWidthP.Text, ""), Fmt)


        txtDia1P.Text = Format(Mult * Value(txtDia1P.Text, ""), Fmt)


        txtDia2P.Text = Format(Mult * Value(txtDia2P.Text, ""), Fmt)

        txtInspectionBallDiameterP.Text = Format(Mult * Value(txtInspectionBallDiameterP.Text, ""), Fmt)


        txtBaseTangentKnownP.Text = Format(Mult * Value(txtBaseTangentKnownP.Text, ""), Fmt)


        txtDimensionOverPinsExistingP.Text = Format(Mult * Value(txtDimensionOverPinsExistingP.Text, ""), Fmt)

        txtBallDiaKnownP.Text = Format(Mult * Value(txtBallDiaKnownP.Text, ""), Fmt)


        txtFaceWidthG.Text = Format(Mult * Value(txtFaceWidthG.Text, ""), Fmt)


        txtDia1G.Text = Format(Mult * Value(txtDia1G.Text, ""), Fmt)


        txtDia2G.Text = Format(Mult * Value(txtDia2G.Text, ""), Fmt)

        txtInspectionBallDiameterG.Text = Format(Mult * Value(txtInspectionBallDiameterG.Text, ""), Fmt)


        txtBaseTangentKnownG.Text = Format(Mult * Value(txtBaseTangentKnownG.Text, ""), Fmt)


        txtDimensionOverPinsExistingG.Text = Format(Mult * Value(txtDimensionOverPinsExistingG.Text, ""), Fmt)


        txtBallDiaKnownG.Text = Format(Mult * Value(txtBallDiaKnownG.Text, ""), Fmt)

        txtHCRAddendumP.Text = Format(Mult * Value(txtHCRAddendumP.Text, ""), Fmt)
        txtHCRAddendumG.Text = Format(Mult * Value(txtHCRAddendumG.Text, ""), Fmt)

    End Sub
    ''' <summary>
    ''' Picks the label text, colour and crown unit label from rbEnglish rather than from
    ''' UnitsAreMetric, using the two colours held in ProjectParameters.
    ''' </summary>
    Private Sub SetBackgroundColors()
        Dim Col As Color

        If (rbEnglish.Checked) Then
            lblUnits.Text = "Linear dimensions are in inches"
            Col = ProjectParameters.BColorIn
            lblCrownUnitP.Text = "In/In"
            lblCrownUnitG.Text = "In/In"
        Else
            lblUnits.Text = "Linear dimensions are in millimeters"
            Col = ProjectParameters.BColorMM
            lblCrownUnitP.Text = "mm/mm"
            lblCrownUnitG.Text = "mm/mm"

        End If
        lblUnits.BackColor = Col
        gbUnits.BackColor = Col

        txtNonStandardCD.BackColor = Col
        txtSpecialBklashMin.BackColor = Col
        txtSpecialBklashMax.BackColor = Col
        txtFaceWidthP.BackColor = Col
        txtFaceWidthG.BackColor = Col
        txtDia1P.BackColor = Col
        txtDia2P.BackColor = Col
        txtBaseTangentKnownP.BackColor = Col
        txtDimensionOverPinsExistingP.BackColor = Col
        txtBallDiaKnownP.BackColor = Col
        txtInspectionBallDiameterP.BackColor = Col

        txtDia1G.BackColor = Col
        txtDia2G.BackColor = Col

        txtBaseTangentKnownG.BackColor = Col
        txtDimensionOverPinsExistingG.BackColor = Col
        txtBallDiaKnownG.BackColor = Col
        txtInspectionBallDiameterG.BackColor = Col
        txtHCRAddendumP.BackColor = Col
        txtHCRAddendumG.BackColor = Col

    End Sub
    ''' <summary>
    ''' PorG 0 handles the pinion controls and ignores meshcode; PorG 1 handles the gear controls
    ''' according to meshcode. Any other PorG changes nothing. Turning on also selects ball
    ''' dimension and specified profile shift. Turning off changes only visibility and leaves the
    ''' checked states as they were.
    ''' </summary>
    Private Sub KnownDimOnOff(PorG As Integer, TurnOn As Boolean, meshcode As Integer)

        Select Case (PorG)
            Case 0 'pinion
                lblExistingMeasurementsP.Visible = TurnOn
                rbBallDimensionP.Visible = TurnOn
                gbBallDimensionsP.Visible = TurnOn
                rbBaseTanDimensionKnownP.Visible = TurnOn
                gbBaseTanDimensionsP.Visible = TurnOn
                If (TurnOn) Then
                    rbBallDimensionP.Checked = True
                    rbSpecifiedProfileShiftP.Checked = True
                End If
            Case 1 ' so pinion will not be checked.
                Select Case (meshcode)
                    Case 0
                        lblExistingMeasurementsG.Visible = TurnOn
                        rbBallDimensionG.Visible = TurnOn
                        gbBallDimensionsG.Visible = TurnOn
                        rbBaseTanDimensionKnownG.Visible = TurnOn
                        gbBaseTanDimensionsG.Visible = TurnOn
                        If (TurnOn) Then
                            rbBallDimensionG.Checked = True
                            rbSpecifiedProfileShiftG.Checked = True
                        End If
                    ' For meshcode 1 only the ball-dimension controls follow TurnOn; the
                    ' base-tangent option and group stay hidden.
                    Case 1
                        lblExistingMeasurementsG.Visible = TurnOn
                        rbBallDimensionG.Visible = TurnOn
                        gbBallDimensionsG.Visible = TurnOn
                        rbBaseTanDimensionKnownG.Visible = False
                        gbBaseTanDimensionsG.Visible = False
                        If (TurnOn) Then
                            rbBallDimensionG.Checked = True
                            rbSpecifiedProfileShiftG.Checked = True
                        End If
                    Case 2 ' crossed helical mesh
                        ' Crossed helical mesh forces every gear known-dimension control hidden.
                        ' TurnOn is passed ByVal, so the caller's value is unchanged.
                        TurnOn = False
                        lblExistingMeasurementsG.Visible = TurnOn
                        rbBallDimensionG.Visible = TurnOn
                        gbBallDimensionsG.Visible = TurnOn
                        rbBaseTanDimensionKnownG.Visible = TurnOn
                        gbBaseTanDimensionsG.Visible = TurnOn
                End Select


        End Select
    End Sub
    ''' <summary>
    ''' Blanks the text boxes, then re-selects the default options. Each assignment that changes a
    ''' button's state fires its handler. For example, rbNoCrownP can refill the crown boxes with
    ''' "0" right after they were blanked, and rbStdCr hides the addendum groups. Length boxes
    ''' outside this list, such as the backlash and known-dimension boxes, keep their text.
    ''' </summary>
    Private Sub btnClearScreen_Click(sender As Object, e As EventArgs) Handles btnClearScreen.Click
        txtName.Text = ""
        txtCalculationID.Text = ""
        txtModule.Text = ""
        txtDiametralPitch.Text = ""
        txtDiametralPitchStub.Text = ""


        txtCircularPitchMM.Text = ""
        txtCircularPitchIN.Text = ""

        txtPressureAngleDeg.Text = ""
        txtPressureAngleMin.Text = ""
        txtPressureAngleSec.Text = ""

        txtNonStandardCD.Text = ""


        txtPartNumberP.Text = ""
        txtNTeethP.Text = ""
        txtFaceWidthP.Text = ""
        txtCrownMinP.Text = ""
        txtCrownMaxP.Text = ""
        txtInspectionBallDiameterP.Text = ""
        txtInspTeethSpannedP.Text = ""
        txtDia1P.Text = ""
        txtDia2P.Text = ""

        txtPartNumberG.Text = ""
        txtNTeethG.Text = ""
        txtFaceWidthG.Text = ""
        txtCrownMinG.Text = ""
        txtCrownMaxG.Text = ""
        txtInspectionBallDiameterG.Text = ""
        txtInspTeethSpannedG.Text = ""
        txtDia1G.Text = ""
        txtDia2G.Text = ""

        rbNewPinionGear.Checked = True
        rbModule.Checked = True
        rbExternalGear.Checked = True

        rbStdCr.Checked = True
        rbStandardCD.Checked = True
        rbSpur.Checked = True
        rbBacklashCD.Checked = True
        rbNoCrownP.Checked = True
        rbUnspecifiedProfileShiftP.Checked = True
        rbNoCrownG.Checked = True
        rbUnspecifiedProfileShiftG.Checked = True


    End Sub

    ''' <summary>
    ''' Opens the document named by instName under the Instructions folder of comFolder through
    ''' Inst; the returned flag is not acted on.
    ''' </summary>
    Private Sub TechnicalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TechnicalToolStripMenuItem.Click
        Dim path As String = ProjectParameters.comFolder & "Instructions\"
        Dim instName As String = "Instructions-Dimension"
        Dim ok As Boolean = Inst(path, instName)

    End Sub

    Private Sub FAQsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FAQsToolStripMenuItem.Click
        Dim path As String = ProjectParameters.comFolder & "\Instructions\"
        Dim instName As String = "FAQ Dimensions"
        Dim ok As Boolean = Inst(path, instName)

    End Sub

    ''' <summary>
    ''' The three sample items differ only in the file name passed to Samples.
    ''' </summary>
    Private Sub Sample01ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Sample01ToolStripMenuItem.Click
        Dim path As String = ProjectParameters.comFolder & "Sample Input\"
        Dim DataName As String = "Sample-Dimension01.txt"
        Dim ok As Boolean = Samples(path, DataName)

    End Sub

    Private Sub Sample02ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Sample02ToolStripMenuItem.Click
        Dim path As String = ProjectParameters.comFolder & "Sample Input\"
        Dim DataName As String = "Sample-Dimension02.txt"
        Dim ok As Boolean = Samples(path, DataName)
    End Sub

    Private Sub Sample03ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Sample03ToolStripMenuItem.Click
        Dim path As String = ProjectParameters.comFolder & "Sample Input\"
        Dim DataName As String = "Sample-Dimension03.txt"
        Dim ok As Boolean = Samples(path, DataName)

    End Sub
    ''' <summary>
    ''' Returns False with the file closed when the user cancels or the marker check fails. Returns
    ''' False without opening the file when the open itself fails. On success it returns True and
    ''' leaves the file open: ownership of the file number passes to ReadSavedData, which reads on
    ''' from just after the first field.
    ''' </summary>
    Private Function Samples(path As String, DataName As String) As Boolean
        Dim chk1 As String
        Dim Loc As Integer
        ' FreeFile gives the next unused file number; it is only taken once FileOpen succeeds.
        Dim FileNum As Integer = FreeFile()
        Try
            FileOpen(FileNum, path & DataName, OpenMode.Input, OpenAccess.Read)
        Catch ex As Exception
            Dim ok = msgboxA(DataName & " not found", MsgBoxStyle.Critical, "Error", 0)
            Samples = False
            Exit Function
        End Try
        ' The confirmation comes after a successful open, so a missing file never reaches this
        ' prompt.
        Dim Response As MsgBoxResult = MsgBox("Press OK to load sample Data" & vbNewLine & "Then press Calculate to run it", vbInformation + vbOKCancel, "Sample Instructions")
        If (Response = vbCancel) Then
            FileClose(FileNum)
            Samples = False
            Exit Function
        End If
        chk1 = ""
        ' Input reads one delimited field, so the marker must appear in the file's first field.
        Input(FileNum, chk1)
        ' InStr returns a 1-based position and vbTextCompare ignores case. A first field that
        ' starts with the marker gives 1, and a field without it gives 0, which the check below
        ' rejects.
        Loc = InStr(chk1, "InputDataForGearDimensions", vbTextCompare)

        If (Loc <= 0) Then
            msgboxA("SampeFile has been corrupted" & vbNewLine & "It cannot be opened", MsgBoxStyle.Critical, "Data Check", 0)
            FileClose(FileNum)
            Samples = False
            Exit Function
        End If
        Call ReadSavedData(FileNum)
        Samples = True

    End Function

End Class
