Imports Microsoft.Win32

Public Class StartTests
    <Fact>
    Public Sub StartSeedsTheMaterialFileAndReadsItBack()
        Dim Folder As String = StartInNewFolder()
        ' N is the table's row count less one, which start-up must record both as NrOfMaterials
        ' and in the registry.
        Dim N As Integer = ProjectParameters.MaterialTable.GetLength(0) - 1
        Assert.True(File.Exists(Folder & ProjectParameters.MaterialDataFileName))
        Assert.True(Directory.Exists(Folder & "Design"))
        Assert.Equal(N, ProjectParameters.NrOfMaterials)
        Assert.Equal(N, CInt(Registry.CurrentUser.OpenSubKey("SOFTWARE\EvneTo").GetValue("NrMaterialsInFile")))

        ' A saved change is what the next start reads.
        ProjectParameters.MaterialData(2).Name = "Saved"
        ' Saving with a count one lower makes the reload report N - 1 materials, so the argument
        ' sets how many the file holds.
        SaveMaterialData(N - 1)
        ' Changing the name after the save shows that loading replaces memory with the file's
        ' contents.
        ProjectParameters.MaterialData(2).Name = "Unsaved"
        LoadMaterialData()
        Assert.Equal("Saved", ProjectParameters.MaterialData(2).Name)
        Assert.Equal(N - 1, ProjectParameters.NrOfMaterials)
        ' The entry's other fields must survive the write and read unchanged.
        Assert.Equal(771.0, ProjectParameters.MaterialData(2).Yield)
        Assert.Equal(300, ProjectParameters.MaterialData(2).CoreBHN)
        Assert.Equal("T", ProjectParameters.MaterialData(2).HTType)
        Assert.Equal("Select Material", ProjectParameters.MaterialData(0).Name)
    End Sub
End Class
