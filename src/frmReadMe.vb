Public Class frmReadMe
    ''' <summary>
    ''' Ticked box stores False; closing without Dismiss leaves the setting unchanged.
    ''' </summary>
    Private Sub btnDismiss_Click(sender As Object, e As EventArgs) Handles btnDismiss.Click
        'Not Show?
        ProjectParameters.ShowReadMe = Not chkNoShow.Checked

        'Hide it (after update control as appropriate)
        Close()
    End Sub
End Class
