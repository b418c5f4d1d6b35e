<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddEditMaterialTable
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtMaterialName = New System.Windows.Forms.TextBox()
        Me.gbMaterialName = New System.Windows.Forms.GroupBox()
        Me.gbDiscriptionOfHeatTreat = New System.Windows.Forms.GroupBox()
        Me.txtDescriptionOfHT = New System.Windows.Forms.TextBox()
        Me.gbBendingStrength = New System.Windows.Forms.GroupBox()
        Me.txtBendingFatigueStrength = New System.Windows.Forms.TextBox()
        Me.gbModulusOfElasticity = New System.Windows.Forms.GroupBox()
        Me.txtModulusOfElasticity = New System.Windows.Forms.TextBox()
        Me.gbSurfaceStrength = New System.Windows.Forms.GroupBox()
        Me.txtSurfaceFatigueStrength = New System.Windows.Forms.TextBox()
        Me.gbPoissonsRatio = New System.Windows.Forms.GroupBox()
        Me.txtPoissonsRatio = New System.Windows.Forms.TextBox()
        Me.gbTypeOfHeatTreat = New System.Windows.Forms.GroupBox()
        Me.rbInduction = New System.Windows.Forms.RadioButton()
        Me.rbNitride = New System.Windows.Forms.RadioButton()
        Me.rbCarburize = New System.Windows.Forms.RadioButton()
        Me.rbThroughHarden = New System.Windows.Forms.RadioButton()
        Me.gbYieldStrength = New System.Windows.Forms.GroupBox()
        Me.txtYieldStrength = New System.Windows.Forms.TextBox()
        Me.gbBHN = New System.Windows.Forms.GroupBox()
        Me.txtBHNCore = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSaveChanges = New System.Windows.Forms.Button()
        Me.gbUnits = New System.Windows.Forms.GroupBox()
        Me.lblUnitsUsed = New System.Windows.Forms.Label()
        Me.gbOpration = New System.Windows.Forms.GroupBox()
        Me.rbViewMaterial = New System.Windows.Forms.RadioButton()
        Me.rbDeleteMaterial = New System.Windows.Forms.RadioButton()
        Me.rbEditMaterial = New System.Windows.Forms.RadioButton()
        Me.rbAddMaterial = New System.Windows.Forms.RadioButton()
        Me.gbExistingMaterial = New System.Windows.Forms.GroupBox()
        Me.cmbMaterial = New System.Windows.Forms.ComboBox()
        Me.btnRestoreDefaults = New System.Windows.Forms.Button()
        Me.lblMaterialLimit = New System.Windows.Forms.Label()
        Me.btnPrintMaterial = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbMaterialName.SuspendLayout()
        Me.gbDiscriptionOfHeatTreat.SuspendLayout()
        Me.gbBendingStrength.SuspendLayout()
        Me.gbModulusOfElasticity.SuspendLayout()
        Me.gbSurfaceStrength.SuspendLayout()
        Me.gbPoissonsRatio.SuspendLayout()
        Me.gbTypeOfHeatTreat.SuspendLayout()
        Me.gbYieldStrength.SuspendLayout()
        Me.gbBHN.SuspendLayout()
        Me.gbUnits.SuspendLayout()
        Me.gbOpration.SuspendLayout()
        Me.gbExistingMaterial.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtMaterialName
        '
        Me.txtMaterialName.Location = New System.Drawing.Point(6, 17)
        Me.txtMaterialName.Name = "txtMaterialName"
        Me.txtMaterialName.Size = New System.Drawing.Size(179, 20)
        Me.txtMaterialName.TabIndex = 0
        '
        'gbMaterialName
        '
        Me.gbMaterialName.Controls.Add(Me.txtMaterialName)
        Me.gbMaterialName.Location = New System.Drawing.Point(10, 79)
        Me.gbMaterialName.Name = "gbMaterialName"
        Me.gbMaterialName.Size = New System.Drawing.Size(190, 48)
        Me.gbMaterialName.TabIndex = 1
        Me.gbMaterialName.TabStop = False
        Me.gbMaterialName.Text = "Name of Material"
        '
        'gbDiscriptionOfHeatTreat
        '
        Me.gbDiscriptionOfHeatTreat.Controls.Add(Me.txtDescriptionOfHT)
        Me.gbDiscriptionOfHeatTreat.Location = New System.Drawing.Point(242, 79)
        Me.gbDiscriptionOfHeatTreat.Name = "gbDiscriptionOfHeatTreat"
        Me.gbDiscriptionOfHeatTreat.Size = New System.Drawing.Size(190, 48)
        Me.gbDiscriptionOfHeatTreat.TabIndex = 2
        Me.gbDiscriptionOfHeatTreat.TabStop = False
        Me.gbDiscriptionOfHeatTreat.Text = "Description of Heat Treatment"
        '
        'txtDescriptionOfHT
        '
        Me.txtDescriptionOfHT.Location = New System.Drawing.Point(6, 19)
        Me.txtDescriptionOfHT.Name = "txtDescriptionOfHT"
        Me.txtDescriptionOfHT.Size = New System.Drawing.Size(179, 20)
        Me.txtDescriptionOfHT.TabIndex = 0
        '
        'gbBendingStrength
        '
        Me.gbBendingStrength.Controls.Add(Me.txtBendingFatigueStrength)
        Me.gbBendingStrength.Location = New System.Drawing.Point(10, 247)
        Me.gbBendingStrength.Name = "gbBendingStrength"
        Me.gbBendingStrength.Size = New System.Drawing.Size(190, 48)
        Me.gbBendingStrength.TabIndex = 5
        Me.gbBendingStrength.TabStop = False
        Me.gbBendingStrength.Text = "Bending Fatigue Strength"
        '
        'txtBendingFatigueStrength
        '
        Me.txtBendingFatigueStrength.Location = New System.Drawing.Point(15, 19)
        Me.txtBendingFatigueStrength.Name = "txtBendingFatigueStrength"
        Me.txtBendingFatigueStrength.Size = New System.Drawing.Size(66, 20)
        Me.txtBendingFatigueStrength.TabIndex = 3
        Me.txtBendingFatigueStrength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbModulusOfElasticity
        '
        Me.gbModulusOfElasticity.Controls.Add(Me.txtModulusOfElasticity)
        Me.gbModulusOfElasticity.Location = New System.Drawing.Point(10, 135)
        Me.gbModulusOfElasticity.Name = "gbModulusOfElasticity"
        Me.gbModulusOfElasticity.Size = New System.Drawing.Size(190, 48)
        Me.gbModulusOfElasticity.TabIndex = 3
        Me.gbModulusOfElasticity.TabStop = False
        Me.gbModulusOfElasticity.Text = "Modulus of Elasticity"
        '
        'txtModulusOfElasticity
        '
        Me.txtModulusOfElasticity.Location = New System.Drawing.Point(15, 19)
        Me.txtModulusOfElasticity.Name = "txtModulusOfElasticity"
        Me.txtModulusOfElasticity.Size = New System.Drawing.Size(66, 20)
        Me.txtModulusOfElasticity.TabIndex = 1
        Me.txtModulusOfElasticity.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbSurfaceStrength
        '
        Me.gbSurfaceStrength.Controls.Add(Me.txtSurfaceFatigueStrength)
        Me.gbSurfaceStrength.Location = New System.Drawing.Point(10, 303)
        Me.gbSurfaceStrength.Name = "gbSurfaceStrength"
        Me.gbSurfaceStrength.Size = New System.Drawing.Size(190, 48)
        Me.gbSurfaceStrength.TabIndex = 6
        Me.gbSurfaceStrength.TabStop = False
        Me.gbSurfaceStrength.Text = "Surface Fatigue Strength"
        '
        'txtSurfaceFatigueStrength
        '
        Me.txtSurfaceFatigueStrength.Location = New System.Drawing.Point(15, 19)
        Me.txtSurfaceFatigueStrength.Name = "txtSurfaceFatigueStrength"
        Me.txtSurfaceFatigueStrength.Size = New System.Drawing.Size(66, 20)
        Me.txtSurfaceFatigueStrength.TabIndex = 4
        Me.txtSurfaceFatigueStrength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbPoissonsRatio
        '
        Me.gbPoissonsRatio.Controls.Add(Me.txtPoissonsRatio)
        Me.gbPoissonsRatio.Location = New System.Drawing.Point(10, 359)
        Me.gbPoissonsRatio.Name = "gbPoissonsRatio"
        Me.gbPoissonsRatio.Size = New System.Drawing.Size(190, 48)
        Me.gbPoissonsRatio.TabIndex = 7
        Me.gbPoissonsRatio.TabStop = False
        Me.gbPoissonsRatio.Text = "Poisson's Ratio"
        '
        'txtPoissonsRatio
        '
        Me.txtPoissonsRatio.Location = New System.Drawing.Point(15, 19)
        Me.txtPoissonsRatio.Name = "txtPoissonsRatio"
        Me.txtPoissonsRatio.Size = New System.Drawing.Size(66, 20)
        Me.txtPoissonsRatio.TabIndex = 5
        Me.txtPoissonsRatio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbTypeOfHeatTreat
        '
        Me.gbTypeOfHeatTreat.Controls.Add(Me.rbInduction)
        Me.gbTypeOfHeatTreat.Controls.Add(Me.rbNitride)
        Me.gbTypeOfHeatTreat.Controls.Add(Me.rbCarburize)
        Me.gbTypeOfHeatTreat.Controls.Add(Me.rbThroughHarden)
        Me.gbTypeOfHeatTreat.Location = New System.Drawing.Point(242, 203)
        Me.gbTypeOfHeatTreat.Name = "gbTypeOfHeatTreat"
        Me.gbTypeOfHeatTreat.Size = New System.Drawing.Size(200, 132)
        Me.gbTypeOfHeatTreat.TabIndex = 8
        Me.gbTypeOfHeatTreat.TabStop = False
        Me.gbTypeOfHeatTreat.Text = "Type of Heat Treatment"
        '
        'rbInduction
        '
        Me.rbInduction.AutoSize = True
        Me.rbInduction.Location = New System.Drawing.Point(25, 102)
        Me.rbInduction.Name = "rbInduction"
        Me.rbInduction.Size = New System.Drawing.Size(69, 17)
        Me.rbInduction.TabIndex = 7
        Me.rbInduction.TabStop = True
        Me.rbInduction.Text = "Induction"
        Me.rbInduction.UseVisualStyleBackColor = True
        '
        'rbNitride
        '
        Me.rbNitride.AutoSize = True
        Me.rbNitride.Location = New System.Drawing.Point(25, 77)
        Me.rbNitride.Name = "rbNitride"
        Me.rbNitride.Size = New System.Drawing.Size(55, 17)
        Me.rbNitride.TabIndex = 2
        Me.rbNitride.TabStop = True
        Me.rbNitride.Text = "Nitride"
        Me.rbNitride.UseVisualStyleBackColor = True
        '
        'rbCarburize
        '
        Me.rbCarburize.AutoSize = True
        Me.rbCarburize.Location = New System.Drawing.Point(25, 52)
        Me.rbCarburize.Name = "rbCarburize"
        Me.rbCarburize.Size = New System.Drawing.Size(69, 17)
        Me.rbCarburize.TabIndex = 1
        Me.rbCarburize.TabStop = True
        Me.rbCarburize.Text = "Carburize"
        Me.rbCarburize.UseVisualStyleBackColor = True
        '
        'rbThroughHarden
        '
        Me.rbThroughHarden.AutoSize = True
        Me.rbThroughHarden.Checked = True
        Me.rbThroughHarden.Location = New System.Drawing.Point(25, 27)
        Me.rbThroughHarden.Name = "rbThroughHarden"
        Me.rbThroughHarden.Size = New System.Drawing.Size(103, 17)
        Me.rbThroughHarden.TabIndex = 0
        Me.rbThroughHarden.TabStop = True
        Me.rbThroughHarden.Text = "Through Harden"
        Me.rbThroughHarden.UseVisualStyleBackColor = True
        '
        'gbYieldStrength
        '
        Me.gbYieldStrength.Controls.Add(Me.txtYieldStrength)
        Me.gbYieldStrength.Location = New System.Drawing.Point(10, 191)
        Me.gbYieldStrength.Name = "gbYieldStrength"
        Me.gbYieldStrength.Size = New System.Drawing.Size(190, 48)
        Me.gbYieldStrength.TabIndex = 4
        Me.gbYieldStrength.TabStop = False
        Me.gbYieldStrength.Text = "Yield Strength"
        '
        'txtYieldStrength
        '
        Me.txtYieldStrength.Location = New System.Drawing.Point(15, 19)
        Me.txtYieldStrength.Name = "txtYieldStrength"
        Me.txtYieldStrength.Size = New System.Drawing.Size(66, 20)
        Me.txtYieldStrength.TabIndex = 2
        Me.txtYieldStrength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbBHN
        '
        Me.gbBHN.Controls.Add(Me.txtBHNCore)
        Me.gbBHN.Location = New System.Drawing.Point(242, 135)
        Me.gbBHN.Name = "gbBHN"
        Me.gbBHN.Size = New System.Drawing.Size(190, 48)
        Me.gbBHN.TabIndex = 8
        Me.gbBHN.TabStop = False
        Me.gbBHN.Text = "Brinell Hardness (Core}"
        '
        'txtBHNCore
        '
        Me.txtBHNCore.Location = New System.Drawing.Point(15, 19)
        Me.txtBHNCore.Name = "txtBHNCore"
        Me.txtBHNCore.Size = New System.Drawing.Size(66, 20)
        Me.txtBHNCore.TabIndex = 6
        Me.txtBHNCore.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(626, 456)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSaveChanges
        '
        Me.btnSaveChanges.Location = New System.Drawing.Point(19, 130)
        Me.btnSaveChanges.Name = "btnSaveChanges"
        Me.btnSaveChanges.Size = New System.Drawing.Size(75, 42)
        Me.btnSaveChanges.TabIndex = 11
        Me.btnSaveChanges.Text = "Save Change"
        Me.btnSaveChanges.UseVisualStyleBackColor = True
        '
        'gbUnits
        '
        Me.gbUnits.Controls.Add(Me.lblUnitsUsed)
        Me.gbUnits.Location = New System.Drawing.Point(490, 28)
        Me.gbUnits.Name = "gbUnits"
        Me.gbUnits.Size = New System.Drawing.Size(75, 45)
        Me.gbUnits.TabIndex = 18
        Me.gbUnits.TabStop = False
        Me.gbUnits.Text = "Units"
        Me.ToolTip1.SetToolTip(Me.gbUnits, "Click to change units")
        '
        'lblUnitsUsed
        '
        Me.lblUnitsUsed.AutoSize = True
        Me.lblUnitsUsed.Location = New System.Drawing.Point(18, 23)
        Me.lblUnitsUsed.Name = "lblUnitsUsed"
        Me.lblUnitsUsed.Size = New System.Drawing.Size(41, 13)
        Me.lblUnitsUsed.TabIndex = 0
        Me.lblUnitsUsed.Text = "English"
        Me.ToolTip1.SetToolTip(Me.lblUnitsUsed, "Click to change units")
        '
        'gbOpration
        '
        Me.gbOpration.Controls.Add(Me.rbViewMaterial)
        Me.gbOpration.Controls.Add(Me.rbDeleteMaterial)
        Me.gbOpration.Controls.Add(Me.rbEditMaterial)
        Me.gbOpration.Controls.Add(Me.rbAddMaterial)
        Me.gbOpration.Controls.Add(Me.btnSaveChanges)
        Me.gbOpration.Location = New System.Drawing.Point(448, 79)
        Me.gbOpration.Name = "gbOpration"
        Me.gbOpration.Size = New System.Drawing.Size(117, 179)
        Me.gbOpration.TabIndex = 19
        Me.gbOpration.TabStop = False
        Me.gbOpration.Text = "Operation"
        '
        'rbViewMaterial
        '
        Me.rbViewMaterial.AutoSize = True
        Me.rbViewMaterial.Location = New System.Drawing.Point(6, 20)
        Me.rbViewMaterial.Name = "rbViewMaterial"
        Me.rbViewMaterial.Size = New System.Drawing.Size(88, 17)
        Me.rbViewMaterial.TabIndex = 3
        Me.rbViewMaterial.TabStop = True
        Me.rbViewMaterial.Text = "View Material"
        Me.rbViewMaterial.UseVisualStyleBackColor = True
        '
        'rbDeleteMaterial
        '
        Me.rbDeleteMaterial.AutoSize = True
        Me.rbDeleteMaterial.Location = New System.Drawing.Point(6, 95)
        Me.rbDeleteMaterial.Name = "rbDeleteMaterial"
        Me.rbDeleteMaterial.Size = New System.Drawing.Size(96, 17)
        Me.rbDeleteMaterial.TabIndex = 2
        Me.rbDeleteMaterial.TabStop = True
        Me.rbDeleteMaterial.Text = "Delete Material"
        Me.rbDeleteMaterial.UseVisualStyleBackColor = True
        '
        'rbEditMaterial
        '
        Me.rbEditMaterial.AutoSize = True
        Me.rbEditMaterial.Location = New System.Drawing.Point(6, 70)
        Me.rbEditMaterial.Name = "rbEditMaterial"
        Me.rbEditMaterial.Size = New System.Drawing.Size(83, 17)
        Me.rbEditMaterial.TabIndex = 1
        Me.rbEditMaterial.TabStop = True
        Me.rbEditMaterial.Text = "Edit Material"
        Me.rbEditMaterial.UseVisualStyleBackColor = True
        '
        'rbAddMaterial
        '
        Me.rbAddMaterial.AutoSize = True
        Me.rbAddMaterial.Location = New System.Drawing.Point(6, 45)
        Me.rbAddMaterial.Name = "rbAddMaterial"
        Me.rbAddMaterial.Size = New System.Drawing.Size(84, 17)
        Me.rbAddMaterial.TabIndex = 0
        Me.rbAddMaterial.TabStop = True
        Me.rbAddMaterial.Text = "Add Material"
        Me.rbAddMaterial.UseVisualStyleBackColor = True
        '
        'gbExistingMaterial
        '
        Me.gbExistingMaterial.Controls.Add(Me.cmbMaterial)
        Me.gbExistingMaterial.Location = New System.Drawing.Point(454, 275)
        Me.gbExistingMaterial.Name = "gbExistingMaterial"
        Me.gbExistingMaterial.Size = New System.Drawing.Size(247, 56)
        Me.gbExistingMaterial.TabIndex = 20
        Me.gbExistingMaterial.TabStop = False
        Me.gbExistingMaterial.Text = "Select Material"
        '
        'cmbMaterial
        '
        Me.cmbMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaterial.Location = New System.Drawing.Point(6, 19)
        Me.cmbMaterial.Name = "cmbMaterial"
        Me.cmbMaterial.Size = New System.Drawing.Size(235, 21)
        Me.cmbMaterial.TabIndex = 18
        '
        'btnRestoreDefaults
        '
        Me.btnRestoreDefaults.Location = New System.Drawing.Point(626, 380)
        Me.btnRestoreDefaults.Name = "btnRestoreDefaults"
        Me.btnRestoreDefaults.Size = New System.Drawing.Size(75, 55)
        Me.btnRestoreDefaults.TabIndex = 21
        Me.btnRestoreDefaults.Text = "Restore Default Table"
        Me.btnRestoreDefaults.UseVisualStyleBackColor = True
        '
        'lblMaterialLimit
        '
        Me.lblMaterialLimit.AutoSize = True
        Me.lblMaterialLimit.Location = New System.Drawing.Point(12, 485)
        Me.lblMaterialLimit.Name = "lblMaterialLimit"
        Me.lblMaterialLimit.Size = New System.Drawing.Size(156, 26)
        Me.lblMaterialLimit.TabIndex = 23
        Me.lblMaterialLimit.Text = "Material table holds a maximum " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of "
        '
        'btnPrintMaterial
        '
        Me.btnPrintMaterial.Location = New System.Drawing.Point(230, 444)
        Me.btnPrintMaterial.Name = "btnPrintMaterial"
        Me.btnPrintMaterial.Size = New System.Drawing.Size(75, 47)
        Me.btnPrintMaterial.TabIndex = 24
        Me.btnPrintMaterial.Text = "Print Material Table"
        Me.btnPrintMaterial.UseVisualStyleBackColor = True
        '
        'frmAddEditMaterialTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(734, 544)
        Me.Controls.Add(Me.btnPrintMaterial)
        Me.Controls.Add(Me.lblMaterialLimit)
        Me.Controls.Add(Me.btnRestoreDefaults)
        Me.Controls.Add(Me.gbExistingMaterial)
        Me.Controls.Add(Me.gbOpration)
        Me.Controls.Add(Me.gbUnits)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.gbBHN)
        Me.Controls.Add(Me.gbYieldStrength)
        Me.Controls.Add(Me.gbTypeOfHeatTreat)
        Me.Controls.Add(Me.gbPoissonsRatio)
        Me.Controls.Add(Me.gbSurfaceStrength)
        Me.Controls.Add(Me.gbModulusOfElasticity)
        Me.Controls.Add(Me.gbBendingStrength)
        Me.Controls.Add(Me.gbDiscriptionOfHeatTreat)
        Me.Controls.Add(Me.gbMaterialName)
        Me.Name = "frmAddEditMaterialTable"
        Me.Text = "Add/Edit Material "
        Me.gbMaterialName.ResumeLayout(False)
        Me.gbMaterialName.PerformLayout()
        Me.gbDiscriptionOfHeatTreat.ResumeLayout(False)
        Me.gbDiscriptionOfHeatTreat.PerformLayout()
        Me.gbBendingStrength.ResumeLayout(False)
        Me.gbBendingStrength.PerformLayout()
        Me.gbModulusOfElasticity.ResumeLayout(False)
        Me.gbModulusOfElasticity.PerformLayout()
        Me.gbSurfaceStrength.ResumeLayout(False)
        Me.gbSurfaceStrength.PerformLayout()
        Me.gbPoissonsRatio.ResumeLayout(False)
        Me.gbPoissonsRatio.PerformLayout()
        Me.gbTypeOfHeatTreat.ResumeLayout(False)
        Me.gbTypeOfHeatTreat.PerformLayout()
        Me.gbYieldStrength.ResumeLayout(False)
        Me.gbYieldStrength.PerformLayout()
        Me.gbBHN.ResumeLayout(False)
        Me.gbBHN.PerformLayout()
        Me.gbUnits.ResumeLayout(False)
        Me.gbUnits.PerformLayout()
        Me.gbOpration.ResumeLayout(False)
        Me.gbOpration.PerformLayout()
        Me.gbExistingMaterial.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtMaterialName As System.Windows.Forms.TextBox
    Friend WithEvents gbMaterialName As System.Windows.Forms.GroupBox
    Friend WithEvents gbDiscriptionOfHeatTreat As System.Windows.Forms.GroupBox
    Friend WithEvents txtDescriptionOfHT As System.Windows.Forms.TextBox
    Friend WithEvents gbBendingStrength As System.Windows.Forms.GroupBox
    Friend WithEvents txtBendingFatigueStrength As System.Windows.Forms.TextBox
    Friend WithEvents gbModulusOfElasticity As System.Windows.Forms.GroupBox
    Friend WithEvents txtModulusOfElasticity As System.Windows.Forms.TextBox
    Friend WithEvents gbSurfaceStrength As System.Windows.Forms.GroupBox
    Friend WithEvents txtSurfaceFatigueStrength As System.Windows.Forms.TextBox
    Friend WithEvents gbPoissonsRatio As System.Windows.Forms.GroupBox
    Friend WithEvents txtPoissonsRatio As System.Windows.Forms.TextBox
    Friend WithEvents gbTypeOfHeatTreat As System.Windows.Forms.GroupBox
    Friend WithEvents rbNitride As System.Windows.Forms.RadioButton
    Friend WithEvents rbCarburize As System.Windows.Forms.RadioButton
    Friend WithEvents rbThroughHarden As System.Windows.Forms.RadioButton
    Friend WithEvents gbYieldStrength As System.Windows.Forms.GroupBox
    Friend WithEvents txtYieldStrength As System.Windows.Forms.TextBox
    Friend WithEvents gbBHN As System.Windows.Forms.GroupBox
    Friend WithEvents txtBHNCore As System.Windows.Forms.TextBox
    Friend WithEvents rbInduction As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSaveChanges As System.Windows.Forms.Button
    Friend WithEvents gbUnits As System.Windows.Forms.GroupBox
    Friend WithEvents lblUnitsUsed As System.Windows.Forms.Label
    Friend WithEvents gbOpration As System.Windows.Forms.GroupBox
    Friend WithEvents rbDeleteMaterial As System.Windows.Forms.RadioButton
    Friend WithEvents rbEditMaterial As System.Windows.Forms.RadioButton
    Friend WithEvents rbAddMaterial As System.Windows.Forms.RadioButton
    Friend WithEvents rbViewMaterial As System.Windows.Forms.RadioButton
    Friend WithEvents gbExistingMaterial As System.Windows.Forms.GroupBox
    Friend WithEvents cmbMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents btnRestoreDefaults As System.Windows.Forms.Button
    Friend WithEvents lblMaterialLimit As System.Windows.Forms.Label
    Friend WithEvents btnPrintMaterial As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
