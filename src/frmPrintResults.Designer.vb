<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintResults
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
        Me.rtbData = New System.Windows.Forms.RichTextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnCutPaste = New System.Windows.Forms.Button()
        Me.btnCloseCutPaste = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rtbData
        '
        Me.rtbData.ContextMenuStrip = Me.ContextMenuStrip1
        Me.rtbData.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbData.Location = New System.Drawing.Point(12, 60)
        Me.rtbData.Name = "rtbData"
        Me.rtbData.Size = New System.Drawing.Size(700, 690)
        Me.rtbData.TabIndex = 0
        Me.rtbData.Text = ""
        Me.rtbData.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.SelectAllToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(123, 48)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(51, 12)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(91, 42)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "Print Preview"
        Me.ToolTip1.SetToolTip(Me.btnPrint, "Open Preview Window")
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnCutPaste
        '
        Me.btnCutPaste.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCutPaste.Location = New System.Drawing.Point(148, 12)
        Me.btnCutPaste.Name = "btnCutPaste"
        Me.btnCutPaste.Size = New System.Drawing.Size(91, 42)
        Me.btnCutPaste.TabIndex = 2
        Me.btnCutPaste.Text = "Open To Copy"
        Me.ToolTip1.SetToolTip(Me.btnCutPaste, "Open window to allow transfer to clipboard")
        Me.btnCutPaste.UseVisualStyleBackColor = True
        '
        'btnCloseCutPaste
        '
        Me.btnCloseCutPaste.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCloseCutPaste.Location = New System.Drawing.Point(245, 12)
        Me.btnCloseCutPaste.Name = "btnCloseCutPaste"
        Me.btnCloseCutPaste.Size = New System.Drawing.Size(91, 42)
        Me.btnCloseCutPaste.TabIndex = 3
        Me.btnCloseCutPaste.Text = "Close Copy Window"
        Me.btnCloseCutPaste.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(572, 12)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(77, 42)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Exit"
        Me.ToolTip1.SetToolTip(Me.btnExit, "Return to main program")
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'frmPrintResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(734, 762)
        Me.Controls.Add(Me.btnCloseCutPaste)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.rtbData)
        Me.Controls.Add(Me.btnCutPaste)
        Me.Controls.Add(Me.btnPrint)
        Me.KeyPreview = True
        Me.Name = "frmPrintResults"
        Me.Text = "Results"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rtbData As System.Windows.Forms.RichTextBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnCutPaste As System.Windows.Forms.Button
    Friend WithEvents btnCloseCutPaste As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As ToolStripMenuItem
End Class
