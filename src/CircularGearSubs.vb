''' <summary>
''' Estimates the power a cylindrical gear pair can carry for a given life in hours, for pitting
''' (surface) fatigue and for bending fatigue, with PorG 0 choosing the pinion and 1 the gear. Both
''' rating functions read pinion speed, pitch diameter and face width from PGParms and the other
''' factors from TestFactors. The life factor, however, is computed from the chosen member's own
''' speed. Each function writes that life factor into TestFactors' per-member arrays at the slot
''' where the shared Hours array matches HoursLife, so both must be set up before calling.
''' </summary>
Module CircularGearSubs

	' External factor for cylinrical gears

	Public Function ZNFactor( _
						ByVal PGParms As ProjectParameters.GearDesc, _
						ByVal HoursLife As Double, _
						ByVal PorG As Integer) As Double
		' Pinion PorG = 0, Gear PorG = 1
		Dim HardnessCode As Boolean
		Dim NL As Double
		Dim omega, ZNC As Double
		If (PorG = 0) Then
			omega = PGParms.omega1
			HardnessCode = PGParms.BHNCode1 = 238
		Else
			' The gear turns slower by the tooth ratio, e.g. Z1 = 20 and Z2 = 60 give a third of
			' pinion speed; Abs keeps the speed positive whatever the signs of Z1 and Z2.
			omega = PGParms.omega1 * Math.Abs(PGParms.Z1 / PGParms.Z2)
			HardnessCode = PGParms.BHNCode2 = 238
		End If
		' NL counts load cycles as speed × 60 × hours, e.g. 1000 × 60 × 1000 = 6e7.
		NL = omega * 60.0# * HoursLife
		If (HardnessCode) Then ' Based on Core hardness
			' The three pieces join almost seamlessly: at NL = 1e4 the middle curve gives about
			' 1.100, and at NL = 1e7 both power curves give about 1.000.
			Select Case NL
				Case Is <= 10000.0
					ZNC = 1.1
				Case Is < 10000000
					ZNC = 1.249 * NL ^ -0.0138
				Case Else
					ZNC = 1.4488 * NL ^ -0.023
			End Select
		Else
			If NL < 10000.0# Then
				ZNC = 1.472
			Else
				' For NL = 6e7 this gives 2.466 × 6e7^-0.056 ≈ 0.905.
				ZNC = 2.466 * NL ^ -0.056
			End If
		End If
		Return (ZNC)
	End Function

	'stuff here dealing with Pitting fatigue related formulas,subroutines..
	Public Function PittFatigPowerCylGr(ByVal PGParms As ProjectParameters.GearDesc, _
								ByVal TestFactors As AGMAFactors, _
								ByVal HoursLife As Double, _
								ByVal PorG As Integer) As Double

		Dim omega As Double
		Dim dw, b As Double
		Dim KH, Ko, Kv, Ks As Double
		Dim SF_Surface, SigmaHLim As Double
		Dim SigmaH As Double
		Dim YTheta, YZ As Double
		Dim ZE, Z_I, Zn, Zr, Zw As Double
		Dim k As Integer
		omega = PGParms.omega1
		dw = PGParms.dw1
		b = PGParms.b
		KH = TestFactors.KH
		Ko = TestFactors.Ko
		Kv = TestFactors.Kv
		Ks = TestFactors.Ks(PorG)
		SF_Surface = TestFactors.SF_Surface
		SigmaHLim = TestFactors.SigmaHP(PorG)
		YTheta = TestFactors.YTheta
		YZ = TestFactors.YZ
		ZE = TestFactors.ZE
		Z_I = TestFactors.Z_I
		Zr = TestFactors.Zr(PorG)
		Zw = TestFactors.Zw(PorG)
		Zn = ZNFactor(PGParms, HoursLife, PorG)
		If DBG Then
			Dstr = "ZNT".PadRight(20) & Format(Zn, "0.###").PadLeft(8)
		End If
		If My.Computer.FileSystem.FileExists(FilePathDebug) Then
		End If
		' With DBG set, the debug file is closed and reopened in append mode before each batch of
		' writes, so earlier lines are kept.
		If DBG Then
			FileClose(FileDebug)
		End If
		If DBG Then
			FileOpen(FileDebug, FilePathDebug, OpenMode.Append)
		End If
		If DBG Then
			PrintLine(FileDebug, Dstr)
		End If
		'(Calculation as in 927.01)
		SigmaH = SigmaHLim * Zn * Zw / (SF_Surface * YTheta * YZ)
		If DBG Then
			Dstr = "SigmaH".PadRight(20) & Format(SigmaH, "0.###").PadLeft(8)
		End If
		If DBG Then
			PrintLine(FileDebug, Dstr)
		End If
		'	to record all Zn factors based on Hours Life for 
		'	each gear
		For k = 0 To Hours.GetUpperBound(0)
			If (HoursLife = Hours(k)) Then
				TestFactors.Zn(PorG, k) = Zn
				TestFactors.sigmaH(PorG, k) = SigmaH
				Exit For
			End If
		Next k
		' The squared term equals dw·SigmaH/ZE, so the rated power rises with the square of
		' allowable contact stress and diameter, and linearly with speed and face width.
		PittFatigPowerCylGr = (Math.PI * omega * b / 60000000 * Z_I / (Ko * Kv * Ks * KH * Zr)) * (dw * SigmaHLim * Zn * Zw / (ZE * SF_Surface * YTheta * YZ)) ^ 2
	End Function

	Public Function BendFatigPowerCylGr(ByVal PGParms As ProjectParameters.GearDesc, _
								ByVal TestFactors As AGMAFactors, _
								ByVal HoursLife As Double, _
								ByVal PorG As Integer, _
								Optional ByRef tstr As String = "") As Double
		Dim HB As Integer
		Dim MatlCode As Integer
		Dim omega, dw, b As Double
		Dim mt As Double
		Dim KH As Double
		Dim Ko As Double
		Dim Kv As Double
		Dim Ks As Double
		Dim SF_Bending As Double
		Dim SigmaS As Double
		Dim YTheta, YZ As Double
		Dim Sigma_FP As Double
		Dim YJ As Double
		Dim KB As Double
		Dim omegaCalc As Double
		Dim YN As Double

		omega = PGParms.omega1
		dw = PGParms.dw1
		b = PGParms.b
		' Transverse module comes from the normal module and the helix angle in degrees, e.g. a
		' module of 3 at 20° gives about 3.19.
		mt = PGParms.mn_Module / Math.Cos(PGParms.beta * (Math.PI / 180.0))
		KH = TestFactors.KH
		Ko = TestFactors.Ko
		Kv = TestFactors.Kv
		Ks = TestFactors.Ks(PorG)
		SF_Bending = TestFactors.SF_Bending
		YTheta = TestFactors.YTheta
		YZ = TestFactors.YZ
		KB = TestFactors.KB
		If (PorG = 0) Then
			HB = PGParms.HB1
			MatlCode = PGParms.BHNCode1

			SigmaS = PGParms.SigmaS1

			omegaCalc = omega
		Else
			HB = PGParms.HB2
			MatlCode = PGParms.BHNCode2

			SigmaS = PGParms.SigmaS2

			omegaCalc = omega * Math.Abs((PGParms.Z1 / PGParms.Z2))
		End If
		Sigma_FP = TestFactors.SigmaFP(PorG)
		YJ = TestFactors.YJ(PorG) ' Note you have to determine YJ prior.
		' YN uses the member's own speed, hardness and material code, while the power formula
		' keeps pinion speed and diameter for both members.
		YN = YNfactor(HoursLife, omegaCalc, HB, MatlCode)
		' save YN in array to avoid recalculations
		Dim k As Integer
		For k = 0 To Hours.GetUpperBound(0)
			If (HoursLife = Hours(k)) Then
				TestFactors.Yn(PorG, k) = YN
				Exit For
			End If
		Next k
		BendFatigPowerCylGr = Math.PI * omega * dw / (60000000 * Ko * Kv) * b * mt / Ks * YJ / (KH * KB) * Sigma_FP * YN / (SF_Bending * YTheta * YZ)
		' Load one safety factor!
		If HoursLife > 0.0# Then
			Return (BendFatigPowerCylGr)
		Else
			BendFatigPowerCylGr = Math.PI * omega * dw / (60000000 * Ko * Kv) * b * mt / Ks * YJ / (KH * KB) * 1.0 * SigmaS / (SF_Bending * YTheta * YZ)
		End If
	End Function

End Module
