' The program keeps its state in modules, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Points the program's data folder at a fresh temporary folder and starts the program as its
''' main window does.
''' </summary>
Module TestFolders
    Function StartInNewFolder() As String
        ProjectParameters.DataFile = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & Path.DirectorySeparatorChar
        ProjectParameters.TempPrintFile = ProjectParameters.DataFile & "Temp" & Path.DirectorySeparatorChar & "PrintTemp"
        StartUp()
        Return ProjectParameters.DataFile
    End Function
End Module
