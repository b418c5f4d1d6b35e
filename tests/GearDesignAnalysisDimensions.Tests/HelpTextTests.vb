Imports System.Linq
Imports System.Windows.Forms

Public Class HelpTextTests
    ''' <summary>
    ''' Help > FAQs of Gear Design: Inst finds the help text shipped beside the program and shows
    ''' it in the help window. GenIJ keeps a "not found" message from blocking the run.
    ''' </summary>
    <Fact>
    Public Sub InstShowsTheShippedHelpText()
        StartInNewFolder()
        ProjectParameters.GenIJ = True
        Try
            Assert.True(Inst(ProjectParameters.comFolder & "Instructions\", "FAQ Design"))
        Finally
            ProjectParameters.GenIJ = False
        End Try
        Dim Help As frmDisplayHelp = Application.OpenForms.OfType(Of frmDisplayHelp)().Last()
        Try
            Assert.Contains("Specify Center Distance checked but no value entered", Help.rtbHelp.Text)
        Finally
            Help.Close()
            Help.Dispose()
        End Try
    End Sub
End Class
