' Utility routines shared by the gear windows: lookup macros and tolerance formulas, numeric
' parsing of text-box input, help-file display and a message box that can be silenced. They also
' handle startup setup and the material table's round trip. StartUp maps the data folder, creates
' its subfolders and calls LoadMaterialData. LoadMaterialData reads the file that SaveMaterialData
' writes, in the same field order, or falls back to RestoreDefaultMaterials when the file is
' absent. Both loading paths finish in SetMaterialCount, so NrOfMaterials and the registry value
' stay equal.
Imports System.IO
Imports Microsoft.Win32

Partial Module SharedSubroutines

#Region "Macros"

  ''' <summary>
  ''' Plain table lookup with index 0 to 11. Any other index raises an out-of-range exception, and
  ''' M3 and M4 behave the same way.
  ''' </summary>
  Public Function M2(ByVal i As Int32) As Int32
    Dim IntgArray() As Int32 = {0, 0, 0, -6, -3, 0, 4, 4, 8, 8, 8, 8}
    Return IntgArray(i)
  End Function

  Public Function M3(ByVal i As Int32) As Int32
    Dim IntgArray() As Int32 = {0, 0, 0, -6, -3, -3, 0, 0, 4, 4, 8, 8}
    Return IntgArray(i)
  End Function

  Public Function M4(ByVal i As Int32) As Int32
    Dim IntgArray() As Int32 = {0, 0, 0, 4, 4, 8, 8, 8, 12, 12, 20, 20}
    Return IntgArray(i)
  End Function

  ''' <summary>
  ''' The factor steps up with Q across the bands 0-2, 3-4, 5-6, 7-8 and 9 up, then scales a value
  ''' that grows linearly with RefD. For example, RefD=100 and Q=5 give 0.4 * (4 + 25) = 11.6.
  ''' </summary>
  Public Function funRunTolerance(RefD As Double, Q As Int32) As Double
    Dim cData As Double
    cData = 0.12
    If Q > 2 Then cData = 0.25
    If Q > 4 Then cData = 0.4
    If Q > 6 Then cData = 0.63
    If Q > 8 Then cData = 1.0
    Return cData * ((0.04 * RefD) + 25.0)
  End Function

  ''' <summary>
  ''' Exact comparisons pin the three common angles; any other angle uses the quadratic. That curve
  ''' is close to the pinned values, giving 1.25 at 20 and about 1.298 at 22.5.
  ''' </summary>
  Public Function WholeDepthFactorFunction(ByVal PressureAngleDeg As Double) As Double
    If PressureAngleDeg = 14.5 Then Return 1.157
    If PressureAngleDeg = 20.0 Then Return 1.25
    If PressureAngleDeg = 25.0 Then Return 1.35
    Return 0.9969 + 0.006775 * PressureAngleDeg + 0.000294 * PressureAngleDeg ^ 2.0
  End Function

