Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Win32

''' <summary>
''' The material table window, opened as Gear Engineering opens it, driven through its handlers.
''' RegressionTest lets msgboxA answer 0, which is neither No nor Cancel, so every question goes on.
''' </summary>
Public Class MaterialTableTests
    Implements IDisposable

    ''' <summary>
    ''' N is the table's row count less one: the number of default materials the tests expect back
    ''' in the registry and in NrOfMaterials. The material list holds N + 1 entries.
    ''' </summary>
    Private ReadOnly N As Integer
    Private ReadOnly Form As frmAddEditMaterialTable

    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so every test gets its own folder and a freshly
    ''' shown window.
    ''' </summary>
    Public Sub New()
        StartInNewFolder()
        N = ProjectParameters.MaterialTable.GetLength(0) - 1
        ' Set before the window is built, so it holds for everything the window asks from its load
        ' onward.
        ProjectParameters.RegressionTest = True
        Form = New frmAddEditMaterialTable
        Form.Show()
    End Sub

    ''' <summary>
    ''' Runs after each Fact and switches RegressionTest back off, so later tests get the normal
    ''' questions again.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
        ProjectParameters.RegressionTest = False
    End Sub

    ''' <summary>
    ''' Reads the count the window's save writes under the current user's SOFTWARE\EvneTo key. If
    ''' that key is absent, OpenSubKey returns Nothing and this line throws.
    ''' </summary>
    Private Shared Function RegistryCount() As Integer
        Return CInt(Registry.CurrentUser.OpenSubKey("SOFTWARE\EvneTo").GetValue("NrMaterialsInFile"))
    End Function

    ''' <summary>
    ''' A Label has no PerformClick, so reflection calls Control's protected OnClick, which raises
    ''' the Click event the window handles. Each call flips the display between English and Metric.
    ''' </summary>
    Private Sub ClickUnits()
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(Form.lblUnitsUsed, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Fills every input the save reads. Nitride is expected to load back as HTType "N" with a
    ''' BHNCode of 200.
    ''' </summary>
    Private Sub TypeMaterial(Name As String, Modulus As String, Yield As String)
        Form.txtMaterialName.Text = Name
        Form.txtDescriptionOfHT.Text = "Q&T"
        Form.txtModulusOfElasticity.Text = Modulus
        Form.txtYieldStrength.Text = Yield
        Form.txtBendingFatigueStrength.Text = "40,000"
        Form.txtSurfaceFatigueStrength.Text = "150,000"
        Form.txtBHNCore.Text = "300"
        Form.txtPoissonsRatio.Text = "0.3"
        Form.rbNitride.Checked = True
    End Sub

    <Fact>
    Public Sub ViewShowsAMaterialInEnglishUnitsAndCancelCloses()
        Assert.Equal(N + 1, Form.cmbMaterial.Items.Count)
        ' The stored yield of 771 N/mm^2 is shown as 771 x 145.038 = 111,824.298, formatted as
        ' "111,824". In View mode the field is read-only.
        Form.cmbMaterial.SelectedIndex = 2
        Assert.Equal(ProjectParameters.MaterialData(2).Name, Form.txtMaterialName.Text)
        Assert.Equal(Format(771 * 145.038, "#,##0."), Form.txtYieldStrength.Text)
        Assert.False(Form.txtYieldStrength.Enabled)
        Form.btnCancel.PerformClick()
        Assert.True(Form.IsDisposed)
    End Sub

    <Fact>
    Public Sub UnitsToggleShowsTheStoredValuesInNewtonPerSquareMillimetre()
        Form.cmbMaterial.SelectedIndex = 2
        ' The first click shows the stored metric values and captions as they are. The second
        ' click converts back with the same factor.
        ClickUnits()
        Assert.Equal("Metric", Form.lblUnitsUsed.Text)
        Assert.Equal("771", Form.txtYieldStrength.Text)
        Assert.Equal(Format(ProjectParameters.MaterialData(2).Elastic, "###,##0"), Form.txtModulusOfElasticity.Text)
        Assert.Equal("Yield Strength [N/mm^2]", Form.gbYieldStrength.Text)
        ClickUnits()
        Assert.Equal(Format(771 * 145.038, "###,##0"), Form.txtYieldStrength.Text)
    End Sub

    <Fact>
    Public Sub AddedMaterialIsSavedAndReadBackByTheStart()
        Form.rbAddMaterial.Checked = True
        TypeMaterial("Added steel", "29,000,000", "100,000")
        Form.btnSaveChanges.PerformClick()
        ' Adding one material raises the saved count to N + 1 and adds one entry to the list.
        Assert.Equal(N + 1, RegistryCount())
        Assert.Equal(N + 2, Form.cmbMaterial.Items.Count)

        ' Blanking the name in memory first means the checks below can only pass if
        ' LoadMaterialData reads the name back from the saved data.
        ProjectParameters.MaterialData(N + 1).Name = ""
        LoadMaterialData()
        Assert.Equal(N + 1, ProjectParameters.NrOfMaterials)
        With ProjectParameters.MaterialData(N + 1)
            Assert.Equal("Added steel", .Name)
            ' The values were typed in English units: 29,000,000 / 145.038 = 199,947.6 and 100,000
            ' / 145.038 = 689.5.
            Assert.Equal(199947.6, .Elastic, 1)
            Assert.Equal(689.5, .Yield, 1)
            Assert.Equal(200, .BHNCode)
            Assert.Equal("N", .HTType)
        End With
    End Sub

    <Fact>
    Public Sub EditedMaterialIsSavedInMetricUnits()
        ' In Metric display, 210,000 and 800 are stored as typed, with no conversion.
        ClickUnits()
        Form.rbEditMaterial.Checked = True
        Form.cmbMaterial.SelectedIndex = 1
        TypeMaterial("Edited steel", "210,000", "800")
        Form.btnSaveChanges.PerformClick()
        LoadMaterialData()
        Assert.Equal(N, ProjectParameters.NrOfMaterials)
        Assert.Equal("Edited steel", ProjectParameters.MaterialData(1).Name)
        Assert.Equal(210000.0, ProjectParameters.MaterialData(1).Elastic)
        Assert.Equal(800.0, ProjectParameters.MaterialData(1).Yield)
    End Sub

    <Fact>
    Public Sub DeletedMaterialMovesTheLaterOnesUp()
        Dim Third As String = ProjectParameters.MaterialData(3).Name
        Form.rbDeleteMaterial.Checked = True
        Form.cmbMaterial.SelectedIndex = 2
        ' Deleting entry 2 moves entry 3 into its place and lowers the count to N - 1.
        Form.btnSaveChanges.PerformClick()
        Assert.Equal(N - 1, RegistryCount())
        LoadMaterialData()
        Assert.Equal(N - 1, ProjectParameters.NrOfMaterials)
        Assert.Equal(Third, ProjectParameters.MaterialData(2).Name)
    End Sub

    <Fact>
    Public Sub RestoreDefaultsSetsTheDefaultCountForTheNextSave()
        Form.rbAddMaterial.Checked = True
        TypeMaterial("Added steel", "29,000,000", "100,000")
        Form.btnSaveChanges.PerformClick()
        Form.rbViewMaterial.Checked = True
        Form.cmbMaterial.SelectedIndex = N + 1
        ' With the added row selected, restoring defaults sets the count back to N, drops that
        ' entry from the list, selects entry 0 and clears the fields.
        Form.btnRestoreDefaults.PerformClick()
        Assert.Equal(N, RegistryCount())
        Assert.Equal(N + 1, Form.cmbMaterial.Items.Count)
        Assert.Equal(0, Form.cmbMaterial.SelectedIndex)
        Assert.Equal("", Form.txtMaterialName.Text)

        ' The next save writes the default rows only.
        Form.rbEditMaterial.Checked = True
        Form.cmbMaterial.SelectedIndex = N
        Form.txtMaterialName.Text = "Last"
        ' Saving an edit of the last default row writes N rows, and row 1 then matches the default
        ' table.
        Form.btnSaveChanges.PerformClick()
        LoadMaterialData()
        Assert.Equal(N, ProjectParameters.NrOfMaterials)
        Assert.Equal(ProjectParameters.MaterialTable(1, 0), ProjectParameters.MaterialData(1).Name)
    End Sub

    <Fact>
    Public Sub SaveRefusesAnUnnamedOrZeroMaterialAndAFullTable()
        Form.rbAddMaterial.Checked = True
        TypeMaterial(" ", "29,000,000", "100,000")
        ' A name of one space is refused, and so is a zero yield on the next save, so the count
        ' stays at N.
        Form.btnSaveChanges.PerformClick()
        TypeMaterial("Zero yield", "29,000,000", "0")
        Form.btnSaveChanges.PerformClick()
        Assert.Equal(N, RegistryCount())

        ' Once the count reaches MaxNoMaterials, a further add is refused.
        SetMaterialCount(ProjectParameters.MaxNoMaterials)
        TypeMaterial("One too many", "29,000,000", "100,000")
        Form.btnSaveChanges.PerformClick()
        Assert.Equal(ProjectParameters.MaxNoMaterials, RegistryCount())

        Form.rbEditMaterial.Checked = True
        Form.btnSaveChanges.PerformClick()
        Form.cmbMaterial.SelectedIndex = 1
        Dim First As String = ProjectParameters.MaterialData(1).Name
        Form.txtMaterialName.Text = ""
        ' Editing with an empty name is refused and leaves the material's name in memory
        ' unchanged.
        Form.btnSaveChanges.PerformClick()
        Assert.Equal(First, ProjectParameters.MaterialData(1).Name)
        LoadMaterialData()
        Assert.Equal(N, ProjectParameters.NrOfMaterials)
    End Sub

    <Fact>
    Public Sub EditCancelledAtTheConfirmationLeavesTheMaterialAsStored()
        ' The row as stored before the edit, used to check it after the cancelled save.
        Dim First As GearMaterial = ProjectParameters.MaterialData(1)
        Form.rbEditMaterial.Checked = True
        Form.cmbMaterial.SelectedIndex = 1
        TypeMaterial("Edited steel", "29,000,000", "100,000")
        ' The user answers Cancel to "Confirm change to Material".
        ProjectParameters.RegressionTest = False
        ' With RegressionTest off, msgboxA asks its question, and Answering replies Cancel. The
        ' stored row must then be unchanged.
        Answering(Sub() Form.btnSaveChanges.PerformClick(), DialogResult.Cancel)
        Assert.Equal(First, ProjectParameters.MaterialData(1))
    End Sub
End Class

''' <summary>
''' The results window every report opens.
''' </summary>
Public Class PrintResultsTests
    <Fact>
    Public Sub CopyWindowDropsFontLinesAndMarksPageBreaks()
        Dim Folder As String = StartInNewFolder()
        ProjectParameters.ResultsFile = Folder & "Report.txt"
        ' "<<*" opens a font line, which the copy view drops. "<<NEW PAGE>>" becomes a blank line
        ' followed by 74 # characters. The last empty entry in the expected lines comes from the
        ' closing line break.
        File.WriteAllLines(ProjectParameters.ResultsFile, {"<<*Courier New,14,1", "Title", "<<NEW PAGE>>", "Page 2"})
        Using Form As New frmPrintResults
            Form.Show()
            Form.btnCutPaste.PerformClick()
            Assert.True(Form.rtbData.Visible)
            Assert.Equal({"Title", "", New String("#"c, 74), "Page 2", ""}, Form.rtbData.Lines)
            Form.SelectAllToolStripMenuItem.PerformClick()
            Assert.Equal(Form.rtbData.Text, Form.rtbData.SelectedText)

            Form.btnCloseCutPaste.PerformClick()
            Assert.False(Form.rtbData.Visible)
            Assert.True(Form.btnCutPaste.Visible)
            Form.btnExit.PerformClick()
            Assert.True(Form.IsDisposed)
        End Using
        ' Cleared so that later tests do not open this report.
        ProjectParameters.ResultsFile = Nothing
    End Sub

    ''' <summary>
    ''' Lays out Lines as pages FirstPage to LastPage through the window's PrintPage handler, one
    ''' bitmap a sheet whose margins hold one and a half lines, and tells for each sheet whether
    ''' anything was drawn on it.
    ''' </summary>
    Private Shared Function InkedSheets(Lines As String(), FirstPage As Integer, LastPage As Integer) As List(Of Boolean)
        Dim Report As String = StartInNewFolder() & "Report.txt"
        File.WriteAllLines(Report, Lines)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim Inked As New List(Of Boolean)
        Dim Args As Printing.PrintPageEventArgs
        Using Results As New frmPrintResults
            ' Sets the private fields the window's print start would set: the file to print and
            ' the page range.
            GetType(frmPrintResults).GetField("PrintPath", Flags).SetValue(Results, Report)
            GetType(frmPrintResults).GetField("StartPage", Flags).SetValue(Results, FirstPage)
            GetType(frmPrintResults).GetField("EndPage", Flags).SetValue(Results, LastPage)
            Do
                ' Each sheet is a fresh 300 x 100 bitmap, cleared to white so that any dark pixel
                ' means something was drawn.
                Using Sheet As New Bitmap(300, 100), G As Graphics = Graphics.FromImage(Sheet)
                    G.Clear(Color.White)
                    Dim LineHeight As Single = New Font("Courier New", 10).GetHeight(G)
                    ' Margins 1.5 lines of Courier New 10 high fit one line per sheet, so two
                    ' lines of text need two sheets. The page bounds cover the whole bitmap.
                    Args = New Printing.PrintPageEventArgs(G, New Rectangle(10, 10, 280, CInt(1.5 * LineHeight)), New Rectangle(0, 0, 300, 100), Nothing)
                    ' The handler is called with no sender, as the print document would call it.
                    ' It tells through Args.HasMorePages whether another sheet follows.
                    GetType(frmPrintResults).GetMethod("docToPrint_PrintPage", Flags).Invoke(Results, {Nothing, Args})
                    Inked.Add(False)
                    ' Scans pixels row by row and treats a red channel below 128 as ink, stopping
                    ' at the first such pixel.
                    For P As Integer = 0 To 300 * 100 - 1
                        If Sheet.GetPixel(P Mod 300, P \ 300).R < 128 Then Inked(Inked.Count - 1) = True : Exit For
                    Next
                End Using
            Loop While Args.HasMorePages
        End Using
        ' One flag for each sheet the handler asked for, in order.
        Return Inked
    End Function

    <Fact>
    Public Sub PrintedPagesStartAtTheFirstWantedPageAndBreakAfterAFullSheetOnce()
        ' Asking for page 3 of three gives one inked sheet, so pages 1 and 2 are skipped without
        ' producing sheets.
        Assert.Equal({True}, InkedSheets({"P1", "<<NEW PAGE>>", "P2", "<<NEW PAGE>>", "P3"}, 3, 3))
        ' The second line fills the first sheet, so the page break right after it starts no sheet.
        Assert.Equal({True, True}, InkedSheets({"AAA", "AAA", "<<NEW PAGE>>", "BBB"}, 1, 100))
    End Sub
End Class
