Option Strict On
Option Explicit On

Partial Module SharedSubroutines

	''' <summary>
	''' Angle in radians; inv(20°) is about 0.014904.
	''' </summary>
	Public Function Involute(ByVal AngleRad As Double) As Double
		Return Math.Tan(AngleRad) - AngleRad
	End Function
	Public Function InverseInvolute(ByVal Involute As Double) As Double
		Dim Term As Double
		Dim Count As Integer
		Dim Small As Double
		Dim Angle As Double
		Dim Ret As Double

		' Zero or negative input throws rather than returning an angle.
		If Involute <= 0 Then
			Throw New Exception("Inverse involute failed.  (Code < 0)")
		End If

		' Newton starts at 45 degrees; an input of 0.014904 returns about 0.34907 rad.
		Angle = Math.PI / 4

		Count = 0
		Do
			Small = Math.Tan(Angle) - Angle - Involute
			If Small = 0 Then
				Ret = Angle
				GoTo fExitFunction
			End If
			' The derivative of tan(a) - a is sec²(a) - 1 = tan²(a). It is zero only at a = 0,
			' where the loop throws instead of dividing.
			Term = (1 / (Math.Cos(Angle) ^ 2)) - 1
			If Term = 0 Or Angle > 1.5707963267948966 Then
				Ret = Math.PI / 4
				Throw New Exception("Inverse involute failed.  (Code > 90")
			End If
			Term = Small / Term
			Angle = Angle - Term
			' Convergence is accepted only after more than 444 passes, so unless the residual hits
			' exactly zero a call runs between 445 and 500 Newton steps.
			If Math.Abs(Term) < 0.00000001 And Count > 444 Then
				Ret = Angle
				GoTo fExitFunction
			End If
			Count = Count + 1
		Loop Until Count > 500

		Throw New Exception("Inverse involute failed.  (Code I)")

fExitFunction:
		Return Ret
	End Function
	Public Function AngDMS(ByVal AngR As Double) As String
		' convert angle in radians to a string in format deg:min:sec
		Dim A As Double
		Dim Deg, [Min], Sec As Integer
		Dim Ret As String



		' Works on the magnitude and prefixes the sign at the end; 0.5 rad gives "28:38:52".
		A = Math.Abs(AngR) * 360 / (2 * Math.PI)
		Deg = CInt(Fix(A))
		A = (A - Deg) * 60
		[Min] = CInt(Fix(A))
		A = (A - [Min]) * 60
		' Seconds are rounded, and a rounded 60 carries into minutes and then degrees, so 59.6
		' seconds never prints as 60.
		Sec = CInt(Fix(A + 0.5))
		If Sec >= 60 Then
			Sec = Sec - 60
			[Min] = [Min] + 1
		End If
		If [Min] >= 60 Then
			[Min] = [Min] - 60
			Deg = Deg + 1
		End If
		Ret = Format(Deg, "0") & ":" & Format([Min], "00") & ":" & Format(Sec, "00")
		If AngR < 0 Then
			Ret = "-" + Ret
		End If

		Return Ret
	End Function
	Public Function Kmin(ByVal GModule As Double, ByVal ModuleStub As Double, ByVal NTeethVirtual As Double) As Double
		' With ModuleStub equal to GModule and |zv| = 17.0973 this gives 0.1197. A negative
		' virtual count is treated like a positive one.
		Return 1.1197 * ModuleStub / GModule - Math.Abs(NTeethVirtual) / 17.0973
	End Function

	Public Sub Kpref(ByVal gModule As Double, ByVal ModuleStub As Double, ByVal ProfileShiftSum As Double, ByVal VirtualTeethSum As Double, ByVal Nteeth() As Integer, ByVal DogClutch As Boolean, ByVal MeshCode As Integer, ByVal ProfileShiftMin() As Double, ByRef ProfileShiftEB() As Double, ByRef IsPreferredProfileShift As Boolean)
		'Input variables:
		' gModule: global module
		' moduleStub=stub factor*gModule
		' ProfileShiftSum = SumX
		' VirtualTeethSum
		' Nteeth(sun,ring)

		'Output variables:
		' ProfileShiftEB(sun,ring)


		'Local variables:
		' AuxValue As Double: Auxiliary value
		' AuxValue2 As Double: Auxiliary value


		Dim AuxValue, AuxValue2 As Double
		IsPreferredProfileShift = True 'initialize flag
		'V4.5 fix for clutch tooth selection
		ProfileShiftEB(0) = 0
		' The gear 1 tooth count is used as a magnitude, so a negative count behaves like a
		' positive one here.
		AuxValue2 = Math.Abs(Nteeth(1))
		If Not DogClutch Then
			' The base share uses u = |z1|/z0: 0.5 for z0 < 20 or u > 6, 0.3 for u <= 2, 0.35
			' below 4, otherwise 0.4. It is multiplied by (1 - 1/u) and the stub factor.
			AuxValue = (1 - Nteeth(0) / AuxValue2) * ModuleStub / gModule

			If Nteeth(0) < 20 Or AuxValue2 / Nteeth(0) > 6 Then
				ProfileShiftEB(0) = 0.5 * AuxValue
			ElseIf AuxValue2 / Nteeth(0) <= 2 Then
				ProfileShiftEB(0) = 0.3 * AuxValue
			ElseIf AuxValue2 / Nteeth(0) < 4 Then
				ProfileShiftEB(0) = 0.35 * AuxValue
			Else
				ProfileShiftEB(0) = 0.4 * AuxValue
			End If

			' Adds the share z0/(z0 + |z1|) of the sum; z0 = 20, |z1| = 40 and ProfileShiftSum =
			' 0.6 add 0.2.
			ProfileShiftEB(0) = ProfileShiftEB(0) + ProfileShiftSum * Nteeth(0) / AuxValue2 / (1 + Nteeth(0) / AuxValue2)
		End If


		If MeshCode <> 1 Then
			' With a zero shift sum and fewer than 60 virtual teeth this replaces everything
			' above, including the dog clutch zero. u = 2 gives 0.07 + log10(2)/1.7 = 0.247.
			If ProfileShiftSum = 0 And VirtualTeethSum < 60 Then
				ProfileShiftEB(0) = Math.Log10(AuxValue2 / Nteeth(0))
				If AuxValue2 / Nteeth(0) > 1.5 Then
					ProfileShiftEB(0) = 0.07 + Math.Log10(AuxValue2 / Nteeth(0)) / 1.7
				End If
			End If
		End If

		' Falling below the minimum clamps gear 0 and marks the result as not preferred.
		If ProfileShiftEB(0) < ProfileShiftMin(0) Then
			ProfileShiftEB(0) = ProfileShiftMin(0)
			IsPreferredProfileShift = False
		End If
		' CLng rounds ties to even, keeping three decimals. Gear 1 is formed from the rounded
		' value so the pair still adds to ProfileShiftSum.
		ProfileShiftEB(0) = CLng(1000 * ProfileShiftEB(0)) / 1000.0
		ProfileShiftEB(1) = ProfileShiftSum - ProfileShiftEB(0)
		If ProfileShiftEB(1) < ProfileShiftMin(1) And Not MeshCode = 1 Then
			ProfileShiftEB(1) = ProfileShiftMin(1)
			ProfileShiftEB(0) = ProfileShiftSum - ProfileShiftEB(1)
			IsPreferredProfileShift = False
		End If
		ProfileShiftEB(1) = CLng(1000 * ProfileShiftEB(1)) / 1000.0

	End Sub


	Public Sub BackLashAllowanceISO(ByVal MeshCode As Integer, ByVal DiameterPitch() As Double, ByVal gModule As Double, ByVal QualityMod() As Integer,
	 ByVal BacklashSpecialMin As Double, ByVal BacklashSpecialMax As Double, ByVal BacklashLetters As String,
	 ByRef ErrorFlag As Integer, ByRef AllowanceMin() As Double, ByRef AllowanceMax() As Double)
		Dim I, Flag As Integer
		Dim AuxPitchDiameter As Double


		For I = 0 To 1
			AllowanceMin(I) = 0.0 : AllowanceMax(I) = 0.0
		Next I

		'Select Backlash designation
		If BacklashLetters = "Special" Then 'Special case
			'Apportionment factor:

			If MeshCode = 2 Then
				' Gear 0 gets 1/(1 + e^(0.34657359*(Q1 - Q0))) of the special backlash. Equal
				' grades split it evenly; Q1 - Q0 = 2 gives factor 2, so gear 0 takes a third.
				AllowanceMin(0) = -1 * BacklashSpecialMin / (1 + Math.Exp((QualityMod(1) - QualityMod(0)) * 0.34657359))
				AllowanceMax(0) = -1 * BacklashSpecialMax / (1 + Math.Exp((QualityMod(1) - QualityMod(0)) * 0.34657359))
			Else
				' Otherwise the split follows the pitch diameter ratio to the 1/6 power; a ratio
				' of 64 gives factor 2, so gear 0 takes a third. Abs keeps a negative diameter out
				' of the logarithm.
				AllowanceMin(0) = -1 * BacklashSpecialMin / (1 + Math.Exp(Math.Log(Math.Abs(DiameterPitch(1) / DiameterPitch(0))) / 6))
				AllowanceMax(0) = -1 * BacklashSpecialMax / (1 + Math.Exp(Math.Log(Math.Abs(DiameterPitch(1) / DiameterPitch(0))) / 6))
			End If

			' Gear 1 takes the remainder, so both allowances are negative and together equal minus
			' the special value.
			AllowanceMin(1) = -1 * (BacklashSpecialMin + AllowanceMin(0))
			AllowanceMax(1) = -1 * (BacklashSpecialMax + AllowanceMax(0))
		Else
			'Calculate allowance
			For I = 0 To 1 'both gears
				' With MeshCode 2, gear 1 is looked up with the signed diameter of gear 0 instead
				' of its own.
				If I = 1 And MeshCode = 2 Then
					AuxPitchDiameter = DiameterPitch(0)
				Else
					AuxPitchDiameter = Math.Abs(DiameterPitch(I))
				End If
				Flag = TTAllow(BacklashLetters, gModule, QualityMod(I), AuxPitchDiameter, AllowanceMin(I), AllowanceMax(I))
				' ErrorFlag reflects the last gear processed. The Special path never writes it,
				' and after a failure on gear 0, gear 1 keeps the zeros set above.
				ErrorFlag = Flag
				If Flag > 0 Then Exit For
			Next I
		End If
		'NOTE error message will be given in calling program according to value of ErrorFlag.  This is so where called the desired text can be arranged.  Code: 1 = ModuleFail; 2=DiameterPitchFail; 3=AccuracyGrade failed; 4=Wrong letters;
	End Sub
	'AGMA
	Public Sub BackLashAllowanceAGMA(ByVal MeshCode As Integer, ByVal DiameterPitch() As Double, ByVal gModule As Double, ByVal QualityMod() As Integer,
	 ByVal BacklashSpecialMin As Double, ByVal BacklashSpecialMax As Double, ByVal BacklashLetters As String,
	 ByRef ErrorFlag As Integer, ByRef AllowanceMin() As Double, ByRef AllowanceMax() As Double)

		' UCase makes the letter match case-insensitive.
		Select Case UCase(BacklashLetters)
			Case "STANDARD"
				' Standard gives -0.015 * module per gear and Reduced gives -0.012 * module. The
				' maximum is 1.5 times that, so module 2 Standard gives -0.03 and -0.045 for both
				' gears.
				AllowanceMin(0) = -0.03 * gModule / 2
			Case "REDUCED"
				AllowanceMin(0) = -0.024 * gModule / 2
			Case "SPECIAL"
				' Special splits both limits evenly between the gears, negated.
				AllowanceMin(0) = -0.5 * BacklashSpecialMin
				AllowanceMin(1) = -0.5 * BacklashSpecialMin
				AllowanceMax(0) = -0.5 * BacklashSpecialMax
				AllowanceMax(1) = -0.5 * BacklashSpecialMax
				ErrorFlag = 0
				Exit Sub
			Case Else
				' End terminates the whole application after the message, so an unknown letter
				' code never returns to the caller.
				Dim response As MsgBoxResult = msgboxA("Serious Programming error.  Inform Programmer.", MsgBoxStyle.Exclamation, "Programing Error", CType(0, MsgBoxResult))
				End
		End Select
		AllowanceMax(0) = 1.5 * AllowanceMin(0)
		AllowanceMin(1) = AllowanceMin(0)
		AllowanceMax(1) = AllowanceMax(0)
		ErrorFlag = 0
	End Sub

	Public Function TTAllow(ByVal BacklashLetters As String, ByVal GModule As Double, ByVal Q As Integer, ByVal PitchDia As Double, ByRef MinAllowance As Double, ByRef MaxAllowance As Double) As Integer

		'Local variables:
		' RowIndex1 As Integer: First index of the Allowance table Allow()  [Q]
		' IndexX As Integer: Second index to Allowance table    [d]
		' IndexY As Integer: Second index to Allowance table    [m]


		'Allowance tables: in micrometers
		' Min(0) To Max(38)
		Dim RowIndex1, IndexX, IndexY As Integer

		Dim Qmax0() As Integer = New Integer() {0, 17, 20, 22, 25, 30, 35, 35, 40, 45, 50, 55, 60, 70, 80, 90, 100, 110, _
		 125, 140, 160, 180, 200, 225, 250, 280, 315, 355, 400, 450, 500, 550, 625, 700, 800, 900, 1000, 1100, 1250}
		Dim QminBC() As Integer = New Integer() {0, 10, 12, 13, 15, 18, 21, 21, 24, 27, 30, 33, 36, 42, 48, 54, 60, 66, _
		 75, 84, 96, 108, 120, 135, 150, 168, 189, 213, 240, 270, 300, 330, 375, 420, 480, 540, 600, 660, 750}
		Dim QmaxBC() As Integer = New Integer() {0, 14, 16, 18, 20, 24, 28, 28, 32, 36, 40, 44, 48, 56, 64, 72, 80, 88, _
		 100, 112, 128, 144, 160, 180, 200, 224, 252, 284, 320, 360, 400, 440, 500, 560, 640, 720, 800, 880, 1000}
		Dim QminD() As Integer = New Integer() {0, 7, 8, 9, 10, 12, 14, 14, 16, 18, 20, 22, 24, 28, 32, 36, 40, 44, _
		 50, 56, 64, 72, 80, 90, 100, 112, 126, 142, 160, 180, 200, 220, 250, 280, 320, 360, 400, 440, 500}
		Dim QmaxD() As Integer = New Integer() {0, 10, 12, 13, 15, 18, 21, 21, 24, 27, 30, 33, 36, 42, 48, 54, 60, 66, _
		 75, 84, 96, 108, 120, 135, 150, 168, 189, 213, 240, 270, 300, 330, 375, 420, 480, 540, 600, 660, 750}


		Dim QminG() As Double = New Double() {0.0, 3.5, 4, 4.5, 5, 6, 7, 7, 8, 9, 10, 11, 12, 14, 16, 18, 20, 22, _
		 25, 28, 32, 36, 40, 45, 50, 56, 63, 71, 80, 90, 100, 110, 125, 140, 160, 180, 200, 220, 250}
		Dim QmaxF_Old() As Integer = New Integer() {0, 7, 8, 9, 10, 12, 14, 14, 16, 18, 20, 22, 24, 28, 32, 36, 40, 44, _
		 50, 56, 64, 72, 80, 90, 100, 112, 126, 142, 160, 180, 200, 220, 250, 280, 320, 360, 400, 440, 500}
		Dim QminGG() As Double = New Double() {0.0, 2, 2, 2.5, 2.5, 3, 3.5, 3.5, 4, 4.5, 5, 5.5, 6, 7, 8, 9, 10, 11, _
		 12, 14, 16, 18, 20, 22, 25, 28, 32, 36, 40, 45, 50, 55, 63, 70, 80, 90, 100, 110, 125}
		Dim QmaxG() As Double = New Double() {0.0, 5.5, 6, 7, 7.5, 9, 10, 10, 12, 14, 15, 16, 18, 21, 24, 27, 30, 33, _
		 37, 42, 48, 54, 60, 67, 75, 84, 95, 107, 120, 135, 150, 165, 188, 210, 240, 270, 300, 330, 375}

		IndexY = 200
		IndexX = 200

		' range of module GModule
		If GModule <= 0.6 Then
			IndexY = 4
		ElseIf GModule <= 1.6 Then
			IndexY = 3
		ElseIf GModule <= 4 Then
			IndexY = 2
		ElseIf GModule <= 10 Then
			IndexY = 1
		Else 'Gmodule is greater than 10
			Return (1) 'fail
		End If


		'Use specific separation
		' separation for accuracy grade d(m) [mm]
		' Table only good up to 1600 mm d < 1600
		If PitchDia <= 3 Then
			IndexX = 10
		ElseIf PitchDia <= 6 Then
			IndexX = 9
		ElseIf PitchDia <= 12 Then
			IndexX = 8
		ElseIf PitchDia <= 25 Then
			IndexX = 7
		ElseIf PitchDia <= 50 Then
			IndexX = 6
		ElseIf PitchDia <= 100 Then
			IndexX = 5
		ElseIf PitchDia <= 200 Then
			IndexX = 4
		ElseIf PitchDia <= 400 Then
			IndexX = 3
		ElseIf PitchDia <= 800 Then
			IndexX = 2
		ElseIf PitchDia <= 1600 Then
			IndexX = 1
		Else
			Return (2) 'fail
		End If


		' Row = 3*Q - IndexY - IndexX + 4. For example Q = 8, module 3 (IndexY 2) and pitch
		' diameter 80 (IndexX 5) give row 21. Each grade step moves three rows, and a larger
		' module or diameter band raises the row by one.
		RowIndex1 = Q * 3 - IndexY - IndexX + 4

		' Row 0 holds zero in every table. Rows outside 0..38 return code 3 and zero both outputs,
		' while codes 1, 2 and 4 leave the outputs as passed in.
		If RowIndex1 < 0 Or RowIndex1 > 38 Then
			MinAllowance = 0.0 : MaxAllowance = 0.0
			Return (3) 'fail
		End If

		'REFERENCE a different standard says 'both allowances negative, otherwise the necessary linear movement of gears would not be possible.'

		Select Case BacklashLetters
			' Letters match case-sensitively here, unlike BackLashAllowanceAGMA. Minimum and
			' maximum for most letters come from differently named tables, and these pairings set
			' the values.
			Case "BC"
				MinAllowance = QminBC(RowIndex1)
				MaxAllowance = Qmax0(RowIndex1)
			Case "CD"
				MinAllowance = QminD(RowIndex1)
				MaxAllowance = QmaxBC(RowIndex1)
			Case "D"
				MinAllowance = QminD(RowIndex1)
				MaxAllowance = QmaxD(RowIndex1)
			Case "G"
				MinAllowance = QminGG(RowIndex1)
				MaxAllowance = QmaxG(RowIndex1)
			Case "F"
				MinAllowance = QminG(RowIndex1)
				MaxAllowance = QmaxF_Old(RowIndex1)
			' Special returns 0 without writing either allowance, so the caller keeps the values
			' it passed.
			Case "Special"
				'do nothing. (Simulation Special Backlash mode)
				Return 0
			Case Else
				Return (4) 'fail
		End Select

		' Tables are in micrometres and the outputs are negative millimetres; row 21 for "D" gives
		' -0.072 and -0.108.
		MinAllowance = MinAllowance / 1000.0 * -1
		MaxAllowance = MaxAllowance / 1000.0 * -1

		Return 0
	End Function
	Public Function ProfileShiftFromBallDim(ByVal DopK As Double, ByVal Nteeth As Integer, ByVal BallDiameter As Double, ByVal SiBase As Double, ByVal DiameterBase As Double, ByVal Backlash_Median As Double, ByVal FI As Double, ByVal Finr As Double,
	 ByVal Mult As Double, ByRef Err As Boolean) As Double
		Err = False
		Dim AuxValue3, AuxValue1, AuxValue2 As Double
		Dim PressureAngleBall, DiameterShifted, InvoluteShift As Double
		Dim response As MsgBoxResult

		'calculate effective backlash due to a change in centerdistance
		If Not Nteeth Mod 2 = 0 Then 'for odd teeth
			' With an odd tooth count the balls are not diametrically opposite, so the centre
			' distance is divided by cos(90°/z) to get the ball-centre circle diameter.
			AuxValue3 = Math.Cos(Math.PI / (2.0 * Nteeth))
		Else
			AuxValue3 = 1.0
		End If
		AuxValue1 = BallDiameter / Math.Cos(SiBase)
		AuxValue2 = (DopK - BallDiameter) / AuxValue3
		' A base diameter larger than the ball-centre circle leaves no pressure angle, so Err is
		' set and 0 returned. Callers must check Err, since 0 is also a valid shift.
		If Math.Abs(DiameterBase / AuxValue2) <= 1.0 Then
			PressureAngleBall = Math.Acos(DiameterBase / AuxValue2)
			'diameter moved by half the median backlash along the line of action
			DiameterShifted = AuxValue2 + 0.5 * Backlash_Median * Math.Cos(FI) / Math.Sin(PressureAngleBall)
			PressureAngleBall = Math.Acos(DiameterBase / DiameterShifted)

			InvoluteShift = Involute(PressureAngleBall) - AuxValue1 / DiameterBase - Involute(FI) + Math.PI / (2.0 * Nteeth)
			Return InvoluteShift * Nteeth / (2 * Math.Tan(Finr))

		Else
			Err = True
			' Mult only scales the dimensions shown in the message.
			response = msgboxA("Impossible geometry" & vbCrLf &
			 "Revise Dimension over Balls specification " & vbCrLf &
			 "Nr.Teeth " & Format(Nteeth, "0") & vbCrLf &
			 "DOB balls " & Format(DopK * Mult, "0.####") & vbCrLf &
			 "BallDiameter " & Format(BallDiameter * Mult, "0.####"), MsgBoxStyle.Critical, "Data Check", CType(0, MsgBoxResult))
			Return (0)
		End If
	End Function


	Public Function ProfileShiftFromBaseTan(ByVal GModule As Double, ByVal Nteeth As Double, ByVal PressureAngleRad As Double, ByVal FI As Double, ByVal BaseTangent As Double, ByVal TeethSpanned As Double, ByVal BacklashMin As Double, ByVal BackLashMax As Double) As Double

		Dim BtanMax As Double
		' 1 / 4 is floating division in Visual Basic, so half the mean of the two backlash values
		' is added.
		BtanMax = BaseTangent + 1 / 4 * (BacklashMin + BackLashMax)

		' Solves W = m cos(a) [pi (k - 0.5) + z inv(FI)] + 2 x m sin(a) for x. FI feeds the
		' involute, while PressureAngleRad feeds sine and cosine.
		Return (BtanMax / GModule - (Math.PI * (TeethSpanned - 0.5) + Nteeth * Involute(FI)) * Math.Cos(PressureAngleRad)) / (2 * Math.Sin(PressureAngleRad))


	End Function


	''' <summary>
	''' This uses the same split as Kpref but with no minimum check and no preferred flag.
	''' ProfileShift is passed ByVal, yet as an array its written elements are seen by the caller.
	''' </summary>
	Public Sub ProfileShiftNonStdCD(ByVal GModule As Double, ByVal ModuleStub As Double, ByVal ProfileShiftSum As Double, ByVal VirtualTeethSum As Double, ByVal Nteeth() As Integer, ByVal DogClutch As Boolean, ByVal MeshCode As Integer, ByVal ProfileShiftMin() As Double, ByVal ProfileShift() As Double)
		'Purpose: Assign profile shift values when used with a non standard centerdistance
		'Input variables:
		' gModule: global module
		' moduleStub=stub factor*gModule
		' ProfileShiftSum = SumX

		'Output variables:
		' ProfileShift(sun,ring)


		'Local variables:
		' AuxValue As Double: Auxiliary value
		' AuxValue2 As Double: Auxiliary value

		Dim AuxValue2, AuxValue As Double

		AuxValue2 = Math.Abs(Nteeth(1))
		ProfileShift(0) = 0
		If Not DogClutch Then
			AuxValue = (1 - Nteeth(0) / AuxValue2) * ModuleStub / GModule
			If Nteeth(0) < 20 Or AuxValue2 / Nteeth(0) > 6 Then
				ProfileShift(0) = 0.5 * AuxValue
			ElseIf AuxValue2 / Nteeth(0) <= 2 Then
				ProfileShift(0) = 0.3 * AuxValue
			ElseIf AuxValue2 / Nteeth(0) < 4 Then
				ProfileShift(0) = 0.35 * AuxValue
			Else
				ProfileShift(0) = 0.4 * AuxValue
			End If
			ProfileShift(0) = ProfileShift(0) + ProfileShiftSum * Nteeth(0) / AuxValue2 / (1 + Nteeth(0) / AuxValue2)
		End If
		If MeshCode <> 1 Then
			If ProfileShiftSum = 0.0 And VirtualTeethSum < 60 Then
				ProfileShift(0) = Math.Log10(AuxValue2 / Nteeth(0))
				If AuxValue2 / Nteeth(0) > 1.5 Then
					ProfileShift(0) = 0.07 + Math.Log10(AuxValue2 / Nteeth(0)) / 1.7
				End If
			End If
		End If

		ProfileShift(0) = CLng(1000 * ProfileShift(0)) / 1000.0
		ProfileShift(1) = ProfileShiftSum - ProfileShift(0)

		ProfileShift(1) = CLng(1000 * ProfileShift(1)) / 1000.0

	End Sub

	Public Sub K4Slide(ByVal CenterDistance_Operating As Double, ByVal FIOperating As Double, ByVal ProfileShiftSum As Double, ByVal MeshCode As Integer, ByVal GModule As Double, ByVal ModuleStub As Double, ByVal Nteeth() As Integer,
	 ByVal BackLashMin() As Double, ByVal DiameterPitch() As Double, ByVal DiameterBase() As Double, ByVal ProfileShiftMin() As Double, ByRef ProfileShift() As Double)
		'Purpose:  adjust ProfileShift(0)  so that the sliding of pinion and gear is balanced.
		'Input Variables:
		'CenterDistance_Operating :operating center distance
		'FIOperating: operating pressure angle
		'MeshCode Integer:
		'GModule  Double:
		'ModuleStub  Double:
		'Nteeth() Integer:
		'ProfileShiftMin() Double:
		'BackLashMin() Double: minimum backlash allowance per gear
		'DiameterPitch() Double:   Pitch diameter of each gear

		'Local Variables:
		Dim Increment, FProgressive As Double
		Dim ZWS As Integer
		Dim BaseRadius(1) As Double 'base radius
		Dim FfDist, Dif1, Dif2 As Double
		Dim teilr(1) As Double 'tip radius

		BaseRadius(0) = DiameterBase(0) / 2
		BaseRadius(1) = DiameterBase(1) / 2
		' For an external pair this is the line-of-action length between the two base-circle
		' tangent points.
		FfDist = CenterDistance_Operating * Math.Sin(FIOperating)
		Dim Ratio As Double = CDbl(Nteeth(1)) / CDbl(Nteeth(0))

		'Start value of ProfileShift(0)
		ProfileShift(0) = ProfileShiftSum * 0.5
		'Force ProfileShift(0) to be equal to or greater than minimum profileshift
		ProfileShift(0) = Math.Max(ProfileShiftMin(0), ProfileShift(0))
		ProfileShift(1) = ProfileShiftSum - ProfileShift(0)

		'Calculate explicitly diameter of contact
		teilr(0) = (DiameterPitch(0) + 2 * ModuleStub + 2 * ProfileShift(0) * GModule - 1.4 * BackLashMin(0)) / 2 ' DIP.n
		teilr(1) = (DiameterPitch(1) + 2 * ModuleStub + 2 * ProfileShift(1) * GModule - 1.4 * BackLashMin(1)) / 2 ' DIG.n

		Dif1 = SliDif(FfDist, teilr(0), teilr(1), BaseRadius(0), BaseRadius(1), Ratio, ProfileShift(0))
		' This is a secant search for SliDif = 0. The first step is 0.0004, and later steps come
		' from the last two differences, capped at 0.01 in size.
		Increment = 0.0004
		ZWS = 0  'Variable to count number of searches
		Dim Converged As Boolean, Deriv As Double
		Do 'Start iteration process for ProfileShift
			ProfileShift(0) = ProfileShift(0) + Increment 'increment profile shift
			ProfileShift(1) = ProfileShiftSum - ProfileShift(0)
			teilr(0) = (DiameterPitch(0) + 2 * ModuleStub + 2 * ProfileShift(0) * GModule - 1.4 * BackLashMin(0)) / 2 ' DIP.n
			teilr(1) = (DiameterPitch(1) + 2 * ModuleStub + 2 * ProfileShift(1) * GModule - 1.4 * BackLashMin(1)) / 2 ' DIG.n
			Dif2 = SliDif(FfDist, teilr(0), teilr(1), BaseRadius(0), BaseRadius(1), Ratio, ProfileShift(0))
			' Bounds are tested before convergence, so a balance point below the minimum or above
			' 1 is reported as no solution.
			If ProfileShift(0) < ProfileShiftMin(0) Then
				Converged = False
				Exit Do
			End If
			If ProfileShift(0) > 1 Then
				' Profilverschiebung x > 1
				Converged = False
				Exit Do
			End If
			If Math.Abs(Dif2) < 0.00001 Then
				Converged = True
				Exit Do
			End If

			'Ausgabe testen
			FProgressive = Dif2 - Dif1
			Deriv = FProgressive / Increment

			' A flat difference keeps the previous step and the old Dif1, so the search moves on
			' instead of dividing by zero.
			If Not Deriv = 0 Then
				Increment = -Dif2 / Deriv
				Increment = Math.Min(Math.Abs(Increment), 0.01) * Math.Sign(Increment)

				Dif1 = Dif2
			End If

			'Safety feature
			ZWS = ZWS + 1
			If ZWS > 1000 Then
				Converged = False
				Exit Do
			End If
		Loop
		If Converged Then
			'Rounded values
			ProfileShift(0) = Fix(1000 * ProfileShift(0) + Math.Sign(ProfileShift(0)) * 0.5) / 1000
			ProfileShift(1) = ProfileShiftSum - ProfileShift(0)
			ProfileShift(1) = Fix(1000 * ProfileShift(1) + Math.Sign(ProfileShift(1)) * 0.5) / 1000
		Else
			'No solution found
			ProfileShift(0) = 0.0
			ProfileShift(1) = 0.0
		End If

	End Sub
	Public Function SliDif(ByVal FfDist As Double, ByVal OutsideRadiusP As Double, ByVal OutsideRadiusG As Double, ByVal BaseRadiusP As Double, ByVal BaseRadiusG As Double, ByVal GearRatio As Double, ByVal sk As Double) As Double

		'Purpose: Evaluate how closely the same value the percent sliding is for the pinion and gear of this gearmesh.
		'Input parameters:
		'FfDist:  Distance on the line of action used for the slide calculation
		'OutsideRadiusP:
		'OutsideRadiusG
		'BaseRadiusP:
		'BaseRadiusG:
		'GearRatio:  Gear ratio
		'sk: profileshift


		'Output parameters:
		' slidif:

		'Local variables:
		' R_1: Auxiliary value 1
		Dim R_1, SlidifA, SlidifB As Double

		' This is the distance along the line of action from the pinion's tangent point to its tip
		' circle. A tip inside the base circle counts as 0.
		R_1 = OutsideRadiusP ^ 2 - BaseRadiusP ^ 2
		SlidifA = Math.Sqrt(Math.Max(0, R_1))
		Dim t_p As Double = FfDist - SlidifA
		R_1 = OutsideRadiusG ^ 2 - BaseRadiusG ^ 2
		SlidifB = Math.Sqrt(Math.Max(0, R_1))
		Dim t_g As Double = FfDist - SlidifB
		Dim gp, gw As Double
		' Zero lengths fall back to 1 - 1/ratio and 1 - ratio instead of dividing by zero.
		If SlidifB = 0 Then
			gp = 1 - 1 / GearRatio
			gw = 1 - GearRatio
		Else
			gp = 1 - 1 / GearRatio * SlidifB / t_g
			gw = 1 - GearRatio * t_g / SlidifB
		End If
		Dim ap, aw As Double
		If SlidifA = 0 Then
			ap = 1 - 1 / GearRatio
			aw = 1 - GearRatio
		Else
			ap = 1 - 1 / GearRatio * t_p / SlidifA
			aw = 1 - GearRatio * SlidifA / t_p
		End If
		' Gesamtgleitanteil
		SliDif = Math.Abs(gp - aw) + Math.Abs(ap - gw)
	End Function

End Module
