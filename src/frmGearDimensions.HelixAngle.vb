' Helix angle edits are handled here: a change to the degrees, minutes or seconds box re-runs the
' routine for whichever pitch option is currently selected, so derived values follow the new
' angle.
Imports System.Runtime.InteropServices.Marshal
Imports System.Windows.Forms
Imports System.Environment
Imports System.Math
Imports System.Array
Partial Public Class frmGearDimensions
    Inherits System.Windows.Forms.Form

#Region "HelixAngle"


    ''' <summary>
    ''' All three angle boxes share one handler, so each keystroke in any of them triggers a
    ''' recalculation.
    ''' </summary>
    Private Sub txtHelixAngleDeg_TextChanged(sender As Object, e As EventArgs) Handles txtHelixAngleDeg.TextChanged
        HelixAngleChanged()
    End Sub
    Private Sub txtHelixAngleMin_TextChanged(sender As Object, e As EventArgs) Handles txtHelixAngleMin.TextChanged
        HelixAngleChanged()
    End Sub

    Private Sub txtHelixAngleSec_TextChanged(sender As Object, e As EventArgs) Handles txtHelixAngleSec.TextChanged
        HelixAngleChanged()
    End Sub
    Private Sub HelixAngleChanged()

        ' Unchecking then rechecking the module option raises its CheckedChanged event twice, so
        ' its handling runs again without the user changing the selection.
        If rbModule.Checked Then
            '-------------------update Modulus------------------
            rbModule.Checked = False : rbModule.Checked = True

        ElseIf rbDiametralPitch.Checked Then
            '-------------------update DiametralPitch------------------
            DiametralPitchChosen()
        ElseIf rbCircularPitchMm.Checked Then
            '-------------------update rbCircularPitchMm------------------
            CircularPitchMMChosen()
        ElseIf rbCircularPitchIn.Checked Then
            '-------------------update  rbCircularPitchIn------------------
            CircularPitchInChosen()
        End If
    End Sub

#End Region

#Region "Calculations"


#End Region
    ''' <summary>
    ''' Each value is rounded to three decimals before subtracting, e.g. 1.2346 and 1.2341 give
    ''' 1.235 - 1.234 = 0.001.
    ''' </summary>
    Private Function rndchk3(ByRef CresW As Double, ByRef CresMin As Double) As Double
        rndchk3 = CDbl(Format(CresW, "0.000")) - CDbl(Format(CresMin, "0.000"))
    End Function

End Class
