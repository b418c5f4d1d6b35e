<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGearEngineering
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
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestoreReadMeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbTools = New System.Windows.Forms.GroupBox()
        Me.rbGearDesign = New System.Windows.Forms.RadioButton()
        Me.rbGearLife = New System.Windows.Forms.RadioButton()
        Me.rbGearDimensions = New System.Windows.Forms.RadioButton()
        Me.rbMaterialTable = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.MenuStrip.SuspendLayout()
        Me.gbTools.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(300, 24)
        Me.MenuStrip.TabIndex = 0
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RestoreReadMeToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'RestoreReadMeToolStripMenuItem
        '
        Me.RestoreReadMeToolStripMenuItem.Name = "RestoreReadMeToolStripMenuItem"
        Me.RestoreReadMeToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.RestoreReadMeToolStripMenuItem.Text = "Restore ReadMe"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'gbTools
        '
        Me.gbTools.Controls.Add(Me.rbGearDesign)
        Me.gbTools.Controls.Add(Me.rbGearLife)
        Me.gbTools.Controls.Add(Me.rbGearDimensions)
        Me.gbTools.Controls.Add(Me.rbMaterialTable)
        Me.gbTools.Location = New System.Drawing.Point(20, 35)
        Me.gbTools.Name = "gbTools"
        Me.gbTools.Size = New System.Drawing.Size(260, 130)
        Me.gbTools.TabIndex = 1
        Me.gbTools.TabStop = False
        Me.gbTools.Text = "Select"
        '
        'rbGearDesign
        '
        Me.rbGearDesign.AutoSize = True
        Me.rbGearDesign.Checked = True
        Me.rbGearDesign.Location = New System.Drawing.Point(15, 20)
        Me.rbGearDesign.Name = "rbGearDesign"
        Me.rbGearDesign.TabIndex = 0
        Me.rbGearDesign.TabStop = True
        Me.rbGearDesign.Text = "Gear Design"
        '
        'rbGearLife
        '
        Me.rbGearLife.AutoSize = True
        Me.rbGearLife.Location = New System.Drawing.Point(15, 45)
        Me.rbGearLife.Name = "rbGearLife"
        Me.rbGearLife.TabIndex = 1
        Me.rbGearLife.Text = "Gear Life analysis"
        '
        'rbGearDimensions
        '
        Me.rbGearDimensions.AutoSize = True
        Me.rbGearDimensions.Location = New System.Drawing.Point(15, 70)
        Me.rbGearDimensions.Name = "rbGearDimensions"
        Me.rbGearDimensions.TabIndex = 2
        Me.rbGearDimensions.Text = "Gear Dimensions"
        '
        'rbMaterialTable
        '
        Me.rbMaterialTable.AutoSize = True
        Me.rbMaterialTable.Location = New System.Drawing.Point(15, 95)
        Me.rbMaterialTable.Name = "rbMaterialTable"
        Me.rbMaterialTable.TabIndex = 3
        Me.rbMaterialTable.Text = "Material table"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(40, 180)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 30)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(170, 180)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(90, 30)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "Exit"
        '
        'frmGearEngineering
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 225)
        Me.Controls.Add(Me.gbTools)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.MenuStrip)
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frmGearEngineering"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gear Engineering"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.gbTools.ResumeLayout(False)
        Me.gbTools.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestoreReadMeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbTools As System.Windows.Forms.GroupBox
    Friend WithEvents rbGearDesign As System.Windows.Forms.RadioButton
    Friend WithEvents rbGearLife As System.Windows.Forms.RadioButton
    Friend WithEvents rbGearDimensions As System.Windows.Forms.RadioButton
    Friend WithEvents rbMaterialTable As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
End Class
