' Writes the gear dimension report as plain text lines into a temporary file, one page for the
' pinion and one for its mate, which is an external gear, an internal gear or a rack. The values
' come from arrays and fields filled by the calculation code, with index 0 for the pinion and 1
' for the mate, together with the radio buttons for units, pitch system and tolerance standard.
' Marker lines that switch fonts or force a page break are mixed into the text as ordinary lines.
' For a rack mesh the operating center distance is rewritten before any page is produced, and the
' warning count is cleared once both pages are written.
Option Explicit On

Imports System.Math
Imports System.IO
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports GearDesignAnalysisDimensions.SharedSubroutines

Partial Public Class frmGearDimensions
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the whole report in one pass and closes the file itself. It needs the calculation
    ''' results already stored, because it only formats values and computes none apart from the rack
    ''' center distance.
    ''' </summary>
    Private Sub OutputTempFile(ByVal TempPrintFile As String)
        ' Output Sample file
        Dim I, DiaIndex As Integer
        ' Multiplies every length before it is printed. It is 1/25.4 for inch output and 1 for
        ' metric, so the stored lengths are in millimeters.
        Dim ConversionCoeff As Double
        Dim Line2 As String
        ' fmt, fmt3 and fmt5 are the length formats. Inch output gets one more decimal place in
        ' each, because an inch value is 25.4 times smaller than the same length in mm.
        Dim fmt As String
        Dim fmt3 As String
        Dim fmt5 As String
        Dim PadWidth As Integer

        ' The column constants give the padding widths that line the values up in columns of the
        ' fixed-width font. A label padded to ColFirst followed by a value padded left to 8 ends
        ' at column 33.
        Const ColFirst As Integer = 25 ' Columns for tabular line
        Const ColFirstB As Integer = 32 ' Columns for tabular line
        Const ColSecond As Integer = 47 ' Columns
        ' ColTab is the label width for single-value lines, so their numbers end at column 62.
        ' ColSecond is used for Max/Min or Min/Max pairs, whose first number ends at column 55.
        Const ColTab As Integer = 54

        ' The English/metric choice fixes the scale and the formats once for the whole report. For
        ' example, a 50 mm face width prints as 1.9685 in inch mode and as 50.000 in metric mode.
        If rbEnglish.Checked = True Then
            ' 0.03937007874015748 is 1/25.4. For example, 25.4 mm times this gives 1.0000 inch.
            ConversionCoeff = 0.03937007874015748 ' Converts mm to inches
            fmt = "0.000"
            fmt3 = "0.0000"
            fmt5 = "0.00000"
        Else
            ConversionCoeff = 1.0
            fmt = "0.00"
            fmt3 = "0.000"
            fmt5 = "0.0000"
        End If

        ' Temp Dump
        Dim OutPutHandle As Integer = FreeFile()

        ' FileOpen in Output mode creates the file or overwrites it, so each call starts a fresh
        ' report. The handle from FreeFile must reach FileClose at the end, or the text may not be
        ' complete on disk.
        FileOpen(OutPutHandle, TempPrintFile, OpenMode.Output, OpenAccess.Write)

        ' MeshCode = 2 Then Rack 
        If MeshCode = 2 Then
            ' For a rack there is no second pitch diameter, so the distance is the pinion pitch
            ' radius plus its profile shift in length units. For example, a pitch diameter of 40,
            ' a shift of 0.2 and a module of 2 give 20 + 0.4 = 20.4. This is done before the loop
            ' because the pinion page prints it.
            CenterDistance_Operating = 0.5 * DiameterPitch(0) + ProfileShift(0) * GModule
            debugR("Dim", "CenterDistance_Operating", CenterDistance_Operating, "Rack mesh")
        End If

        ' Print Error Messages
        If (NrErrorMessages > 0) Then
            ' Warnings go ahead of both pages. Each string gets an extra vbNewLine on top of the
            ' one PrintLine adds, so a blank line follows each warning.
            Line2 = "Warning messages" + vbNewLine
            PrintLine(OutPutHandle, Line2)
            ' Prints ErrorMessages from 0 to NrErrorMessages - 1. With a count of zero nothing is
            ' written, and no page break is emitted before page 1.
            For I = 0 To NrErrorMessages - 1
                Line2 = ErrorMessages(I) + vbNewLine
                PrintLine(OutPutHandle, Line2)
            Next
        End If

        ' Print output data

        For I = 0 To 1
            ' A page break comes before page 2 every time, and before page 1 only when warnings
            ' were printed above it. This keeps the warnings on a sheet of their own.
            If I = 1 Or NrErrorMessages > 0 Then PrintLine(OutPutHandle, "<<NEW PAGE>>")
            Line2 = ""
            PrintLine(OutPutHandle, Line2)
            Line2 = ("Page " + VB.Format(I + 1, "0")).PadLeft(75)
            PrintLine(OutPutHandle, Line2)
            Line2 = ""
            PrintLine(OutPutHandle, Line2)
            Line2 = "Excel-lent Gear Dimensions".PadRight(50) + "Version 2015-11-26"
            PrintLine(OutPutHandle, Line2)
            ' This is a font marker line written as text: a font name, a size of 14 and a trailing
            ' flag of 1. The marker with size 10 and flag 0 below switches back for the body of
            ' the page.
            Line2 = "<<*Courier New,14," & 1
            PrintLine(OutPutHandle, Line2)
            Line2 = txtCalculationID.Text
            ' Unless RegressionTest is set, the calculation ID is replaced by two spaces, which
            ' still go through the centring below.
            If RegressionTest = False Then Line2 = "  "
            ' Worked example of the centring: a 10-character ID gives (47 + 10) \ 2 = 28, so
            ' PadLeft(28) adds 18 spaces and the text ends at column 28. The two-space replacement
            ' gives (47 + 2) \ 2 = 24.
            PadWidth = Len(Line2)
            PadWidth = (ColSecond + PadWidth) \ 2 ' Finds a number that will center the job description in colSecond columns.
            Line2 = Line2.PadLeft(PadWidth)
            PrintLine(OutPutHandle, Line2)

            ' The high-contact-ratio warning line appears on both pages whenever rbLACR is
            ' checked.
            If rbLACR.Checked = True Then PrintLine(OutPutHandle, "HCR(High Contact Ratio) Gear - Use with caution")

            Line2 = "<<*Courier New,10," & 0
            PrintLine(OutPutHandle, Line2)
            Line2 = "Calculation by: " + txtName.Text + "  " + CurrentDate
            PrintLine(OutPutHandle, Line2)

            ' Builds the title line for the page. It names the part, the pitch system, whether the
            ' addendum is long or short, spur or helical, and gear or rack.
            If I = 0 Then
                Line2 = "* Pinion *"
            Else
                Select Case MeshCode
                    Case 0
                        Line2 = "* External Gear *"
                    Case 1
                        Line2 = "* Internal Gear *"
                    Case 2
                        Line2 = "* Rack *"
                End Select
            End If
            ' PartNumber is indexed in the same way as the other arrays, 0 for the pinion and 1
            ' for the mate.
            Line2 += " " + PartNumber(I)
            ' The pitch-system label follows the checked radio button. For module and mm circular
            ' pitch, the DIN3963 selection decides between the (DIN) and (ISO) prefixes.
            If rbDiametralPitch.Checked = True Then
                Line2 += " AGMA Diametral Pitch"
            Else
                If rbCircularPitchIn.Checked = True Then
                    Line2 += " AGMA Circular Pitch"
                Else
                    If rbModule.Checked = True Then
                        If rbDIN3963.Checked = True Then Line2 += " (DIN) Module" Else Line2 += " (ISO) Module"
                    Else
                        ' Circular Pitch mm selected
                        If rbCircularPitchMm.Checked = True Then
                            If rbDIN3963.Checked = True Then Line2 += " (DIN) Circular Pitch" Else Line2 += " (ISO) Circular Pitch"
                        End If
                    End If
                End If
            End If

            ' The dead band of ±0.0005 treats tiny profile shifts as zero. For example, 0.0003
            ' adds no addendum word, while 0.0010 adds Long Addendum and -0.0010 adds Short
            ' Addendum.
            Select Case ProfileShift(I)
                Case Is < -0.0005
                    Line2 += " Short Addendum"
                Case Is > 0.0005
                    Line2 += " Long Addendum"
            End Select

            If rbSpur.Checked = True Then Line2 += " Spur" Else Line2 += " Helical"
            ' Only the mate page of a rack mesh ends in Rack. The pinion page always ends in Gear.
            If I = 1 And MeshCode = 2 Then Line2 += " Rack" Else Line2 += " Gear"
            PrintLine(OutPutHandle, Line2)

            If rbEnglish.Checked = True Then
                Line2 = "All Dimensions are in inches"
            Else
                Line2 = "All Dimensions are in millimeters"
            End If
            PrintLine(OutPutHandle, Line2)

            ' If MeshCode = 2 Then Rack 
            If I = 1 And MeshCode = 2 Then
                ' The rack page shows linear pitch instead of a tooth count. Module or diametral
                ' pitch follows it, marked for reference only.
                Line2 = "Linear Pitch".PadRight(ColFirst)
                If rbMetric.Checked = True Then
                    Line2 += VB.Format(CircularPitchMM, "0.###").PadLeft(8) + "-mm"
                Else
                    Line2 += VB.Format(CircularPitchIN, "0.####").PadLeft(8) + "-inch"
                End If
                PrintLine(OutPutHandle, Line2)
                ' The module or diametral pitch is printed for reference with at most two
                ' decimals.
                If rbModule.Checked = True Then
                    Line2 = "Normal Module (Ref. only)".PadRight(ColFirst) + VB.Format(GModule, "0.##").PadLeft(6)
                Else
                    Line2 = "DP (Ref. only)".PadRight(ColFirst) + VB.Format(DiametralPitch, "0.##").PadLeft(6)
                End If
                PrintLine(OutPutHandle, Line2)
            Else
                ' On gear pages the pitch line follows the selected pitch system. If none of the
                ' four radio buttons is checked, Line2 still holds the previous title text and is
                ' printed again.
                If rbModule.Checked = True Then
                    Line2 = "Normal Module".PadRight(ColFirst) + VB.Format(GModule, "0.####").PadLeft(8)
                Else
                    If rbDiametralPitch.Checked = True Then
                        Line2 = "Normal Diametral Pitch".PadRight(ColFirst) + VB.Format(DiametralPitch, "0.####").PadLeft(8)
                        ' A stub pitch that differs from the working pitch is added after a slash.
                        ' For example, DP 8 with stub 10 prints as 8/10.
                        If DiametralPitchStub <> DiametralPitch Then Line2 += "/" + VB.Format(DiametralPitchStub, "0.##")
                    Else
                        If rbCircularPitchMm.Checked = True Then
                            Line2 = "Circular Pitch".PadRight(ColFirst) + VB.Format(CircularPitchMM, "0.###").PadLeft(8)
                        Else
                            If rbCircularPitchIn.Checked = True Then
                                Line2 = "Circular Pitch".PadRight(ColFirst) + VB.Format(CircularPitchIN, "0.####").PadLeft(8) + " inch"
                            End If
                        End If
                    End If
                End If
                PrintLine(OutPutHandle, Line2)
                ' Abs prints the size of the tooth count even when it is stored as a negative
                ' number.
                Line2 = "Number of Teeth ".PadRight(ColFirst) + VB.Format(Abs(Nteeth(I)), "0").PadLeft(8)
                PrintLine(OutPutHandle, Line2)
            End If

            ' The helix line appears only for a helical gear. It shows the angle in degrees,
            ' minutes and seconds, then in decimal degrees from column 54.
            If HelixAngleDeg <> 0.0 Then
                Line2 = "Helix angle".PadRight(ColFirst) + AngDMS(HelixAngleDeg * (Pi / 180))
                If rbLeftHand.Checked = True Then
                    ' The pinion takes the selected hand. An internal mate takes the same hand,
                    ' and an external gear or a rack takes the opposite one. For example, with LH
                    ' selected the pinion is LH, an internal gear LH and an external gear RH.
                    If I = 0 Then Line2 += " LH" Else If MeshCode = 1 Then Line2 += " LH" Else Line2 += " RH"
                Else
                    If I = 0 Then Line2 += " RH" Else If MeshCode = 1 Then Line2 += " RH" Else Line2 += " LH"
                End If
                ' AngDMS takes radians, so the degree value is converted before that call but
                ' printed directly here.
                Line2 = Line2.PadRight(ColTab) + VB.Format(HelixAngleDeg, "0.000") + " Deg"
                PrintLine(OutPutHandle, Line2)
            End If

            Line2 = "Pressure Angle (Normal)".PadRight(ColFirst) + AngDMS(PressureAngle * (Pi / 180))
            Line2 = Line2.PadRight(54) + VB.Format(PressureAngle, "0.000") + " Deg"
            PrintLine(OutPutHandle, Line2)

            ' The operating pressure angle is printed only when it differs from the normal
            ' pressure angle by more than 0.001 degree. A standard mesh therefore shows a single
            ' pressure-angle line.
            If Abs(PressureAngle - PressureAngleOperating) > 0.001 Then
                Line2 = "Operating Pressure Angle".PadRight(ColFirst) + VB.Format(PressureAngleOperating, "0.##").PadLeft(8)
                PrintLine(OutPutHandle, Line2)
            End If

            ' The rack page has a shorter layout than a gear page. It shows addendum, depth,
            ' quality, backlash, thickness and ball data, then four tolerances.
            If I = 1 And MeshCode = 2 Then
                Line2 = "Addendum".PadRight(ColTab) + VB.Format(ConversionCoeff * (Addendum), fmt3).PadLeft(8)
                PrintLine(OutPutHandle, Line2)
                ' WholeDepth and the other per-part arrays are read at index 1 here, so these
                ' figures are the rack's own values.
                Line2 = "Whole Depth (Ref Only)".PadRight(ColTab) + VB.Format(ConversionCoeff * (WholeDepth(I)), fmt3).PadLeft(8)
                PrintLine(OutPutHandle, Line2)
                ' The quality column starts at ColFirstB (32). In inch mode the AGMA prefix goes
                ' before the selected gear quality.
                Line2 = "Quality Designation".PadRight(ColFirstB)
                If rbEnglish.Checked = True Then Line2 += "AGMA "
                Line2 += CStr(cmbQualityG.SelectedItem)
                PrintLine(OutPutHandle, Line2)

                ' Backlash is printed as min/max. BacklashLetters is added after the label.
                Line2 = "Total Backlash - "
                Line2 += BacklashLetters
                Line2 = Line2.PadRight(ColSecond) + VB.Format(ConversionCoeff * (BackLashMin(I)), fmt3).PadLeft(8) + "/" + VB.Format(ConversionCoeff * (BackLashMax(I)), fmt3)
                PrintLine(OutPutHandle, Line2)
                ' Allowances are printed with their sign flipped. For example, a stored allowance
                ' of 0.05 mm shows as -0.050.
                Line2 = "Tooth Thickness Reduction".PadRight(ColSecond) + VB.Format(-ConversionCoeff * (AllowanceMin(I)), fmt3).PadLeft(8) + "/" + VB.Format(-ConversionCoeff * (AllowanceMax(I)), fmt3)
                PrintLine(OutPutHandle, Line2)
                Line2 = "Tooth Thickness".PadRight(ColSecond) + VB.Format(ConversionCoeff * (ToothThicknessMin), fmt3).PadLeft(8) + "/" + VB.Format(ConversionCoeff * (ToothThicknessMax), fmt3)
                PrintLine(OutPutHandle, Line2)
                Line2 = "Ball Diameter".PadRight(ColTab) + VB.Format(ConversionCoeff * (BallDiameter(I)), fmt3).PadLeft(8)
                PrintLine(OutPutHandle, Line2)
                Line2 = "Dimension from"
                PrintLine(OutPutHandle, Line2)
                ' The ball measurement for a rack is taken from the pitch line and is printed as
                ' max/min.
                Line2 = "Pitch line to top of ball".PadRight(ColSecond) + VB.Format(ConversionCoeff * (DimensionOverPinsMax), fmt3).PadLeft(8) + "/" + VB.Format(ConversionCoeff * (DimensionOverPinsMin), fmt3)
                PrintLine(OutPutHandle, Line2)

                Line2 = ""
                PrintLine(OutPutHandle, Line2)

                ' Under DIN3963 and the 2015 AGMA option, a note line explains that ISO values are
                ' used for the rack. Under the other two standards a blank line is printed in its
                ' place.
                If rbISOStandards.Checked = True Then
                    Line2 = ""
                ElseIf rbDIN3963.Checked = True Then
                    Line2 = "ISO tolerance used since there is no DIN standard for racks"
                ElseIf rbAGMA2000.Checked = True Then
                    Line2 = ""
                ElseIf rbAGMA2015.Checked = True Then
                    Line2 = "ISO tolerance used since there is no AGMA A standard for racks"
                End If
                PrintLine(OutPutHandle, Line2)
                If rbISOStandards.Checked = True Then
                    Line2 = "Profile Tolerance - FF".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FF(I)), fmt3).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Pitch Tolerance - FP  (Plus or Minus)".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FP(I)), fmt3).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    ' In the ISO branch the index tolerance comes from the single
                    ' Tolerance_ISO_Index value. The other branch reads the per-part
                    ' Tolerance_FPA(I).
                    Line2 = "Index Tolerance/300mm - FPA (Plus or Minus)".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_ISO_Index), fmt3).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Lead Tolerance -FB".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FB(I)), fmt3).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)

                Else
                    Line2 = "Profile Tolerance - FF".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FF(I)), fmt3).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Pitch tolerance - FP".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FP(I)), fmt3).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Index Tolerance/300mm - FPA".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FPA(I)), fmt3).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Lead Tolerance - FB".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FB(I)), fmt3).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                End If

            Else ' Normal dimension data output
                ' The pitch diameter is taken as Abs, so a negative stored diameter prints as
                ' positive.
                Line2 = "Pitch Diameter (Ref.)".PadRight(ColTab) + VB.Format(ConversionCoeff * (Abs(DiameterPitch(I))), fmt3).PadLeft(8)
                PrintLine(OutPutHandle, Line2)
                ' The label is one column shorter and the value one column wider, so the value
                ' still ends at column 33 (24 + 9), which leaves room for a minus sign on negative
                ' shifts.
                Line2 = "Profile Shift".PadRight(ColFirst - 1) + VB.Format(ProfileShift(I), "0.0000").PadLeft(9)
                PrintLine(OutPutHandle, Line2)

                ' The AGMA prefix is added in inch mode for the pinion quality only. The gear
                ' quality string is printed as selected.
                Line2 = "Quality Designation".PadRight(ColFirst)
                If I = 0 Then ' Pinion quality
                    If rbEnglish.Checked = True Then Line2 += "AGMA "
                    Line2 += CStr(cmbQualityP.SelectedItem)
                Else
                    Line2 += CStr(cmbQualityG.SelectedItem)
                End If
                PrintLine(OutPutHandle, Line2)

                ' Backlash is printed as min/max, from BackLashMin(I) and BackLashMax(I).
                Line2 = "Total Backlash - " + BacklashLetters
                Line2 = Line2.PadRight(ColSecond) + VB.Format(ConversionCoeff * (BackLashMin(I)), fmt3).PadLeft(8)
                Line2 = Line2 + "/" + VB.Format(ConversionCoeff * (BackLashMax(I)), fmt3)
                PrintLine(OutPutHandle, Line2)

                ' The sign is flipped as on the rack page, so the reductions print as negative
                ' numbers.
                Line2 = "Tooth Thickness Reduction".PadRight(ColSecond) + VB.Format(-ConversionCoeff * (AllowanceMin(I)), fmt3).PadLeft(8)
                Line2 = Line2 + "/" + VB.Format(-ConversionCoeff * (AllowanceMax(I)), fmt3)
                PrintLine(OutPutHandle, Line2)
                ' ==================================================================================================================
                ' Print Crown
                If I = 0 Then
                    ' A crown line appears only when the default or the special crown option is
                    ' chosen for that part. Otherwise the text No Crown Specified is printed.
                    If rbCrownSpecialP.Checked = True Or rbCrownDefaultP.Checked = True Then
                        Line2 = "Crown".PadRight(ColSecond) + VB.Format(ConversionCoeff * (CrownMin(I)), fmt3.PadLeft(8)) + "/" + VB.Format(ConversionCoeff * (CrownMax(I)), fmt3)
                    Else
                        Line2 = "No Crown Specified"
                    End If
                Else
                    If rbCrownSpecialG.Checked = True Or rbCrownDefaultG.Checked = True Then
                        Line2 = "Crown".PadRight(ColSecond) + VB.Format(ConversionCoeff * (CrownMin(I)), fmt3.PadLeft(8)) + "/" + VB.Format(ConversionCoeff * (CrownMax(I)), fmt3)
                    Else
                        Line2 = "No Crown Specified"
                    End If
                End If
                PrintLine(OutPutHandle, Line2)
                ' ==================================================================================================================
                Line2 = "Face Width".PadRight(ColTab) + VB.Format(ConversionCoeff * (FaceWidth(I)), fmt3).PadLeft(8)
                PrintLine(OutPutHandle, Line2)
                ' The addendum diameter is printed as max/min and uses the shorter fmt format.
                Line2 = "Addendum Diameter".PadRight(ColSecond) + VB.Format(ConversionCoeff * (DiameterODMax(I)), fmt).PadLeft(8)
                Line2 = Line2 + "/" + VB.Format(ConversionCoeff * (DiameterODMin(I)), fmt)
                PrintLine(OutPutHandle, Line2)

                ' When the mate is a rack, the mating-gear block still prints the other part
                ' number and the center distance, but it leaves out the tooth count.
                If MeshCode = 2 Then ' Mating gear is a rack
                    Line2 = "Mating Gear is a rack"
                Else
                    Line2 = "Mating Gear"
                End If
                PrintLine(OutPutHandle, Line2)
                ' (I + 1) Mod 2 picks the other member of the pair. I = 0 gives 1, and I = 1 gives
                ' 0.
                Line2 = "   Part Number " + PartNumber(((I + 1) Mod 2))
                If rbRack.Checked = True Then
                    ' The rack layout puts its longer label at column 22 (ColSecond - 25) and pads
                    ' to 53 before the value. The gear layout uses columns 45 and 52.
                    Line2 = Line2.PadRight(ColSecond - 25) + "Pinion Center to Rack Pitch Line"
                    Line2 = Line2.PadRight(ColTab - 1) + VB.Format(ConversionCoeff * (CenterDistance_Operating), fmt3).PadLeft(8)
                Else
                    Line2 = Line2.PadRight(ColSecond - 2) + "Ctr. Dist "
                    Line2 = Line2.PadRight(ColTab - 2) + VB.Format(ConversionCoeff * (CenterDistance_Operating), fmt3).PadLeft(8)
                End If
                PrintLine(OutPutHandle, Line2)
                ' The mate's tooth count uses the same index swap as the part number, and Abs
                ' prints a negative stored count as positive.
                If MeshCode <> 2 Then ' Mating gear is not a rack
                    Line2 = "   Number of teeth".PadRight(ColFirst) + VB.Format(Abs(Nteeth((1 + I) Mod 2)), "0").PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                End If

                PrintLine(OutPutHandle)

                ' The heading for the manufacturing section uses the 14-point marker, then
                ' switches back to 10 point for the body.
                Line2 = "<<*Courier New,14," & 1
                PrintLine(OutPutHandle, Line2)
                Line2 = "     Manufacturing and Inspection data"
                PrintLine(OutPutHandle, Line2)
                Line2 = "<<*Courier New,10," & 0
                PrintLine(OutPutHandle, Line2)

                Line2 = "Ball/Pin Diameter".PadRight(ColTab) + VB.Format(ConversionCoeff * (BallDiameter(I)), fmt3).PadLeft(8)
                PrintLine(OutPutHandle, Line2)

                ' On the internal gear page the measurement is taken between balls. For an
                ' external gear or a pinion it is taken over them.
                If I = 1 And MeshCode = 1 Then
                    Line2 = "Dimension between Balls"
                Else
                    Line2 = "Dimension over Balls"
                End If
                PrintLine(OutPutHandle, Line2)
                ' The second index of the ball arrays selects the stage: 2 is pre-grind and 0 is
                ' finish. Both stages are printed as max/min.
                Line2 = "   Pre-Grind".PadRight(ColSecond) + VB.Format(ConversionCoeff * (DimensionOverBallsMax(I, 2)), fmt3).PadLeft(8)
                Line2 = Line2 + "/" + VB.Format(ConversionCoeff * (DimensionOverBallsMin(I, 2)), fmt3)
                PrintLine(OutPutHandle, Line2)
                Line2 = "   Finish".PadRight(ColSecond) + VB.Format(ConversionCoeff * (DimensionOverBallsMax(I, 0)), fmt3).PadLeft(8)
                Line2 = Line2 + "/" + VB.Format(ConversionCoeff * (DimensionOverBallsMin(I, 0)), fmt3)
                PrintLine(OutPutHandle, Line2)

                If I = 1 And MeshCode = 1 Then
                    Line2 = "Dimension between Center and Ball"
                Else
                    Line2 = "Dimension over One Ball"
                End If
                ' The one-ball dimension is printed only for an odd tooth count. A stored count of
                ' -25 also counts as odd, because -25 Mod 2 is -1. For even counts both its
                ' heading and its value line are skipped.
                If Nteeth(I) Mod 2 <> 0 Then
                    PrintLine(OutPutHandle, Line2)
                End If
                Line2 = "   Finish".PadRight(ColSecond) + VB.Format(ConversionCoeff * (DimensionOverOneBallMax(I, 0)), fmt3).PadLeft(8)
                Line2 = Line2 + "/" + VB.Format(ConversionCoeff * (DimensionOverOneBallMin(I, 0)), fmt3)
                If Nteeth(I) Mod 2 <> 0 Then PrintLine(OutPutHandle, Line2)

                ' The base tangent block is left out for an internal gear, and is printed for the
                ' pinion and for external gears.
                If I = 1 And MeshCode = 1 Then
                Else
                    ' A negative finish value is the sign that the face width cannot take the span
                    ' over TeethSpanned(I) teeth. In that case a notice replaces the whole block.
                    If BaseTangentMax(I, 0) < 0 Then
                        Line2 = "Face width too narrow to measure Base Tangent"
                        PrintLine(OutPutHandle, Line2)
                    Else
                        Line2 = "Base Tangent over " + VB.Format(TeethSpanned(I), "0") + " Teeth"
                        PrintLine(OutPutHandle, Line2)
                        Line2 = "   Pre-Grind".PadRight(ColSecond) + VB.Format(ConversionCoeff * (BaseTangentMax(I, 2)), fmt3).PadLeft(8)
                        Line2 = Line2 + "/" + VB.Format(ConversionCoeff * (BaseTangentMin(I, 2)), fmt3)
                        PrintLine(OutPutHandle, Line2)
                        Line2 = "   Finish".PadRight(ColSecond) + VB.Format(ConversionCoeff * (BaseTangentMax(I, 0)), fmt3).PadLeft(8)
                        Line2 = Line2 + "/" + VB.Format(ConversionCoeff * (BaseTangentMin(I, 0)), fmt3)
                        PrintLine(OutPutHandle, Line2)
                    End If
                End If
                ' The base circle diameter uses the same mm-to-inch scaling as the other lengths.
                Line2 = "Base Circle Diameter".PadRight(ColTab) + VB.Format(ConversionCoeff * (DiameterBase(I)), fmt3).PadLeft(8)
                PrintLine(OutPutHandle, Line2)

                If HelixAngleDeg <> 0 Then
                    ' HelixAngleBase is in radians. It feeds AngDMS directly and is converted to
                    ' degrees for the decimal column, so for example 0.3 rad prints as 17.189.
                    Line2 = "Base Helix angle".PadRight(ColFirst) + AngDMS(HelixAngleBase) + VB.Format(HelixAngleBase * (180.0 / Pi), "0.000").PadLeft(8) + " (Deg)"
                    PrintLine(OutPutHandle, Line2)
                End If

                Line2 = "Whole Depth (Ref Only)".PadRight(ColTab) + VB.Format(ConversionCoeff * (WholeDepth(I)), fmt3).PadLeft(8)
                PrintLine(OutPutHandle, Line2)

                ' Roll angles are in radians and printed as sizes. The next line repeats them in
                ' degrees, so 0.5 rad prints as 28.6479.
                Line2 = "Roll Angles".PadRight(ColFirst) + AngDMS(Abs(RollStart(I))).PadLeft(10)
                Line2 = Line2 + AngDMS(Abs(RollFinish(I))).PadLeft(10)
                PrintLine(OutPutHandle, Line2)
                ' The degree values are padded to 9 and 11 columns to sit under the 10-column DMS
                ' fields above them.
                Line2 = " ".PadRight(ColFirst) + VB.Format(Abs(RollStart(I)) * (180 / Pi), "0.0000").PadLeft(9)
                Line2 = Line2 + VB.Format(Abs(RollFinish(I)) * (180 / Pi), "0.0000").PadLeft(11)
                Line2 = Line2 + " (Deg)"
                PrintLine(OutPutHandle, Line2)

                Line2 = "Form Diameter".PadRight(ColTab) + VB.Format(ConversionCoeff * (DiameterForm(I)), fmt3).PadLeft(8)
                PrintLine(OutPutHandle, Line2)

                Print(OutPutHandle)
                Line2 = "     Tolerance Data"
                PrintLine(OutPutHandle, Line2)
                ' The tolerance block depends on the selected standard. The 2000 AGMA, ISO and DIN
                ' branches print seven values each, and the 2015 AGMA branch prints only those
                ' that are greater than zero.
                If rbAGMA2000.Checked = True Then
                    Line2 = "Profile Tolerance - FF".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FF(I)), fmt5).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Pitch tolerance - FP".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FP(I)), fmt5).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Accumulated Pitch Tolerance - FPA".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FPA(I)), fmt5).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Run-out Tolerance - FR".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FR(I)), fmt5).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Lead - FB".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FB(I)), fmt5).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Total Composite".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_Tct(I)), fmt5).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Tooth to Tooth Composite".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_Ttct(I)), fmt5).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)

                ElseIf rbAGMA2015.Checked = True Then
                    ' The first four 2015 tolerances are written under the 10-point marker with
                    ' flag 1. The marker with flag 0 after them switches back for the rest of the
                    ' list.
                    Line2 = "<<*Courier New,10," & 1
                    PrintLine(OutPutHandle, Line2)
                    ' A value of zero or less is treated as absent, so its line is skipped and the
                    ' list closes up.
                    If TolFpT(I) > 0 Then
                        Line2 = "Cumulative pitch deviation - Fpt (Runout)".PadRight(ColTab) + VB.Format(ConversionCoeff * (TolFpT(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                    End If
                    If TolfptT(I) > 0 Then
                        Line2 = "Single pitch deviation tolerance - fptT".PadRight(ColTab) + VB.Format(ConversionCoeff * (TolfptT(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                    End If
                    If TolFalphaT(I) > 0 Then
                        Line2 = "Profile Tolerance, total - F alpha T".PadRight(ColTab) + VB.Format(ConversionCoeff * (TolFalphaT(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                    End If
                    If TolFbetaT(I) > 0 Then
                        Line2 = "Helix tolerance, total - F beta T".PadRight(ColTab) + VB.Format(ConversionCoeff * (TolFbetaT(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                    End If
                    ' Resets the marker flag to 0 for the remaining 2015 tolerances.
                    Line2 = "<<*Courier New,10," & 0
                    PrintLine(OutPutHandle, Line2)
                    If TolFfalphaT(I) > 0 Then
                        Line2 = "Profile form tolerance - Ff alpha T".PadRight(ColTab) + VB.Format(ConversionCoeff * (TolFfalphaT(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                    End If
                    If TolFHalphaT(I) > 0 Then
                        Line2 = "Profile slope tolerance - FH alpha T".PadRight(ColTab) + VB.Format(ConversionCoeff * (TolFHalphaT(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                    End If
                    If TolFfbetaT(I) > 0 Then
                        Line2 = "Helix form tolerance - ff beta T".PadRight(ColTab) + VB.Format(ConversionCoeff * (TolFfbetaT(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                    End If
                    If TolFHbetaT(I) > 0 Then
                        Line2 = "Helix slope tolerance - fH beta T".PadRight(ColTab) + VB.Format(ConversionCoeff * (TolFHbetaT(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                    End If
                    If TolFisT(I) > 0 Then
                        Line2 = "Single flank comoposite tolerance, total - FisT".PadRight(ColTab) + VB.Format(ConversionCoeff * (TolFisT(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                    End If
                    If TolFisTtt(I) > 0 Then
                        Line2 = "Single flank comoposite tolerance, tooth to tooth - fisT".PadRight(ColTab) + VB.Format(ConversionCoeff * (TolFisTtt(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                    End If
                ElseIf rbISOStandards.Checked = True Then
                    Line2 = "Profile Tolerance".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FF(I)), fmt5).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Pitch Tolerance".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FP(I)), fmt5).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Accumulated Pitch Tolerance".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FPA(I)), fmt5).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Run-out Tolerance".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FR(I)), fmt5).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Lead Tolerance".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FB(I)), fmt5).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Total Composite".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_Tct(I)), fmt5).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)
                    Line2 = "Tooth to Tooth Composite".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_Ttct(I)), fmt5).PadLeft(8)
                    PrintLine(OutPutHandle, Line2)

                ElseIf rbDIN3963.Checked = True Then
                    ' For the rack page under DIN, only a notice is printed. This branch is
                    ' reached only when I = 1 with a rack mate and the rack layout above is not
                    ' used.
                    If MeshCode = 2 And I = 1 Then
                        Line2 = "DIN STANDARDS NOT IMPLEMENTED FOR RACKS"
                        PrintLine(OutPutHandle, Line2)
                    Else
                        Line2 = "Profile Tolerance - FF".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FF(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                        Line2 = "Pitch tolerance - FP".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FP(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                        Line2 = "Accumulated Pitch Tolerance - FPA".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FPA(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                        Line2 = "Run-out Tolerance - FR".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FR(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                        Line2 = "Lead - FB".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_FB(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                        Line2 = "Total Composite".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_Tct(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                        Line2 = "Tooth to Tooth Composite".PadRight(ColTab) + VB.Format(ConversionCoeff * (Tolerance_Ttct(I)), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                    End If
                End If

                '====================================================================================================================================================================
                PrintLine(OutPutHandle)

                ' This fixed three-line note comes before the blank tolerances of the reference
                ' diameters.
                PrintLine(OutPutHandle, "Note: The following gear blank tolerances are the maximum allowable to ")
                PrintLine(OutPutHandle, "      manufacture the gears to the specific quality.  Closer tolerances")
                PrintLine(OutPutHandle, "      may be required for other reasons(e.g. bearing fit). ")

                ' DiaIndex indexes the two reference diameters here. A diameter of zero or less
                ' suppresses its whole block, and index 2 of Tolerance_Run is the O.D. run-out
                ' written after the loop.
                For DiaIndex = 0 To 1 ' Print out Bore and O.D. Data
                    If ReferenceDiameters(I, DiaIndex) > 0 Then
                        ' The reference diameter uses the format 0.0##, so 30 prints as 30.0 and
                        ' 25.375 keeps all three decimals. The Bore and Shaft headings are
                        ' right-aligned in 8-column fields after column 47.
                        Line2 = "Reference Diameter".PadRight(ColFirstB) + VB.Format(ConversionCoeff * (ReferenceDiameters(I, DiaIndex)), "0.0##").PadLeft(8)
                        Line2 = Line2.PadRight(ColSecond) + "Bore".PadLeft(8) + "Shaft".PadLeft(8)
                        PrintLine(OutPutHandle, Line2)
                        ' Bore, shaft and run-out values are divided by 1000 before unit scaling.
                        ' For example, a stored 25 becomes 0.025 mm, printed as 0.0250 metric or
                        ' 0.00098 inch.
                        Line2 = "Size & Form Tolerance".PadRight(ColSecond) + VB.Format(ConversionCoeff * (Tolerance_Bore(I, DiaIndex) / 1000), fmt5).PadLeft(8)
                        Line2 = Line2 + VB.Format(ConversionCoeff * (Tolerance_shaft(I, DiaIndex) / 1000), fmt5).PadLeft(8)
                        PrintLine(OutPutHandle, Line2)

                        ' The run-out is padded to 12 columns, so it ends at the same column as
                        ' the Shaft value above it.
                        Line2 = "Run-out Tolerance".PadRight(ColSecond) + VB.Format(ConversionCoeff * (Tolerance_Run(I, DiaIndex) / 1000), fmt5).PadLeft(12)
                        PrintLine(OutPutHandle, Line2)
                    End If
                Next DiaIndex

                ' The O.D. run-out line is printed on every gear page, even when both
                ' reference-diameter blocks were skipped.
                Line2 = "O.D. Radial Run-out and Axial run-out tolerance".PadRight(ColSecond) + VB.Format(ConversionCoeff * (Tolerance_Run(I, 2) / 1000), fmt5).PadLeft(12)
                PrintLine(OutPutHandle, Line2)

            End If

        Next I
        ' The count is cleared once the pages are written, so the same messages are not printed
        ' again by a later run.
        NrErrorMessages = 0

        ' FileClose releases the FreeFile handle. The report file is complete only after this
        ' point.
        FileClose(OutPutHandle)


    End Sub

End Class
