' Builds a plain-text table of the gear rating factors held in an AGMAFactors value and returns it
' as one string. After a heading, each row has a label padded right to 16 characters, then a
' semicolon, then the value formatted and padded left to 10 characters, then a closing semicolon,
' ending in a carriage return and line feed. A few rows add a second derived value column. The
' function only reads P.
Partial Module SharedSubroutines
    ''' <summary>
    ''' Builds a new string on each call, in a fixed row order, and returns it without printing it.
    ''' P is passed ByRef, but none of its members are assigned here.
    ''' </summary>
    Function PrintTestfactors(ByRef P As AGMAFactors) As String

        Dim D As String
        Dim strDelemeter As String = ";"
        ' D starts as a single space, so the heading line of the result begins with a space.
        D = " "

        D += "Test factors" & Chr(13) & Chr(10)

        ' Each row follows the same pattern. PadRight(16) and PadLeft(10) only add spaces and
        ' never cut text, so a longer label or value pushes the columns out of line. "0.000"
        ' always shows three decimals, so 2.5 prints as "2.500".
        D = D + "CH".PadRight(16) + strDelemeter + Format(P.CH, "0.000").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        ' Adds a second value column holding F_T divided by 25.4. For example, 50.8 gives "50.800"
        ' and "2.000".
        D = D + "F_T".PadRight(16) + strDelemeter + Format(P.F_T, "0.000").PadLeft(10) + strDelemeter + Format(P.F_T / 25.4, "0.000").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        ' With "0.###", trailing zeros are dropped, so 1.5 prints as "1.5" and 2 prints as "2".
        D = D + "Kb".PadRight(16) + strDelemeter + Format(P.KB, "0.###").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        ' Indexed factors use index 0 for the pinion row and index 1 for the gear row, here and in
        ' every later paired row.
        D = D + "Kf(Pinion)".PadRight(16) + strDelemeter + Format(P.Kf(0), "0.###").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "Kf(Gear)".PadRight(16) + strDelemeter + Format(P.Kf(1), "0.###").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "+-KH".PadRight(16) + strDelemeter + Format(P.KH, "0.000").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        ' KHe is written on two rows with different formats: "0.0" rounds to one decimal and
        ' "0.0##" shows up to three. For example, 1.2345 prints as "1.2" on this row and "1.235"
        ' on the next.
        D = D + "KHe".PadRight(16) + strDelemeter + Format(P.KHe, "0.0").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "KHe".PadRight(16) + strDelemeter + Format(P.KHe, "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "KHmc".PadRight(16) + strDelemeter + Format(P.KHmc, "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "KHpf".PadRight(16) + strDelemeter + Format(P.KHpf, "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "KHpm".PadRight(16) + strDelemeter + Format(P.KHpm, "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "Kmb".PadRight(16) + strDelemeter + Format(P.Kmb, "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "KHBeta".PadRight(16) + strDelemeter + Format(P.KHBeta, "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "+-Ko".PadRight(16) + strDelemeter + Format(P.Ko, "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "-Ks(Pinion)".PadRight(16) + strDelemeter + Format(P.Ks(0), "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "-Ks(Gear)".PadRight(16) + strDelemeter + Format(P.Ks(1), "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "Ksf".PadRight(16) + strDelemeter + Format(P.Ksf, "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "+-Kv".PadRight(16) + strDelemeter + Format(P.Kv, "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "+Ky(Pinion)".PadRight(16) + strDelemeter + Format(P.Ky(0), "0.000").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "+Ky(Gear)".PadRight(16) + strDelemeter + Format(P.Ky(1), "0.000").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "+SF_Bending ".PadRight(16) + strDelemeter + Format(P.SF_Bending, "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "-SF_Surface ".PadRight(16) + strDelemeter + Format(P.SF_Surface, "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        ' Stress rows round to whole numbers with "0.". The second column is the same stress
        ' multiplied by StressMultInch. The label "-SigmaHP(Pinion)" is exactly 16 characters, so
        ' it gets no padding.
        D = D + "-SigmaHP(Pinion)".PadRight(16) + strDelemeter + Format(P.SigmaHP(0), "0.").PadLeft(10) + strDelemeter + Format(P.SigmaHP(0) * StressMultInch, "0.").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "-SigmaHP(Gear)".PadRight(16) + strDelemeter + Format(P.SigmaHP(1), "0.").PadLeft(10) + strDelemeter + Format(P.SigmaHP(1) * StressMultInch, "0.").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "SigmaFP(Pinion)".PadRight(16) + strDelemeter + Format(P.SigmaFP(0), "0.").PadLeft(10) + strDelemeter + Format(P.SigmaFP(0) * StressMultInch, "0.").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "SigmaFP(Gear)".PadRight(16) + strDelemeter + Format(P.SigmaFP(1), "0.").PadLeft(10) + strDelemeter + Format(P.SigmaFP(1) * StressMultInch, "0.").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        ' SigmaS keeps decimals with "0.0##", unlike the rounded SigmaHP and SigmaFP rows above.
        D = D + "SigmaS(Pinion)".PadRight(16) + strDelemeter + Format(P.SigmaS(0), "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "SigmaS(Gear)".PadRight(16) + strDelemeter + Format(P.SigmaS(1), "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        ' Only element (0, 0) of the two-dimensional sigmaH is printed.
        D = D + "sigmaH(0,0)".PadRight(16) + strDelemeter + Format(P.sigmaH(0, 0), "0.000").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "Wt".PadRight(16) + strDelemeter + Format(P.Wt, "0.000").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "+YJ(Pinion)".PadRight(16) + strDelemeter + Format(P.YJ(0), "0.000").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "+YJ(Gear)".PadRight(16) + strDelemeter + Format(P.YJ(1), "0.000").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "+-YTheta".PadRight(16) + strDelemeter + Format(P.YTheta, "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "+-YZ".PadRight(16) + strDelemeter + Format(P.YZ, "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        D = D + "-ZE".PadRight(16) + strDelemeter + Format(P.ZE, "0.###").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "-Z_I".PadRight(16) + strDelemeter + Format(P.Z_I, "0.000").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "-Zr(pinion)".PadRight(16) + strDelemeter + Format(P.Zr(0), "0.000").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "-Zr(Gear)".PadRight(16) + strDelemeter + Format(P.Zr(1), "0.000").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "-Zw(pinion)".PadRight(16) + strDelemeter + Format(P.Zw(0), "0.000").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "-Zw(Gear)".PadRight(16) + strDelemeter + Format(P.Zw(1), "0.000").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "Zxc".PadRight(16) + strDelemeter + Format(P.Zxc, "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)
        D = D + "Ybeta".PadRight(16) + strDelemeter + Format(P.Ybeta, "0.0##").PadLeft(10) + strDelemeter & Chr(13) & Chr(10)

        ' A blank line ends the table, so several reports joined together stay apart.
        D += Chr(13) & Chr(10)
        Return D

    End Function
End Module
