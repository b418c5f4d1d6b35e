' The program keeps its state in modules, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Points the program's data folder at a fresh temporary folder and starts the program as its
''' main window does.
''' </summary>
Module TestFolders
    Function StartInNewFolder() As String
        ProjectParameters.DataFolder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & Path.DirectorySeparatorChar
        ProjectParameters.TempPrintFile = ProjectParameters.DataFolder & "Temp" & Path.DirectorySeparatorChar & "PrintTemp"
        StartUp()
        Return ProjectParameters.DataFolder
    End Function

    ''' <summary>
    ''' Regression mode, as "/R InputFile" runs it: Open shows the window, whose Load reads the
    ''' file, calculates, writes the Output file (the path with "Input" replaced by "Output") and
    ''' closes. Returns that Output file.
    ''' </summary>
    Function Regression(InputFile As String, Open As Action) As String
        ProjectParameters.RegressionTest = True
        ProjectParameters.RegressionFileDataInput = InputFile
        Try
            Open()
        Finally
            ProjectParameters.RegressionTest = False
            ProjectParameters.RegressionFileDataInput = Nothing
        End Try
        Return File.ReadAllText(InputFile.Replace("Input", "Output"))
    End Function

    ''' <summary>
    ''' Runs Act as a user who answers each message box it shows with Reply, OK unless given (the
    ''' program's plain MsgBox calls wait for a user).
    ''' </summary>
    Sub Answering(Act As Action, Optional Reply As Windows.Forms.DialogResult = Windows.Forms.DialogResult.OK)
        Dim Answer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler Answer.Tick, Sub()
                                    For Each Dialog As Windows.Forms.Form In Windows.Forms.Application.OpenForms
                                        If Dialog.Modal Then Dialog.DialogResult = Reply : Exit For
                                    Next
                                End Sub
        Answer.Start()
        Try
            Act()
        Finally
            Answer.Dispose()
        End Try
    End Sub
End Module