#End Region

  ''' <summary>
  ''' Commas are removed as thousands separators before checking, so "1,250" yields 1250. An empty
  ''' string or a lone "." counts as valid and yields 0 through Val.
  ''' </summary>
  Function Value(InputString As String, Optional ByRef Boxid As String = "") As Double
    Dim OrigString As String = InputString
    InputString = InputString.Replace(",", "")
    InputString = Trim(InputString)
    If IsNumeric(InputString) Or (InputString = "") Or (InputString = ".") Then
      Return Val(InputString)
    End If
    ' Invalid input is reported rather than thrown, and the caller always gets 0. The message
    ' names the box if Boxid is given and lists each letter found.
    Dim MsgA As String = "Non-numeric value in numeric field" & vbCrLf
    If (Boxid.Length > 0) Then
      MsgA = MsgA & "Input Box Name: " & Boxid & vbCrLf
    End If
    MsgA = MsgA & "String: '" & OrigString & "'" & vbCrLf
    For i As Integer = 0 To InputString.Length - 1
      Dim c As Char = InputString(i)
      If Char.IsLetter(c) Then
        MsgA = MsgA & "letter is: '" & c & "'"
      End If
    Next
    Dim MsgR As MsgBoxResult = msgboxA(MsgA, MsgBoxStyle.Critical, "Data Check", Nothing)
    Return 0.0
  End Function

  ''' <summary>
  ''' Path is joined directly to DataName, so it must end with a separator. The .rtf file is tried
  ''' before the .txt file, and the help window opens only when one of them exists.
  ''' </summary>
  Public Function Inst(path As String, DataName As String) As Boolean
    Dim Fm As New frmDisplayHelp
    path = path.Replace("\"c, IO.Path.DirectorySeparatorChar)
    Dim DataFileRtf As String = path & DataName & ".rtf"
    If File.Exists(DataFileRtf) Then
      Fm.rtbHelp.LoadFile(DataFileRtf, RichTextBoxStreamType.RichText)
      Fm.Show()
      Return True
    End If
    Dim DataFileTxt As String = path & DataName & ".txt"
    If File.Exists(DataFileTxt) Then
      Fm.rtbHelp.LoadFile(DataFileTxt, RichTextBoxStreamType.PlainText)
      Fm.Show()
      Return True
    End If
    Dim MsgA As String = "File " & path & DataName & " not found"
    Dim MsgR As MsgBoxResult = msgboxA(MsgA, MsgBoxStyle.Critical, "Error", Nothing)
    Return False
  End Function

  ''' <summary>
  ''' When RegressionTest or GenIJ is set, no dialog appears and rNr is returned. When rNr is omitted
  ''' that is 0, which matches no button.
  ''' </summary>
  Public Function msgboxA(MsgA As String, MsgStyle As MsgBoxStyle, Title As String, Optional rNr As MsgBoxResult = Nothing) As MsgBoxResult
    ' Outside regression or GenIJ runs the real dialog result is returned; otherwise the caller's
    ' preset answer is.
    If RegressionTest = False And GenIJ = False Then
      msgboxA = MsgBox(MsgA, MsgStyle, Title)
    Else
      Return rNr
    End If
  End Function

  ''' <summary>
  ''' Writes a header line, then one line per material from index 1 to NrOfMaterials, so entry 0 is
  ''' never saved. The field order here must match the Input order in LoadMaterialData.
  ''' </summary>
  Public Sub SaveMaterialData(ByVal NrOfMaterials As Int32)
    'Write the entire material file from the MaterialData array

    Dim Materialfilename As String = ProjectParameters.DataFolder + MaterialDataFileName
    Dim Mfile As Int32 = FreeFile()
    FileOpen(Mfile, Materialfilename, OpenMode.Output, OpenAccess.Write)
    WriteLine(Mfile, "MaterialData")
    For i As Int32 = 1 To NrOfMaterials
      WriteLine(Mfile, MaterialData(i).Name, MaterialData(i).HeatTreat,
      MaterialData(i).Yield, MaterialData(i).Bend, MaterialData(i).Contact, MaterialData(i).CoreBHN,
      MaterialData(i).BHNCode, MaterialData(i).Elastic, MaterialData(i).Poissons, MaterialData(i).HTType)
    Next i
    ' FileClose with no argument closes every file opened through FileOpen, not only Mfile.
    FileClose()
  End Sub

  ''' <summary>
  ''' Sets once, before the main window shows, what the windows read and nothing else sets.
  ''' </summary>
  Public Sub StartUp()
    CurrentDate = Format(Now, "yyyy-MM-dd")
    ReleaseVersion = My.Application.Info.Version.ToString
    TypeCode = "STD"
    comFolder = My.Application.Info.DirectoryPath & "\"
    ' The folder checks don't map "\" where it isn't the separator, so the data folder is named
    ' with the separator of this machine.
    DataFolder = DataFolder.Replace("\"c, Path.DirectorySeparatorChar)
    TempPrintFile = TempPrintFile.Replace("\"c, Path.DirectorySeparatorChar)
    ' CreateDirectory does nothing for a folder that already exists, so this is safe to repeat on
    ' every start.
    For Each Folder As String In {"Design", "Analysis", "Dimension", "Temp"}
      Directory.CreateDirectory(DataFolder & Folder)
    Next
    Dim rKey As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\EvneTo")
    ' A missing registry value defaults to True.
    ShowReadMe = CBool(rKey.GetValue("ShowReadMe", True))
    rKey.Close()
    ' Loading comes last so it uses the data folder already mapped above.
    LoadMaterialData()
  End Sub

  ''' <summary>
  ''' Reads the file that SaveMaterialData writes into MaterialData(1..N). MaterialData(0) is the
  ''' "Select Material" entry. A missing file is made from the default table.
  ''' </summary>
  Public Sub LoadMaterialData()
    Dim Materialfilename As String = ProjectParameters.DataFolder + MaterialDataFileName
    ' Entry 0 always comes from table row 0, whether the file is read or the defaults are
    ' restored.
    MaterialData(0).Name = MaterialTable(0, 0)
    MaterialData(0).HeatTreat = ""
    If Not File.Exists(Materialfilename) Then
      RestoreDefaultMaterials()
      Exit Sub
    End If
    Dim Mfile As Int32 = FreeFile()
    Dim Header As String = ""
    Dim N As Int32 = 0
    FileOpen(Mfile, Materialfilename, OpenMode.Input, OpenAccess.Read)
    Input(Mfile, Header)
    ' Reading stops at end of file or at MaxNoMaterials. If the header doesn't match, no entries
    ' are read and the count becomes 0.
    Do While Header = MaterialDataFileID And Not EOF(Mfile) And N < MaxNoMaterials
      N = N + 1
      With MaterialData(N)
        Input(Mfile, .Name)
        Input(Mfile, .HeatTreat)
        Input(Mfile, .Yield)
        Input(Mfile, .Bend)
        Input(Mfile, .Contact)
        Input(Mfile, .CoreBHN)
        Input(Mfile, .BHNCode)
        Input(Mfile, .Elastic)
        Input(Mfile, .Poissons)
        Input(Mfile, .HTType)
      End With
    Loop
    FileClose(Mfile)
    SetMaterialCount(N)
  End Sub

  ''' <summary>
  ''' Copies every default row into MaterialData, overwriting rows the user added or edited, then
  ''' saves them with the default row count. Val returns 0 for a cell that does not start with a
  ''' number.
  ''' </summary>
  Public Sub RestoreDefaultMaterials()
    ' Row 0 of MaterialTable is skipped, so a table of 21 rows gives 20 materials.
    For i As Int32 = 1 To MaterialTable.GetLength(0) - 1
      ProjectParameters.MaterialData(i).Name = ProjectParameters.MaterialTable(i, 0)
      ProjectParameters.MaterialData(i).HeatTreat = ProjectParameters.MaterialTable(i, 1)
      ProjectParameters.MaterialData(i).Yield = Val(ProjectParameters.MaterialTable(i, 2))
      ProjectParameters.MaterialData(i).Bend = Val(ProjectParameters.MaterialTable(i, 3))
      ProjectParameters.MaterialData(i).Contact = Val(ProjectParameters.MaterialTable(i, 4))
      ' CInt rounds the parsed value to the nearest integer, with halves going to the even
      ' integer.
      ProjectParameters.MaterialData(i).CoreBHN = CInt(Val(ProjectParameters.MaterialTable(i, 5)))
      ProjectParameters.MaterialData(i).BHNCode = CInt(Val(ProjectParameters.MaterialTable(i, 6)))
      ProjectParameters.MaterialData(i).Elastic = Val(ProjectParameters.MaterialTable(i, 7))
      ProjectParameters.MaterialData(i).Poissons = Val(ProjectParameters.MaterialTable(i, 8))
      ProjectParameters.MaterialData(i).HTType = ProjectParameters.MaterialTable(i, 9)
    Next i

    ' Saving before setting the count keeps the file, NrOfMaterials and the registry in step.
    Call SharedSubroutines.SaveMaterialData(ProjectParameters.MaterialTable.GetLength(0) - 1)
    SetMaterialCount(MaterialTable.GetLength(0) - 1)
  End Sub

  ''' <summary>
  ''' The material count is kept in NrOfMaterials and in the registry, where the windows read it.
  ''' </summary>
  Public Sub SetMaterialCount(ByVal N As Int32)
    NrOfMaterials = N
    Dim rKey As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\EvneTo")
    rKey.SetValue("NrMaterialsInFile", N)
    rKey.Close()
  End Sub

  ''' <summary>
  ''' NrValues must hold at least five elements. Up to five space-separated numbers are read as
  ''' absolute values, and any further ones are ignored.
  ''' </summary>
  Public Sub UnpackNrs(TempStr As String, ByRef NrValues() As Double)
    ' Commas are removed, not turned into separators, so "10,4" is read as 104.
    TempStr = Replace(TempStr, ",", "")
    TempStr = Trim(TempStr)

    Dim Nr As Double
    Dim sp, i As Int32
    i = 0
    ' A Nothing or empty string skips parsing and leaves i at 0.
    If TempStr <> Nothing Then
      Do
        sp = InStr(TempStr, " ")
        If sp > 0 Then
          Nr = Val(TempStr.Substring(0, sp - 1))
          NrValues(i) = Math.Abs(Nr)
          i = i + 1
          TempStr = Trim(TempStr.Substring(sp))
        Else
          sp = TempStr.Length
          Nr = Val(TempStr.Substring(0, sp))
          NrValues(i) = Math.Abs(Nr)
          i = i + 1
          Exit Do
        End If
      Loop While (i <= 4)
    End If

    ' A zero first value, or no values at all, resets to 100000 and sets i to 1, which discards
    ' any later parsed values. Empty input therefore gives 100000, 50000, 25000, 12500 and 6250.
    If NrValues(0) <= 0 Or i = 0 Then
      NrValues(0) = 100000
      i = 1
    End If

    ' Slots not filled take half of the previous one, so "8 4" gives 8, 4, 2, 1 and 0.5.
    For i = i To 4
      NrValues(i) = NrValues(i - 1) / 2.0
    Next
  End Sub

  ''' <summary>
  ''' Builds a semicolon-separated report with the name padded to 14 or 16 characters and each value
  ''' padded to 10. Lengths appear in their stored unit and then divided by 25.4, so a=100 prints
  ''' 100.000 and 3.937. Stresses repeat their value multiplied by StressMultInch.
  ''' </summary>
  Function PrintParms(ByRef P As GearDesc) As String
    Dim t As String
    Dim s As String = ";"
    t = " "
    t = t & "PGParms" & vbCrLf

    t = t + "a".PadRight(14) + s + Format(P.a, "0.000").PadLeft(10) & s + Format(P.a / 25.4, "0.000").PadLeft(10) + s + vbCrLf
    t = t + "a_std".PadRight(14) + s + Format(P.a_std, "0.000").PadLeft(10) & s + Format(P.a_std / 25.4, "0.000").PadLeft(10) + s + vbCrLf

    t = t + "AllowanceP".PadRight(14) + s + Format(P.AllowanceP, "0.000").PadLeft(10) & s + Format(P.AllowanceP / 25.4, "0.000").PadLeft(10) + s + vbCrLf
    t = t + "AllowanceG".PadRight(14) + s + Format(P.AllowanceG, "0.000").PadLeft(10) & s + Format(P.AllowanceG / 25.4, "0.000").PadLeft(10) + s + vbCrLf

    t = t + "alpha_N".PadRight(14) + s + Format(P.alpha_N, "0.0").PadLeft(10) + s + vbCrLf
    t = t + "alpha_Pt".PadRight(14) + s + Format(P.alpha_Pt, "0.0").PadLeft(10) + s + vbCrLf

    t = t + "+-b".PadRight(14) + s + Format(P.b, "0.000").PadLeft(10) & s & Format(P.b / 25.4, "0.000").PadLeft(10) + s + vbCrLf
    t = t + "beta".PadRight(14) + s + Format(P.beta, "0.0").PadLeft(10) + s + vbCrLf
    t = t + "beta_mb".PadRight(14) + s + Format(P.beta_mb, "0.0##").PadLeft(10) + s + vbCrLf
    t = t + "beta_r".PadRight(14) + s + Format(P.beta_r, "0.0##").PadLeft(10) + s + vbCrLf

    t = t + "+BHNCode1".PadRight(14) + s + Format(P.BHNCode1, "0").PadLeft(10) + s + vbCrLf
    t = t + "+BHNCode2".PadRight(14) + s + Format(P.BHNCode2, "0").PadLeft(10) + s + vbCrLf

    t = t + "+CutterTipRadius1".PadRight(14) + s + Format(P.CutterTipRadius1, "0.000").PadLeft(10) + s + vbCrLf
    t = t + "+CutterTipRadius2".PadRight(14) + s + Format(P.CutterTipRadius2, "0.000").PadLeft(10) + s + vbCrLf

    t = t + "+HB1".PadRight(14) + s + Format(P.HB1, "0").PadLeft(10) + s + vbCrLf
    t = t + "+HB2".PadRight(14) + s + Format(P.HB2, "0").PadLeft(10) + s + vbCrLf

    t = t + "HPSTC".PadRight(14) + s + Format(P.HPSTC, "0").PadLeft(10) + s + vbCrLf
    t = t + "HTTypeG".PadRight(16) + s + Format(P.HTTypeG, "0").PadLeft(10) + s + vbCrLf
    t = t + "HTTypeP".PadRight(16) + s + Format(P.HTTypeP, "0").PadLeft(10) + s + vbCrLf

    t = t + "+mn_module".PadRight(16) + s + Format(P.mn_Module, "0.##").PadLeft(10) + s + vbCrLf
    t = t + "Omega1".PadRight(16) + s + Format(P.omega1, "0").PadLeft(10) + s + vbCrLf

    t = t + "P".PadRight(16) + s + Format(P.P, "0.000").PadLeft(10) + s + vbCrLf
    t = t + "+ProfileShift1".PadRight(16) + s + Format(P.ProfileShift1, "0.000").PadLeft(10) & s & Format(P.ProfileShift1 / 25.4, "0.000").PadLeft(10) + s + vbCrLf
    t = t + "+ProfileShift2".PadRight(16) + s + Format(P.ProfileShift2, "0.000").PadLeft(10) & s & Format(P.ProfileShift2 / 25.4, "0.000").PadLeft(10) + s + vbCrLf

    t = t + "LACR".PadRight(16) + s + Format(P.LACR, "True/False").PadLeft(10) + s + vbCrLf

    t = t + "+sigmaFP1".PadRight(16) + s + Format(P.sigmaFP1, "0.").PadLeft(10) & s & Format(P.sigmaFP1 * StressMultInch, "0.").PadLeft(10) + s + vbCrLf
    t = t + "+sigmaFP2".PadRight(16) + s + Format(P.sigmaFP2, "0.#").PadLeft(10) & s & Format(P.sigmaFP2 * StressMultInch, "0.").PadLeft(10) + s + vbCrLf
    t = t + "sigmaHP1".PadRight(16) + s + Format(P.sigmaHP1, "0.#").PadLeft(10) & s & Format(P.sigmaHP1 * StressMultInch, "0.").PadLeft(10) + s + vbCrLf
    t = t + "sigmaHP2".PadRight(16) + s + Format(P.sigmaHP2, "0.#").PadLeft(10) & s & Format(P.sigmaHP2 * StressMultInch, "0.").PadLeft(10) + s + vbCrLf

    t = t + "+SigmaS1".PadRight(16) + s + Format(P.SigmaS1, "0.#").PadLeft(10) & s & Format(P.SigmaS1 * StressMultInch, "0.").PadLeft(10) + s + vbCrLf
    t = t + "+SigmaS2".PadRight(16) + s + Format(P.SigmaS2, "0.#").PadLeft(10) & s & Format(P.SigmaS2 * StressMultInch, "0.").PadLeft(10) + s + vbCrLf

    t = t + "SpiralAngle".PadRight(16) + s + Format(P.SpiralAngle, "0.0##").PadLeft(10) + s + vbCrLf
    t = t + "Standard".PadRight(16) + s + Format(P.Standard, "0").PadLeft(10) + s + vbCrLf

    t = t + "ToothThinning".PadRight(16) + s + Format(P.ToothThinning, "0.000").PadLeft(10) & s & Format(P.ToothThinning / 25.4, "0.000").PadLeft(10) + s + vbCrLf
    t = t + "Xo".PadRight(16) + s + Format(P.Xo, "0.000").PadLeft(10) & s & Format(P.Xo / 25.4, "0.000").PadLeft(10) + s + vbCrLf

    t = t + "Z1".PadRight(16) + s + Format(P.Z1, "0").PadLeft(10) + s + vbCrLf
    t = t + "Z2".PadRight(16) + s + Format(P.Z2, "0").PadLeft(10) + s + vbCrLf
    t = t & vbCrLf
    Return t
  End Function

End Module
