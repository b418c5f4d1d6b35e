' Rounds a computed gear size to a standard value, either by fixed thresholds in RndOff or by
' searching the project's allowed-size tables in RndMod. RndOff takes a diametral pitch and
' returns a diametral pitch. Spiral bevel pitches are only clamped, module gears are rounded in
' module terms and converted back, and other gears are rounded in pitch terms. RndMod takes a
' module, searches AllowableModules or AllowableDPs in ProjectParameters, and also returns the
' position of the chosen entry through its ByRef argument. Neither function changes form state.
Partial Public Class frmGearDesign
    Inherits System.Windows.Forms.Form

#Region "Full Declarations"
#End Region 'Full Declarations
#Region " Review Changes"
#End Region ' Review Changes
#Region "Questions"
#End Region 'Questions

#Region "Externals"
#End Region 'Externals

#Region "Functions"

    '*************************************************************
    '*            Function - Round Off                           *
    '*************************************************************
    Public Function RndOff(ByVal GearType As Integer, ByVal ModuleGear As Boolean, ByVal DiametralPitch As Double) As Double
        Dim Module1 As Double

        'Rounds off DiametralPitch to nearest standard value

        If GearType = SpiralBevel Then
            Dim Dp As Double
            Dp = DiametralPitch
            ' Spiral bevel pitches are clamped to the range 2.5 to 10 and otherwise returned
            ' unchanged, so 12 gives 10 and 4.3 stays 4.3.
            If Dp < 2.5 Then
                RndOff = 2.5
            ElseIf Dp > 10.0 Then
                RndOff = 10
            Else
                RndOff = DiametralPitch
            End If
        ElseIf ModuleGear Then
            ' The pitch is turned into a module, rounded to a listed module with each threshold
            ' halfway between neighbours, then turned back into a pitch. For DP 10 the module is
            ' 2.54, which is above 2.375, so 2.5 is chosen and 10.16 is returned.
            Module1 = 25.4 / DiametralPitch
            Dim rm As Double
            rm = Module1

            ' Modules above 22.5 all become 25 and those of 0.775 or less all become 0.75, so the
            ' rounded module never leaves the range 0.75 to 25.
            If rm > 22.5 Then
                RndOff = 25
            ElseIf rm > 18.0 Then
                RndOff = 20
            ElseIf rm > 15.5 Then
                RndOff = 16
            ElseIf rm > 14.5 Then
                RndOff = 15
            ElseIf rm > 13.5 Then
                RndOff = 14
            ElseIf rm > 12.5 Then
                RndOff = 13
            ElseIf rm > 11.5 Then
                RndOff = 12
            ElseIf rm > 10.5 Then
                RndOff = 11
            ElseIf rm > 9.5 Then
                RndOff = 10
            ElseIf rm > 8.5 Then
                RndOff = 9
            ElseIf rm > 7.5 Then
                RndOff = 8
            ElseIf rm > 6.5 Then
                RndOff = 7
            ElseIf rm > 5.5 Then
                RndOff = 6
            ElseIf rm > 4.75 Then
                RndOff = 5
            ElseIf rm > 4.25 Then
                RndOff = 4.5
            ElseIf rm > 3.75 Then
                RndOff = 4
            ElseIf rm > 3.25 Then
                RndOff = 3.5
            ElseIf rm > 2.875 Then
                RndOff = 3.0
            ElseIf rm > 2.625 Then
                RndOff = 2.75
            ElseIf rm > 2.375 Then
                RndOff = 2.5
            ElseIf rm > 2.125 Then
                RndOff = 2.25
            ElseIf rm > 1.875 Then
                RndOff = 2.0
            ElseIf rm > 1.625 Then
                RndOff = 1.75
            ElseIf rm > 1.375 Then
                RndOff = 1.5
            ElseIf rm > 1.125 Then
                RndOff = 1.25
            ElseIf rm > 0.9 Then
                RndOff = 1.0
            ElseIf rm > 0.775 Then
                RndOff = 0.8
            Else
                RndOff = 0.75
            End If

            ' The ByVal parameter is reused as scratch here; the caller's value is not changed.
            DiametralPitch = 25.4 / RndOff
            RndOff = DiametralPitch
        Else
            Dim rdp As Double
            rdp = DiametralPitch

            ' Each test is <= its midpoint, so pitches round to the nearest standard pitch with
            ' ties going to the smaller one: 5.5 gives 5 and 5.6 gives 6. Anything above 28 gives
            ' 32.
            If rdp <= 1.125 Then
                RndOff = 1.0
            ElseIf rdp <= 1.375 Then
                RndOff = 1.25
            ElseIf rdp <= 1.625 Then
                RndOff = 1.5
            ElseIf rdp <= 1.875 Then
                RndOff = 1.75
            ElseIf rdp <= 2.25 Then
                RndOff = 2.0
            ElseIf rdp <= 2.75 Then
                RndOff = 2.5
            ElseIf rdp <= 3.25 Then
                RndOff = 3.0
            ElseIf rdp <= 3.75 Then
                RndOff = 3.5
            ElseIf rdp <= 4.25 Then
                RndOff = 4.0
            ElseIf rdp <= 4.75 Then
                RndOff = 4.5
            ElseIf rdp <= 5.5 Then
                RndOff = 5.0
            ElseIf rdp <= 6.25 Then
                RndOff = 6.0
            ElseIf rdp <= 6.75 Then
                RndOff = 6.5
            ElseIf rdp <= 7.5 Then
                RndOff = 7.0
            ElseIf rdp <= 8.5 Then
                RndOff = 8.0
            ElseIf rdp <= 9.5 Then
                RndOff = 9.0
            ElseIf rdp <= 11.0 Then
                RndOff = 10.0
            ElseIf rdp <= 13.0 Then
                RndOff = 12.0
            ElseIf rdp <= 15.0 Then
                RndOff = 14.0
            ElseIf rdp <= 17.0 Then
                RndOff = 16.0
            ElseIf rdp <= 19.0 Then
                RndOff = 18.0
            ElseIf rdp <= 22.0 Then
                RndOff = 20.0
            ElseIf rdp <= 28.0 Then
                RndOff = 24.0
            Else : RndOff = 32.0
            End If
        End If

    End Function

    '*************************************************************
    '*      Function - Round Module to Standard Value            *
    '*************************************************************
    Function RndMod(ByVal ModuleGear As Boolean, ByVal GMod As Double, ByRef index As Integer) As Double

        ' Returns the first table entry toward coarser teeth (a larger module, a smaller pitch) and
        ' clamps at both ends. index receives the position of the returned entry. Entry 0 is the
        ' finest and the last entry the coarsest, so the modules ascend and the pitches descend.
        Dim UBound As Integer
        Dim J As Integer

        ' With modules 2, 2.5 and 3, a module of 2.3 returns 2.5 at index 1. Exactly 2.5 returns 3
        ' at index 2, because the loop needs a strictly larger entry. A module of 3 or more
        ' returns 3, and one below 2 returns 2.
        If ModuleGear = True Then

            ' GetUpperBound(0) here and GetLength(0) - 1 below both give the last index of the
            ' one-dimensional table.
            UBound = ProjectParameters.AllowableModules.GetUpperBound(0)

            If GMod >= ProjectParameters.AllowableModules(UBound) Then
                index = UBound
                Return (ProjectParameters.AllowableModules(UBound))
            ElseIf GMod < ProjectParameters.AllowableModules(0) Then
                index = 0
                Return (ProjectParameters.AllowableModules(0))
            Else
                For J = 0 To UBound
                    Dim delta As Double = ProjectParameters.AllowableModules(J) - GMod
                    If delta > 0 Then
                        index = J
                        Return (ProjectParameters.AllowableModules(J))
                    End If
                Next J
            End If
        Else

            UBound = ProjectParameters.AllowableDPs.GetLength(0) - 1
            ' The module is turned into a pitch first. With pitches 12, 10 and 8, a module of 2.54
            ' gives DP 10, which the loop passes over because it needs a strictly smaller pitch,
            ' so 8 is returned at index 2. A module of 0 gives an infinite pitch, which is above
            ' entry 0 and returns it.
            Dim Dp As Double = 25.4 / GMod

            If Dp <= ProjectParameters.AllowableDPs(UBound) Then
                index = UBound
                Return (ProjectParameters.AllowableDPs(UBound))
            ElseIf Dp > ProjectParameters.AllowableDPs(0) Then
                index = 0
                Return (ProjectParameters.AllowableDPs(0))
            Else
                For J = 0 To UBound
                    Dim delta As Double = Dp - ProjectParameters.AllowableDPs(J)
                    If delta > 0 Then
                        index = J
                        Return (ProjectParameters.AllowableDPs(J))
                    End If
                Next J
            End If
        End If

        ' Reached only by an input that is not a number; one equal to the last entry is taken by
        ' the first test above.
        Return 0
    End Function


#End Region 'Functions
End Class
