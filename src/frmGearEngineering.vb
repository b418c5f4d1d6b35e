Imports Microsoft.Win32

''' <summary>
''' The main window. OK opens the checked tool. "/R input file" on the command line recalculates
''' that file in the window its marker names and ends; "/IJ" turns on the I/J-factor tables.
''' </summary>
Public Class frmGearEngineering

    ''' <summary>
    ''' StartUp runs before the arguments are read. "/R" takes effect only with a second argument,
    ''' which is the input file path.
    ''' </summary>
    Private Sub frmGearEngineering_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StartUp()
        Dim Args As ObjectModel.ReadOnlyCollection(Of String) = My.Application.CommandLineArgs
        If Args.Count > 0 AndAlso Args(0).ToUpper = "/IJ" Then GenIJ = True
        If Args.Count > 1 AndAlso Args(0).ToUpper = "/R" Then
            RegressionTest = True
            RegressionFileDataInput = Args(1)
            ' Only the first input field is read as the marker. Each ID is found by a
            ' case-insensitive substring test, and when no ID matches, none of the three buttons
            ' stays checked.
            Dim FileNr As Integer = FreeFile()
            Dim Marker As String = ""
            FileOpen(FileNr, RegressionFileDataInput, OpenMode.Input, OpenAccess.Read)
            Input(FileNr, Marker)
            FileClose(FileNr)
            rbGearDesign.Checked = InStr(Marker, DesignDataFileID, CompareMethod.Text) > 0
            rbGearLife.Checked = InStr(Marker, AnalysisDataFileID, CompareMethod.Text) > 0
            rbGearDimensions.Checked = InStr(Marker, DimensionDataFileID, CompareMethod.Text) > 0
            ' ShowDialog blocks until the tool closes, so Close ends the program only after the
            ' recalculation is done.
            btnOK_Click(sender, e)
            Close()
        ElseIf ShowReadMe Then
            ShowTheReadMe()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Tool As Form = Nothing
        ' If no button is checked, Tool stays Nothing and nothing opens.
        If rbGearDesign.Checked Then Tool = New frmGearDesign
        If rbGearLife.Checked Then Tool = New frmGearLife
        If rbGearDimensions.Checked Then Tool = New frmGearDimensions
        If rbMaterialTable.Checked Then Tool = New frmAddEditMaterialTable
        If Tool IsNot Nothing Then Tool.ShowDialog()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' frmReadMe's Dismiss sets ShowReadMe; it is kept in the registry for the next start.
    ''' </summary>
    Private Sub ShowTheReadMe()
        Dim ReadMe As New frmReadMe
        ReadMe.ShowDialog()
        ' CreateSubKey opens the key or creates it. The value is written only after the dialog
        ' closes, so any change the dialog makes is stored.
        Dim rKey As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\EvneTo")
        rKey.SetValue("ShowReadMe", ShowReadMe)
        rKey.Close()
    End Sub

    Private Sub RestoreReadMeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RestoreReadMeToolStripMenuItem.Click
        ' ShowReadMe is set first so the next start shows the read-me again unless it is dismissed
        ' once more.
        ShowReadMe = True
        ShowTheReadMe()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim About As New frmHelpAbout
        About.ShowDialog()
    End Sub

End Class
