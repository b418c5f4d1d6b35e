' Keeps a 1-based gear material table in ProjectParameters.MaterialData and lets the user view,
' add, edit or delete its rows, or print all of them. The number of stored rows lives in a
' current-user registry value. It is read at load, before printing and before saving, and the save
' handler writes it back. The radio buttons set Operation and choose which inputs are editable and
' which buttons show. Combo index 0 is a prompt row, so combo index i is MaterialData(i). Values
' are shown multiplied by a stress multiplier for the chosen unit system; saving multiplies the
' typed text by ProjectParameters.StressMult and then calls SharedSubroutines.SaveMaterialData.
Imports Microsoft.Win32

Public Class frmAddEditMaterialTable
    ''' <summary>
    ''' Row of MaterialData behind the current combo selection, set only in
    ''' cmbMaterial_SelectedIndexChanged; 0 or -1 means no material. SetUnits and lblUnitsUsed_Click
    ''' read it.
    ''' </summary>
    Private MatlIndex As Integer
    ''' <summary>
    ''' Compared with UnitsIn and UnitsMM. It is not assigned before load, so it keeps the Integer
    ''' default 0 until the units label is first clicked.
    ''' </summary>
    Private UnitsUsed As Integer
    ''' <summary>
    ''' Gets the four stress values of row MatlIndex only when the units label is clicked; SetUnits
    ''' reads yield, bending, surface and metric modulus from it.
    ''' </summary>
    Private TempData As GearMaterial
    ''' <summary>
    ''' Values for Operation. The save handler tests Add and Edit through Operation, but picks the
    ''' delete case from rbDeleteMaterial itself.
    ''' </summary>
    Const View = 0
    Const Add = 1
    Const Edit = 2
    Const Delete = 3
    Private Operation As Integer

    Private Sub frmAddEditMaterialTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Materialcount As Integer
        Dim st As String
        Dim i As Integer


        Dim rKey As RegistryKey
        rKey = Registry.CurrentUser
        ' The writable key must already exist. OpenSubKey returns Nothing for a missing key, and
        ' the next line would then throw.
        rKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\EvneTo", True)
        ' A missing value gives -1. The fill loop then runs zero times, the combo holds only the
        ' prompt row, and the limit label shows -1.
        Materialcount = CInt(rKey.GetValue("NrMaterialsInFile", -1))
        rKey.Close()

        ' The prompt takes combo index 0, which lines up entries 1..Materialcount with
        ' MaterialData rows 1..Materialcount.
        st = "      Choose Material"
        cmbMaterial.Items.Add(st)


        For i = 1 To Materialcount
            st = ProjectParameters.MaterialData(i).Name & " " & ProjectParameters.MaterialData(i).HeatTreat
            cmbMaterial.Items.Add(st)
        Next i
        ' Moving from -1 to 0 raises SelectedIndexChanged, which clears the input boxes and sets
        ' MatlIndex to 0.
        cmbMaterial.SelectedIndex = 0

        lblUnitsUsed.Text = "English"
        ' ConvertUnits is false for this first SetUnits call and true on later unit switches;
        ' nothing in this class reads it.
        ConvertUnits = False
        SetUnits()
        ' Checking the button raises rbViewMaterial_CheckedChanged, so the form opens read-only
        ' with Save hidden.
        rbViewMaterial.Checked = True

        lblMaterialLimit.Text = Format(Materialcount, "0") _
            & " materials in material table" & vbCrLf _
            & "Table capacity is " & Format(ProjectParameters.MaxNoMaterials, "0")

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Unit toggle. It snapshots the selected row's stresses into TempData, flips the label and
    ''' UnitsUsed, then lets SetUnits redraw. With no material selected (MatlIndex 0) it copies row
    ''' 0.
    ''' </summary>
    Private Sub lblUnitsUsed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles lblUnitsUsed.Click
        TempData.Elastic = ProjectParameters.MaterialData(MatlIndex).Elastic
        TempData.Yield = ProjectParameters.MaterialData(MatlIndex).Yield
        TempData.Bend = ProjectParameters.MaterialData(MatlIndex).Bend
        TempData.Contact = ProjectParameters.MaterialData(MatlIndex).Contact

        ' The label text, not UnitsUsed, decides the direction, so label and field are set
        ' together in each branch.
        If lblUnitsUsed.Text = "English" Then
            lblUnitsUsed.Text = "Metric"
            UnitsUsed = UnitsMM
        Else
            lblUnitsUsed.Text = "English"
            UnitsUsed = UnitsIn
        End If
        ConvertUnits = True
        SetUnits()
    End Sub
    ''' <summary>
    ''' Sets StressMult and the four group captions for UnitsUsed, refills the four strength boxes,
    ''' then recolours them. Both branches use the same number format.
    ''' </summary>
    Private Sub SetUnits()
        Dim Format1 As String
        Dim Intgr As Integer

        If UnitsUsed = UnitsIn Then
            StressMult = StressMultInch
            Format1 = "###,##0"
            gbModulusOfElasticity.Text = "Modulus of Elasticity [lbf/in^2]"

            gbYieldStrength.Text = "Yield Strength [lbf/in^2]"
            gbBendingStrength.Text = "Bending Strength [lbf/in^2]"
            gbSurfaceStrength.Text = "Surface Fatigue Strength [lbf/in^2]"

        Else
            StressMult = StressMultMm
            Format1 = "###,##0"

            gbModulusOfElasticity.Text = "Modulus of Elasticity [N/mm^2]"

            gbYieldStrength.Text = "Yield Strength [N/mm^2]"
            gbBendingStrength.Text = "Bending Strength [N/mm^2]"
            gbSurfaceStrength.Text = "Surface Fatigue Strength [N/mm^2]"
        End If
        If UnitsUsed = UnitsIn Then
            ' Inch modulus comes from the live table row, not TempData, and is truncated to whole
            ' thousands. CInt rounds first: 29,876,543.4 becomes 29876543, \ 1000 gives 29876, and
            ' × 1000 gives 29,876,000.
            Intgr = CInt(ProjectParameters.MaterialData(MatlIndex).Elastic * StressMultInch) \ 1000
            Intgr = Intgr * 1000
            txtModulusOfElasticity.Text = Format(Intgr, Format1)
        Else
            txtModulusOfElasticity.Text = Format(ProjectParameters.StressMult * TempData.Elastic, Format1)
        End If
        ' These three use ProjectParameters.StressMult times the TempData snapshot, so they show
        ' the values taken at the last label click.
        txtYieldStrength.Text = Format(ProjectParameters.StressMult * TempData.Yield, Format1)
        txtBendingFatigueStrength.Text = Format(ProjectParameters.StressMult * TempData.Bend, Format1)
        txtSurfaceFatigueStrength.Text = Format(ProjectParameters.StressMult * TempData.Contact, Format1)

        ' Runs last so the colour matches the unit system just drawn.
        SetBackgroundColors()
    End Sub
    ''' <summary>
    ''' Uses one colour per unit system on the units label and the four stress boxes, so the colour
    ''' shows which units the numbers are in.
    ''' </summary>
    Private Sub SetBackgroundColors()
        Dim BColor As Color
        If UnitsUsed = UnitsIn Then
            BColor = ProjectParameters.BColorIn
        Else
            BColor = ProjectParameters.BColorMM
        End If
        lblUnitsUsed.BackColor = BColor
        txtModulusOfElasticity.BackColor = BColor
        txtYieldStrength.BackColor = BColor
        txtBendingFatigueStrength.BackColor = BColor
        txtSurfaceFatigueStrength.BackColor = BColor
    End Sub

    ''' <summary>
    ''' Loads the picked row into the inputs, or clears them when the selection is the prompt.
    ''' Items.Clear elsewhere sets the index to -1, which is why the test is &lt;= 0 and not = 0.
    ''' </summary>
    Private Sub cmbMaterial_SelectedIndexChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles cmbMaterial.SelectedIndexChanged
        Dim UStressMult As Double
        Dim Intgr As Integer
        Dim htt As String

        MatlIndex = cmbMaterial.SelectedIndex
        ' The heat-treat radio buttons are not reset here and keep their last state.
        If MatlIndex <= 0 Then
            txtMaterialName.Clear()
            txtDescriptionOfHT.Clear()
            txtModulusOfElasticity.Clear()
            txtYieldStrength.Clear()
            txtBendingFatigueStrength.Clear()
            txtSurfaceFatigueStrength.Clear()
            txtBHNCore.Clear()
            txtPoissonsRatio.Clear()
            txtBHNCore.Clear()
        Else
            If UnitsUsed = UnitsIn Then
                UStressMult = StressMultInch
                ' Here inch modulus is truncated to ten-thousands, unlike SetUnits: 29,876,543
                ' gives 2987 and then 29,870,000.
                Intgr = CInt(ProjectParameters.MaterialData(MatlIndex).Elastic * StressMultInch) \ 10000
                Intgr = Intgr * 10000
                txtModulusOfElasticity.Text = Format(Intgr, "#,##0.")
            Else
                UStressMult = StressMultMm
                ' Metric modulus is shown as stored, without UStressMult; the three strengths
                ' below are scaled.
                txtModulusOfElasticity.Text = Format(ProjectParameters.MaterialData(MatlIndex).Elastic _
                    , "#,##0.")
            End If

            txtMaterialName.Text = ProjectParameters.MaterialData(MatlIndex).Name
            txtDescriptionOfHT.Text = ProjectParameters.MaterialData(MatlIndex).HeatTreat

            txtYieldStrength.Text = Format(ProjectParameters.MaterialData(MatlIndex).Yield * UStressMult, "#,##0.")
            txtBendingFatigueStrength.Text = Format(ProjectParameters.MaterialData(MatlIndex).Bend * UStressMult, "#,##0.")
            txtSurfaceFatigueStrength.Text = Format(ProjectParameters.MaterialData(MatlIndex).Contact * UStressMult, "#,##0.")

            txtBHNCore.Text = Format(ProjectParameters.MaterialData(MatlIndex).CoreBHN, "0")
            ' Up to three decimals are shown: 0.3 shows as 0.3 and 0.2875 as 0.288.
            txtPoissonsRatio.Text = Format(ProjectParameters.MaterialData(MatlIndex).Poissons, "#0.0##")

            htt = ProjectParameters.MaterialData(MatlIndex).HTType
            ' Maps the one-letter HTType code to a radio button; an unknown or empty code checks
            ' through-harden.
            Select Case htt
                Case "T"
                    rbThroughHarden.Checked = True

                Case "I"
                    rbInduction.Checked = True

                Case "C"
                    rbCarburize.Checked = True
                Case "N"
                    rbNitride.Checked = True
                Case Else
                    rbThroughHarden.Checked = True

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Asks before restoring; only Yes goes on. After RestoreDefaultMaterials the list is rebuilt.
    ''' </summary>
    Private Sub btnRestoreDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreDefaults.Click
        Dim result As MsgBoxResult
        Dim st As String
        Dim i As Integer

        result = SharedSubroutines.msgboxA("Do you want to discard all changes ever made to table?", _
            MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Restore Default Table")
        If result = MsgBoxResult.No Then Exit Sub

        RestoreDefaultMaterials()
        cmbMaterial.Items.Clear()
        st = "      Choose Material"
        cmbMaterial.Items.Add(st)
        ' The list length comes from MaterialTable's first dimension less row 0, not from the
        ' registry count.
        For i = 1 To ProjectParameters.MaterialTable.GetLength(0) - 1
            st = ProjectParameters.MaterialData(i).Name & " " & ProjectParameters.MaterialData(i).HeatTreat
            cmbMaterial.Items.Add(st)
        Next i
        ' Selecting the prompt clears the inputs through SelectedIndexChanged.
        cmbMaterial.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button losing its check as well, so each handler acts only when
    ''' its own button is now checked.
    ''' </summary>
    Private Sub rbViewMaterial_CheckedChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles rbViewMaterial.CheckedChanged
        If rbViewMaterial.Checked Then
            ' View shows Restore Defaults, hides Save and disables every input.
            Operation = View
            gbExistingMaterial.Visible = True
            btnRestoreDefaults.Visible = True
            btnSaveChanges.Visible = False
            btnCancel.Visible = True


            txtMaterialName.Enabled = False
            txtDescriptionOfHT.Enabled = False
            txtModulusOfElasticity.Enabled = False
            txtYieldStrength.Enabled = False
            txtBendingFatigueStrength.Enabled = False
            txtSurfaceFatigueStrength.Enabled = False
            txtBHNCore.Enabled = False
            txtPoissonsRatio.Enabled = False
            txtBHNCore.Enabled = False
            gbTypeOfHeatTreat.Enabled = False
        End If

    End Sub

    Private Sub rbAddMaterial_CheckedChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles rbAddMaterial.CheckedChanged
        If rbAddMaterial.Checked Then
            Operation = Add
            ' Reset to the prompt first, so the cleared boxes are the blank form for the new
            ' material. The heat-treat choice is left as it was.
            cmbMaterial.SelectedIndex = 0
            ' The picker is hidden because Add writes to a new slot, not to a selected row.
            gbExistingMaterial.Visible = False
            btnRestoreDefaults.Visible = False
            btnSaveChanges.Visible = True
            btnCancel.Visible = True


            txtMaterialName.Enabled = True
            txtDescriptionOfHT.Enabled = True
            txtModulusOfElasticity.Enabled = True
            txtYieldStrength.Enabled = True
            txtBendingFatigueStrength.Enabled = True
            txtSurfaceFatigueStrength.Enabled = True
            txtBHNCore.Enabled = True
            txtPoissonsRatio.Enabled = True
            txtBHNCore.Enabled = True
            gbTypeOfHeatTreat.Enabled = True
        End If

    End Sub

    Private Sub rbEditMaterial_CheckedChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles rbEditMaterial.CheckedChanged
        If rbEditMaterial.Checked Then
            Operation = Edit
            ' Edit keeps the picker visible and enables the inputs, so the loaded values can be
            ' changed before saving.
            gbExistingMaterial.Visible = True
            btnRestoreDefaults.Visible = False
            btnSaveChanges.Visible = True
            btnCancel.Visible = True


            txtMaterialName.Enabled = True
            txtDescriptionOfHT.Enabled = True
            txtModulusOfElasticity.Enabled = True
            txtYieldStrength.Enabled = True
            txtBendingFatigueStrength.Enabled = True
            txtSurfaceFatigueStrength.Enabled = True
            txtBHNCore.Enabled = True
            txtPoissonsRatio.Enabled = True
            txtBHNCore.Enabled = True
            gbTypeOfHeatTreat.Enabled = True
        End If

    End Sub

    Private Sub rbDeleteMaterial_CheckedChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles rbDeleteMaterial.CheckedChanged
        If rbDeleteMaterial.Checked Then
            ' Delete needs only a selection, so inputs stay disabled and Save does the deletion.
            Operation = Delete
            btnRestoreDefaults.Visible = False
            btnSaveChanges.Visible = True
            gbExistingMaterial.Visible = True
            btnCancel.Visible = True

            txtMaterialName.Enabled = False
            txtDescriptionOfHT.Enabled = False
            txtModulusOfElasticity.Enabled = False
            txtYieldStrength.Enabled = False
            txtBendingFatigueStrength.Enabled = False
            txtSurfaceFatigueStrength.Enabled = False
            txtBHNCore.Enabled = False
            txtPoissonsRatio.Enabled = False
            txtBHNCore.Enabled = False
            gbTypeOfHeatTreat.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Writes the whole table to ProjectParameters.TempPrintFile with legacy numbered-file I/O,
    ''' then shows it in frmPrintResults. The count is reread from the registry and copied to
    ''' NrOfMaterials first, and that copy is the loop bound.
    ''' </summary>
    Private Sub btnPrintMaterial_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnPrintMaterial.Click
        Dim rKey As RegistryKey
        Dim NrMaterials As Integer
        Dim Slen As Integer
        rKey = Registry.CurrentUser
        rKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\EvneTo", True)
        NrMaterials = CInt(rKey.GetValue("NrMaterialsInFile", -1))
        rKey.Close()
        ProjectParameters.NrOfMaterials = NrMaterials

        Dim outfrl As Integer
        outfrl = FreeFile()

        Dim Intgr As Integer


        ' ProjectParameters.StressMult is set here because the strength lines below read it; the
        ' modulus line uses its own branch.
        If UnitsUsed = UnitsIn Then
            ProjectParameters.StressMult = StressMultInch
        Else
            ProjectParameters.StressMult = StressMultMm
        End If


        FileOpen(outfrl, ProjectParameters.TempPrintFile, OpenMode.Output, OpenAccess.Write)
        PrintLine(outfrl, "Version 2016-04-28".PadLeft(66))
        Dim iprime As Integer
        Dim LabelWidth As Integer
        Dim Strg1 As String
        Dim STI As String
        Dim TI As String

        Dim Sty As String

        ' Lines starting "<<*" are written into the text between content lines and carry a font
        ' name and size.
        Sty = "<<*Courier New,14," & CStr(1)
        PrintLine(outfrl, Sty)

        Strg1 = "Gear Material Table  " & ProjectParameters.CurrentDate
        Slen = Len(Strg1)
        PrintLine(outfrl, Format(Strg1.PadLeft((47 - Slen) \ 2), ""))

        Sty = "<<*Courier New,10," & CStr(0)
        PrintLine(outfrl, Sty)
        ' Each material gives eight labelled lines, padded to a 25-character label column, and
        ' then one blank line.
        For iprime = 1 To ProjectParameters.NrOfMaterials
            LabelWidth = 25

            STI = ""
            Strg1 = ProjectParameters.MaterialData(iprime).Name

            Strg1 = Strg1 & "  " & ProjectParameters.MaterialData(iprime).HeatTreat
            PrintLine(outfrl, Strg1)

            Strg1 = "Modulus of Elasticity ".PadRight(LabelWidth)

            ' This branch also sets STI, the unit suffix that the three strength lines reuse, so
            ' it must run before them. Inch modulus is truncated to ten-thousands as in the combo
            ' handler; metric modulus is printed unscaled.
            If UnitsUsed = UnitsIn Then
                Intgr = CInt(ProjectParameters.MaterialData(iprime).Elastic * StressMultInch) \ 10000
                Intgr = Intgr * 10000
                STI = " [lbf/in^2]"
                Strg1 = Strg1 & Format(Intgr, "#,##0") & STI
            Else
                STI = " [N/mm^2]"
                Strg1 = Strg1 + Format(ProjectParameters.MaterialData(iprime).Elastic, "#,##0.") & STI
            End If
            PrintLine(outfrl, Strg1)

            Strg1 = "Yield Strength ".PadRight(LabelWidth)
            Strg1 = Strg1 & Format((ProjectParameters.StressMult * ProjectParameters.MaterialData(iprime).Yield), "#,###.") & STI
            PrintLine(outfrl, Strg1)

            Strg1 = "Bending Fatigue Strength ".PadRight(LabelWidth) _
                & Format((ProjectParameters.StressMult * ProjectParameters.MaterialData(iprime).Bend), "#,###.") & STI
            PrintLine(outfrl, Strg1)

            Strg1 = "Pitting Fatigue Strength ".PadRight(LabelWidth)
            Strg1 = Strg1 & Format((ProjectParameters.StressMult * ProjectParameters.MaterialData(iprime).Contact), "#,###.") & STI
            PrintLine(outfrl, Strg1)


            Strg1 = "Core Brinell Hardness ".PadRight(LabelWidth)
            Strg1 = Strg1 + Format(ProjectParameters.MaterialData(iprime).CoreBHN, "#,###.")
            PrintLine(outfrl, Strg1)

            Strg1 = "Poisson's Ratio ".PadRight(LabelWidth)
            Strg1 = Strg1 + Format(ProjectParameters.MaterialData(iprime).Poissons, "0.0##")
            PrintLine(outfrl, Strg1)

            TI = ProjectParameters.MaterialData(iprime).HTType

            ' An unknown or empty code prints "None", whereas the combo handler shows
            ' through-harden for it.
            Select Case TI
                Case "T"
                    TI = "Through Harden"
                Case "C"
                    TI = "Carbrized"

                Case "I"
                    TI = "Induction Hardened"

                Case "N"
                    TI = "Nitride"

                Case Else
                    TI = "None"
            End Select


            Strg1 = "Type of Hardening ".PadRight(LabelWidth) & TI

            PrintLine(outfrl, Strg1)

            PrintLine(outfrl)
        Next iprime

        ' The file is closed before the viewer opens, so its full contents are written out first.
        FileClose(outfrl)
        Dim prntrfrm As frmPrintResults
        prntrfrm = New frmPrintResults
        ' The viewer is pointed at the temporary file through ProjectParameters.ResultsFile and
        ' then shown modally.
        ProjectParameters.ResultsFile = ProjectParameters.TempPrintFile
        prntrfrm.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Applies the current Operation to the table, saves it, writes the new count to the registry
    ''' and rebuilds the picker. Each refusal or cancel exits before the registry write, so the
    ''' stored count stays as it was.
    ''' </summary>
    Private Sub btnSaveChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveChanges.Click
        Dim NrMaterials As Integer
        Dim i As Integer
        Dim j As Integer
        Dim result As MsgBoxResult
        Dim Ht As String
        Dim Stored As GearMaterial

        Dim rKey As RegistryKey
        rKey = Registry.CurrentUser
        rKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\EvneTo", True)
        NrMaterials = CInt(rKey.GetValue("NrMaterialsInFile", -1))
        rKey.Close()
        ' A missing or non-positive registry count falls back to the table's first dimension less
        ' row 0.
        If NrMaterials <= 0 Then
            NrMaterials = MaterialTable.GetLength(0) - 1
        End If

        ' Typed values are multiplied by this before storage: a fixed literal in inch mode,
        ' StressMultMm otherwise.
        If UnitsUsed = UnitsIn Then
            ProjectParameters.StressMult = 0.006894744825494008
        Else
            ProjectParameters.StressMult = StressMultMm
        End If

        If Operation = Add Then
            ' The next free slot is count + 1. For example, with capacity 50 and 50 stored, 51 is
            ' refused before anything is written.
            NrMaterials = NrMaterials + 1
            If NrMaterials > ProjectParameters.MaxNoMaterials Then
                result = SharedSubroutines.msgboxA("Number of materials limited to " _
                                                   & Format(ProjectParameters.MaxNoMaterials, ""), MsgBoxStyle.Critical, "Program Limit")
                Exit Sub
            End If
            ' Trim makes a name of only spaces count as empty.
            If Trim(txtMaterialName.Text) = "" Then
                result = SharedSubroutines.msgboxA("Material to be added must be named", MsgBoxStyle.OkOnly, "Input check")
                Exit Sub
            End If
            ProjectParameters.MaterialData(NrMaterials).Name = txtMaterialName.Text
            ProjectParameters.MaterialData(NrMaterials).HeatTreat = txtDescriptionOfHT.Text
            ' Each stored stress is ProjectParameters.StressMult times the number that
            ' SharedSubroutines.Value reads from the box.
            ProjectParameters.MaterialData(NrMaterials).Elastic = ProjectParameters.StressMult _
                * SharedSubroutines.Value(txtModulusOfElasticity.Text, "")

            ProjectParameters.MaterialData(NrMaterials).Yield = ProjectParameters.StressMult _
               * SharedSubroutines.Value(txtYieldStrength.Text, "")

            ProjectParameters.MaterialData(NrMaterials).Bend = ProjectParameters.StressMult _
                * SharedSubroutines.Value(txtBendingFatigueStrength.Text, "")

            ProjectParameters.MaterialData(NrMaterials).Contact = ProjectParameters.StressMult _
                * SharedSubroutines.Value(txtSurfaceFatigueStrength.Text, "")

            ' Val reads the leading numeric part of the text, and CInt then rounds it to a whole
            ' hardness.
            ProjectParameters.MaterialData(NrMaterials).CoreBHN = CInt(Val(txtBHNCore.Text))
            ' BHNCode depends only on the heat-treat buttons; carburize is tested before nitride,
            ' and every other case gives 0.
            If rbCarburize.Checked Then
                i = 289
            ElseIf rbNitride.Checked Then
                i = 200
            Else
                i = 0
            End If
            ProjectParameters.MaterialData(NrMaterials).BHNCode = i

            ProjectParameters.MaterialData(NrMaterials).Poissons = SharedSubroutines.Value(txtPoissonsRatio.Text, "")
            ' Ht stays empty if no heat-treat button is checked.
            Ht = ""
            If rbThroughHarden.Checked Then
                Ht = "T"
            ElseIf rbCarburize.Checked Then
                Ht = "C"
            ElseIf rbInduction.Checked Then
                Ht = "I"
            ElseIf rbNitride.Checked Then
                Ht = "N"
            End If

            ' These checks run after the values are written into slot NrMaterials. On exit the
            ' stored count is not raised, so that slot stays outside the table.
            If ProjectParameters.MaterialData(NrMaterials).Elastic <= 0.0 Or _
            ProjectParameters.MaterialData(NrMaterials).Yield <= 0.0 Or _
            ProjectParameters.MaterialData(NrMaterials).Bend <= 0.0 Or _
                ProjectParameters.MaterialData(NrMaterials).Contact <= 0.0 Then
                result = SharedSubroutines.msgboxA("All material properties must be > 0", MsgBoxStyle.Critical, "Input check")
                Exit Sub
            End If

            ' HTType is written only after the positivity check passes.
            ProjectParameters.MaterialData(NrMaterials).HTType = Ht
            result = SharedSubroutines.msgboxA("Confirm addition to Material Table", MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, _
                "Confirm Addition")
            If result = MsgBoxResult.Cancel Then Exit Sub

            ' SaveMaterialData gets the raised count, and the registry is updated to match after
            ' this If block.
            Call SharedSubroutines.SaveMaterialData(NrMaterials)
            result = SharedSubroutines.msgboxA("Material added successfully", MsgBoxStyle.Information, "Addition Confirmed")
        ElseIf Operation = Edit Then
            ' The combo index is used directly as the table row to edit.
            i = cmbMaterial.SelectedIndex
            If i <= 0 Then
                result = SharedSubroutines.msgboxA("No material selected", MsgBoxStyle.Critical, "Edit Check")
                Exit Sub
            End If

            ' The edit is written into the table as it is checked; a refused or cancelled edit puts
            ' the stored material back.
            Stored = ProjectParameters.MaterialData(i)
            ProjectParameters.MaterialData(i).Name = txtMaterialName.Text
            If txtMaterialName.Text.Length < 1 Then
                result = SharedSubroutines.msgboxA("Material must have a name", MsgBoxStyle.Critical, "Addition Check")
                ProjectParameters.MaterialData(i) = Stored
                Exit Sub
            End If
            ProjectParameters.MaterialData(i).HeatTreat = txtDescriptionOfHT.Text

            ProjectParameters.MaterialData(i).Elastic = ProjectParameters.StressMult _
                * SharedSubroutines.Value(txtModulusOfElasticity.Text, "")

            ' The range test uses the stored value after the multiplier, not the typed number. Yes
            ' keeps the edit and goes on.
            If ProjectParameters.MaterialData(i).Elastic > 300000.0 Or _
                ProjectParameters.MaterialData(i).Elastic < 100000.0 Then
                result = SharedSubroutines.msgboxA("Modulus of elasticity outside normal range." & vbCrLf & "Proceed?", _
                    MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Range check")
                If result = MsgBoxResult.No Then ProjectParameters.MaterialData(i) = Stored : Exit Sub
            End If

            ' Only the modulus is range-checked in Edit; the three strengths are stored as parsed.
            ProjectParameters.MaterialData(i).Yield = ProjectParameters.StressMult _
               * SharedSubroutines.Value(txtYieldStrength.Text, "")

            ProjectParameters.MaterialData(i).Bend = ProjectParameters.StressMult _
                * SharedSubroutines.Value(txtBendingFatigueStrength.Text, "")

            ProjectParameters.MaterialData(i).Contact = ProjectParameters.StressMult _
                * SharedSubroutines.Value(txtSurfaceFatigueStrength.Text, "")

            ProjectParameters.MaterialData(i).CoreBHN = CInt(Val(txtBHNCore.Text))
            If rbCarburize.Checked Then
                j = 289
            ElseIf rbNitride.Checked Then
                j = 200
            Else
                j = 0
            End If
            ProjectParameters.MaterialData(i).BHNCode = j

            ProjectParameters.MaterialData(i).Poissons = SharedSubroutines.Value(txtPoissonsRatio.Text, "")
            Ht = ""
            If rbThroughHarden.Checked Then
                Ht = "T"
            ElseIf rbCarburize.Checked Then
                Ht = "C"
            ElseIf rbInduction.Checked Then
                Ht = "I"
            ElseIf rbNitride.Checked Then
                Ht = "N"
            End If

            ProjectParameters.MaterialData(i).HTType = Ht

            result = SharedSubroutines.msgboxA("Confirm change to Material " _
                                               & ProjectParameters.MaterialData(i).Name, _
                                               MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "Confirm Change")
            If result = MsgBoxResult.Cancel Then ProjectParameters.MaterialData(i) = Stored : Exit Sub

            ' Edit leaves the count unchanged, so the same NrMaterials is saved and written back.
            Call SharedSubroutines.SaveMaterialData(NrMaterials)
            result = SharedSubroutines.msgboxA("Edit stored successfully", MsgBoxStyle.Information, "Edit Confirmed")


        ElseIf rbDeleteMaterial.Checked Then
            i = cmbMaterial.SelectedIndex
            If i <= 0 Then
                result = SharedSubroutines.msgboxA("No material Selected ", MsgBoxStyle.Exclamation, "Delete Material")
                Exit Sub
            End If

            ' Ht is reused here to hold the name for the confirmation text.
            Ht = txtMaterialName.Text

            result = SharedSubroutines.msgboxA("Confirm deletion of " & Ht & " from material data table", _
                MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "Delete Material")
            If result = MsgBoxResult.Cancel Then Exit Sub

            ' NrMaterials must be lowered before the shift loop, because both the loop's upper bound
            ' and the count saved below use the new value.
            NrMaterials = NrMaterials - 1

            ' Shifts every later row down one slot, overwriting row i. With 5 materials and i = 2,
            ' NrMaterials is now 4 and rows 3, 4 and 5 move to 2, 3 and 4. Slot 5 keeps its old
            ' contents but lies past the stored count.
            For j = i To NrMaterials
                ' The ten fields are copied one at a time, from row j + 1 into row j.
                ProjectParameters.MaterialData(j).Name = ProjectParameters.MaterialData(j + 1).Name
                ProjectParameters.MaterialData(j).HeatTreat = ProjectParameters.MaterialData(j + 1).HeatTreat
                ProjectParameters.MaterialData(j).Yield = ProjectParameters.MaterialData(j + 1).Yield
                ProjectParameters.MaterialData(j).Bend = ProjectParameters.MaterialData(j + 1).Bend
                ProjectParameters.MaterialData(j).Contact = ProjectParameters.MaterialData(j + 1).Contact
                ProjectParameters.MaterialData(j).CoreBHN = ProjectParameters.MaterialData(j + 1).CoreBHN
                ProjectParameters.MaterialData(j).BHNCode = ProjectParameters.MaterialData(j + 1).BHNCode
                ProjectParameters.MaterialData(j).Elastic = ProjectParameters.MaterialData(j + 1).Elastic
                ProjectParameters.MaterialData(j).Poissons = ProjectParameters.MaterialData(j + 1).Poissons
                ProjectParameters.MaterialData(j).HTType = ProjectParameters.MaterialData(j + 1).HTType
            Next j

            ' Saved with the lowered count, so the stale last slot is left out.
            Call SharedSubroutines.SaveMaterialData(NrMaterials)
            result = SharedSubroutines.msgboxA("Delete successful", MsgBoxStyle.Information, "Delete Confirmed")
        End If
        ' Every branch ends here, so the registry count, NrOfMaterials and the combo list are all
        ' rebuilt from NrMaterials.
        rKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\EvneTo", True)
        ' The Integer is stored as a registry DWORD, which the reads above turn back with CInt.
        rKey.SetValue("NrMaterialsInFile", NrMaterials)
        rKey.Close()
        ProjectParameters.NrOfMaterials = NrMaterials
        ' Clearing sets SelectedIndex to -1, and SelectedIndexChanged then empties the inputs
        ' before the list is refilled.
        cmbMaterial.Items.Clear()


        Ht = "      Choose Material"
        cmbMaterial.Items.Add(Ht)
        ' The list is rebuilt from rows 1..NrMaterials, so it matches the count just saved.
        For j = 1 To NrMaterials
            Ht = ProjectParameters.MaterialData(j).Name & " " & ProjectParameters.MaterialData(j).HeatTreat
            cmbMaterial.Items.Add(Ht)
        Next j
        ' Returns the picker to the prompt, so no row stays selected after a save.
        cmbMaterial.SelectedIndex = 0
    End Sub

End Class
