' Fills the bending and surface fatigue strength boxes from the chosen material, scaled for the
' selected unit system. It also sets or unlocks the bending safety factor from three radio
' buttons, and saves data before the form closes on cancel.
Imports System.Math

Partial Public Class frmGearDesign
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region

    Private Sub cboMaterial_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cboMaterial.SelectedIndexChanged
        Dim i As Integer
        i = cboMaterial.SelectedIndex
        ' SelectedIndex is -1 when nothing is selected, so clamping to 0 falls back to the first
        ' material entry.
        i = Max(i, 0)
        Dim StressUnitFactor As Double

        ' StressUnitFactor applies to every gear type.
        If rbEnglish.Checked = True Then
            StressUnitFactor = StressMultInch
        Else
            StressUnitFactor = StressMultMm
        End If

        ' Val gives 0 for text with no leading number; "#,##0." rounds to a whole number with
        ' separators, so 1234.6 shows as "1,235".
        txtBendingFatigue.Text = Format(Val(ProjectParameters.MaterialData(i).Bend) * StressUnitFactor, "#,##0.")
        txtSurfaceFatigue.Text = Format(Val(ProjectParameters.MaterialData(i).Contact) * StressUnitFactor, "#,##0.")
    End Sub

    Private Sub rbSFStandard_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles rbSFStandard.CheckedChanged

        If rbSFStandard.Checked = True Then
            txtSf_Bending.Text = "1.00"
            txtSf_Bending.Enabled = False
        End If
    End Sub

    Private Sub rbSFWindT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles rbSFWindT.CheckedChanged
        If rbSFWindT.Checked = True Then
            txtSf_Bending.Text = "1.56"
            txtSf_Bending.Enabled = False
        End If
    End Sub

    Private Sub rbSFSpecial_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles rbSFSpecial.CheckedChanged

        If rbSFSpecial.Checked = True Then
            ' Only the Special option leaves the box empty and editable for a user value.
            txtSf_Bending.Text = ""
            txtSf_Bending.Enabled = True
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cmdCancel.Click
        ' Cancel still calls SaveData on the DataFolder plus SaveForNext path before closing.
        FileDataName = ProjectParameters.DataFolder & SaveForNext
        Call SaveData(FileDataName)
        Me.Close()
    End Sub
End Class
